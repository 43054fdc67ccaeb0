/*
 * Text block record with box edges and page, alignment, rotation, font and fill settings, number
 * format, content, and grid column and row. Flags are marshaled as Win32 BOOL values and strings
 * as UTF-16 pointers.
 */
using System.Runtime.InteropServices;

namespace evrilix.ListLabel.Export
{
    public struct ParagraphProperties
    {
        public double left;
        public double top;
        public double right;
        public double bottom;
        public uint pageNo;
        public int verticalAlignment;
        public int horizontalAlignment;
        public int rotation;
        public double fontSize;
        public int fontCharset;
        public int fillPattern;
        public int numFormat;
        public uint fontColor;
        public uint foregroundFillPatternColor;
        public uint backgroundFillPatternColor;
        /// <summary>
        /// UnmanagedType.Bool makes each flag four bytes wide, so every later field offset matches
        /// a native BOOL layout.
        /// </summary>
        [MarshalAs(UnmanagedType.Bool)]
        public bool fontBold;
        [MarshalAs(UnmanagedType.Bool)]
        public bool fontItalic;
        [MarshalAs(UnmanagedType.Bool)]
        public bool fontUnderline;
        [MarshalAs(UnmanagedType.Bool)]
        public bool fontStrikeout;
        [MarshalAs(UnmanagedType.Bool)]
        public bool wrapText;
        [MarshalAs(UnmanagedType.LPWStr)]
        public string numericFormat;
        [MarshalAs(UnmanagedType.LPWStr)]
        public string content;
        [MarshalAs(UnmanagedType.LPWStr)]
        public string fontName;
        public uint colNo;
        public uint rowNo;
        public int type;
    }
}
