using System;
using System.Linq;
using System.Text;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
	/// <summary>
	/// Font settings for one text run; the defaults are 12 point, black, no name and no styles.
	/// </summary>
	public sealed class PropertyFont
	{
		private double _fontSize = 12;

		private bool _fontBold = false;

		private bool _fontItalic = false;

		private bool _fontUnderline = false;

		private bool _fontStrikeout = false;

		private string _fontName = string.Empty;

		private HexColor _fontColor = HexColor.Black;

		public double FontSize
		{
			get { return _fontSize; }
			set { _fontSize = value; }
		}

		public bool FontBold
		{
			get { return _fontBold; }
			set { _fontBold = value; }
		}

		public bool FontItalic
		{
			get { return _fontItalic; }
			set { _fontItalic = value; }
		}

		public bool FontUnderline
		{
			get { return _fontUnderline; }
			set { _fontUnderline = value; }
		}

		public bool FontStrikeout
		{
			get { return _fontStrikeout; }
			set { _fontStrikeout = value; }
		}

		public string FontName
		{
			get { return _fontName; }
			set { _fontName = value; }
		}

		public HexColor FontColor
		{
			get { return _fontColor; }
			set { _fontColor = value; }
		}

		/// <summary>
		/// Create a PropertyFont object that has no content.
		/// </summary>
		public PropertyFont()
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		public PropertyFont(string fontName)
			: this(fontName, 12, HexColor.Black, false, false, false, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		public PropertyFont(string fontName, int fontSize)
			: this(fontName, fontSize, HexColor.Black, false, false, false, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		/// <param name="fontColor">The Font color.</param>
		public PropertyFont(string fontName, int fontSize, HexColor fontColor)
			: this(fontName, fontSize, fontColor, false, false, false, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		/// <param name="fontColor">The Font color.</param>
		/// <param name="fontBold">The Font style bold.</param>
		public PropertyFont(string fontName, int fontSize, HexColor fontColor, bool fontBold)
			: this(fontName, fontSize, fontColor, fontBold, false, false, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		/// <param name="fontColor">The Font color.</param>
		/// <param name="fontBold">The Font style bold.</param>
		/// <param name="fontItalic">The Font style italic.</param>
		public PropertyFont(string fontName, int fontSize, HexColor fontColor, bool fontBold, bool fontItalic)
			: this(fontName, fontSize, fontColor, fontBold, fontItalic, false, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		/// <param name="fontColor">The Font color.</param>
		/// <param name="fontBold">The Font style bold.</param>
		/// <param name="fontItalic">The Font style italic.</param>
		/// <param name="fontUnderline">The Font style underline.</param>
		public PropertyFont(string fontName, int fontSize, HexColor fontColor, bool fontBold, bool fontItalic, bool fontUnderline)
			: this(fontName, fontSize, fontColor, fontBold, fontItalic, fontUnderline, false)
		{
		}

		/// <summary>
		/// Create an PropertyFont with the specified data.
		/// </summary>
		/// <param name="fontName">The Font name.</param>
		/// <param name="fontSize">The Font size.</param>
		/// <param name="fontColor">The Font color.</param>
		/// <param name="fontBold">The Font style bold.</param>
		/// <param name="fontItalic">The Font style italic.</param>
		/// <param name="fontUnderline">The Font style underline.</param>
		/// <param name="fontStrikeout">The Font style strikeout.</param>
		public PropertyFont(string fontName, int fontSize, HexColor fontColor, bool fontBold, bool fontItalic, bool fontUnderline, bool fontStrikeout)
		{
			this._fontSize = fontSize;
			this._fontBold = fontBold;
			this._fontItalic = fontItalic;
			this._fontUnderline = fontUnderline;
			this._fontStrikeout = fontStrikeout;
			this._fontName = fontName;
			this._fontColor = fontColor;
		}

		public RunProperties CreateFont()
		{
			var f = new RunProperties();
			// Word stores font sizes in half-points, so a 12 point font is written as "24" and
			// 10.5 points as "21".
			f.FontSize = new FontSize() { Val = string.Format("{0}", _fontSize * 2) };
			// Bold, italic and strike are always written explicitly, including as off, so the run
			// does not inherit these styles from a paragraph or document style.
			f.Bold = new Bold() { Val = OnOffValue.FromBoolean(_fontBold) };
			f.Italic = new Italic() { Val = OnOffValue.FromBoolean(_fontItalic) };
			f.Underline = new Underline() { Val = _fontUnderline ? UnderlineValues.Single : UnderlineValues.None };
			f.Strike = new Strike() { Val = OnOffValue.FromBoolean(_fontStrikeout) };
			// The colour is written with ToString(false), unlike fill colours, which use
			// ToString(true).
			f.Color = new Color() { Val = _fontColor.ToString(false) };

			// The same font name is set for ASCII, high ANSI and complex-script text so all of
			// them render in one face; East Asian text is not covered. Set as a property, it takes
			// its place before the other run properties, as the schema wants.
			var fonts = new RunFonts() { Ascii = _fontName, HighAnsi = _fontName, ComplexScript = _fontName };
			f.RunFonts = fonts;
			return f;
		}
	}
}
