/*
 * Oval record with box edges, page number, outline type, weight and colour, and a fill pattern
 * with foreground and background colours.
 */
namespace evrilix.ListLabel.Export
{
    public struct OvalProperties
    {
        public double left;
        public double top;
        public double right;
        public double bottom;
        public uint pageNo;
        public int lineType;
        public double lineWeight;
        public uint lineColor;
        public int fillPattern;
        public uint foregroundFillPatternColor;
        public uint backgroundFillPatternColor;
        public int type;
    }
}
