using System;
using DocumentFormat.OpenXml.Vml;

namespace evrilix.ListLabel.Export
{
	/// <summary>
	/// Holds the settings for a VML fill and builds the Open XML Fill element from them; colours
	/// are written with ToString(true) while font colours use ToString(false).
	/// </summary>
	public sealed class PropertyFill
	{
		public FillTypeValues FillTypeValues { get; set; }

		public HexColor Color { get; set; }

		public HexColor Color2 { get; set; }

		/// <summary>
		/// Written unchanged into the Focus attribute by CreateFill(); when never set it stays
		/// null, while the static overloads without a fading factor pass "100%".
		/// </summary>
		public string FadingFactor { get; set; }
		
		/// <summary>
		/// Create a PropertyFill object that has no content.
		/// </summary>
		public PropertyFill()
		{

		}

		/// <summary>
		/// Create an PropertyFill with the specified data.
		/// </summary>
		/// <param name="fillTypeValues">The fill type.</param>
		/// <param name="color">The color of the fill.</param>
		public PropertyFill(FillTypeValues fillTypeValues, HexColor color)
		{
			this.FillTypeValues = fillTypeValues;
			this.Color = color;
			// The second colour defaults to white so a one-colour fill still has a defined end
			// colour if the fill type is a gradient.
			this.Color2 = HexColor.White;
		}

		/// <summary>
		/// Create an PropertyFill with the specified data.
		/// </summary>
		/// <param name="fillTypeValues">The fill type.</param>
		/// <param name="color">The color of the fill.</param>
		/// <param name="color2">The color of the fill.</param>
		public PropertyFill(FillTypeValues fillTypeValues, HexColor color, HexColor color2)
		{
			this.FillTypeValues = fillTypeValues;
			this.Color = color;
			this.Color2 = color2;
		}

		/// <summary>
		/// Set the basic values of fill object.
		/// </summary>
		/// <param name="fillTypeValues">The fill type.</param>
		/// <param name="color">The color of the fill.</param>
		public void Set(FillTypeValues fillTypeValues, HexColor color)
		{
			// Delegates with white as the second colour, matching the two-argument constructor.
			Set(fillTypeValues, color, HexColor.White);
		}

		/// <summary>
		/// Set the basic values of fill object.
		/// </summary>
		/// <param name="fillTypeValues">The fill type.</param>
		/// <param name="color">The color of the fill.</param>
		/// <param name="color2">The color of the fill.</param>
		public void Set(FillTypeValues fillTypeValues, HexColor color, HexColor color2)
		{
			this.FillTypeValues = fillTypeValues;
			this.Color = color;
			this.Color2 = color2;
		}

        /// <summary>
		/// Determines if this object is null.
		/// </summary>
		/// <returns>True if all properties of this object is null, false otherwise.</returns>
		public bool IsNull()
		{
			// FillTypeValues and FadingFactor are not checked, so a fill with a type but no
			// colours still counts as null here.
			return this.Color == null && this.Color2 == null;
		}

        /// <summary>
        /// Create a fill object according to the properties of this object
        /// </summary>
        /// <returns>The oxml fill object.</returns>
		public Fill CreateFill()
		{
			// CreateFill dereferences both colours, so calling this while IsNull() is true throws
			// a NullReferenceException.
			return CreateFill(this.FillTypeValues, this.Color, this.Color2, this.FadingFactor);
		}

        /// <summary>
        /// Creates a fill object with only a fill type set
        /// </summary>
        /// <param name="fillTypeValues">The oxml fill type value.</param>
        /// <returns>The oxml fill object.</returns>
		public static Fill CreateFill(FillTypeValues fillTypeValues)
		{
			return CreateFill(fillTypeValues, HexColor.White, HexColor.White, "100%");
		}

        /// <summary>
        /// Creates a fill object with only a fill type and one color set.
        /// </summary>
        /// <param name="fillTypeValues">The oxml fill type value.</param>
        /// <param name="color">A alpha RGB color.</param>
        /// <returns>The oxml fill object.</returns>
		public static Fill CreateFill(FillTypeValues fillTypeValues, HexColor color)
		{
			return CreateFill(fillTypeValues, color, HexColor.White, "100%");
		}

        /// <summary>
        /// Creates a fill object with only a fill type and both colors set.
        /// </summary>
        /// <param name="fillTypeValues">The oxml fill type value.</param>
        /// <param name="color">A alpha RGB color.</param> 
        /// <param name="color2">A alpha RGB color.</param>
        /// <returns>The oxml fill object.</returns>
		public static Fill CreateFill(FillTypeValues fillTypeValues, HexColor color, HexColor color2)
		{
			return CreateFill(fillTypeValues, color, color2, "100%");
		}

        /// <summary>
        /// Creates a fill object with only a fill type and both colors set and the focus point.
        /// </summary>
        /// <param name="fillTypeValues">The oxml fill type value.</param>
        /// <param name="color">A alpha RGB color.</param>
        /// <param name="color2">A alpha RGB color.</param>
        /// <param name="fadingFactor">The fading factor. If not set 100% is default.</param>
        /// <returns>The oxml fill object.</returns>
		public static Fill CreateFill(FillTypeValues fillTypeValues, HexColor color, HexColor color2, string fadingFactor)
		{
			// Both colours must be non-null because ToString is called on each of them.
			Fill fill = new Fill()
			{
				Type = fillTypeValues,
				Color = color.ToString(true),
				Color2 = color2.ToString(true),
				Focus = fadingFactor
			};

			return fill;
		}

        /// <summary>
        /// Creates a fill rectange. 
        /// </summary>
        /// <param name="fillType">The type of fill. Gardient 1 = Linear, 2 = Linear Left, 3 = Linear Alpha</param>
        /// <param name="fillTypeValues">The oxml fill type value.</param>
        /// <param name="color">A alpha RGB color.</param>
        /// <param name="color2">A alpha RGB color.</param>
        /// <param name="fadingFactor">The fading factor. If not set 100% is default.</param>
        /// <returns>The oxml fill object.</returns>
		public static Fill CreateFillRect(int fillType, FillTypeValues fillTypeValues, HexColor color, HexColor color2, string fadingFactor)
		{
			Fill fill = new Fill()
			{
				Type = fillTypeValues,
				Color = color.ToString(true),
				Color2 = color2.ToString(true),
				Focus = fadingFactor
			};

			// Only gradient style 2 changes the element, by turning the gradient 90 degrees;
			// styles 1 and 3 and any other value keep the default angle.
			switch (fillType)
			{
				case 1: break;
				case 2: fill.Angle = 90; break;
				case 3: break;
			}

			return fill;
		}
	}
}
