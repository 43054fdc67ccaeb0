/*
 * Line record with box edges, page number, line type, weight and colour, kept in declaration order
 * as a struct.
 */
namespace evrilix.ListLabel.Export
{
    public struct LineProperties
    {
        public double left;
        public double top;
        public double right;
        public double bottom;
        public uint pageNo;
        public int lineType;
        public double lineWeight;
        public uint lineColor;
        public int type;
    }
}
