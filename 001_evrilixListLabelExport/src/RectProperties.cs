/*
 * Rectangle record with per-side border type, weight and colour, a fill pattern with two colours,
 * inner margins, page and box edges, and a vertical-merge flag marshaled as a four-byte BOOL.
 */
using System.Runtime.InteropServices;

namespace evrilix.ListLabel.Export
{
    internal struct RectProperties
    {
        public double left;
        public double top;
        public double right;
        public double bottom;
        public uint pageNo;
        public int borderTypeLeft;
        public int borderTypeTop;
        public int borderTypeRight;
        public int borderTypeBottom;
        public double borderWeightLeft;
        public double borderWeightTop;
        public double borderWeightRight;
        public double borderWeightBottom;
        public int fillPattern;
        public uint borderColorLeft;
        public uint borderColorTop;
        public uint borderColorRight;
        public uint borderColorBottom;
        public uint foregroundFillPatternColor;
        public uint backgroundFillPatternColor;
        /// <summary>
        /// Margins are declared left, bottom, right, top, and that order fixes their offsets.
        /// </summary>
        public double marginLeft;
        public double marginBottom;
        public double marginRight;
        public double marginTop;
        [MarshalAs(UnmanagedType.Bool)]
        public bool verticalMerge;
        public int type;
    }
}
