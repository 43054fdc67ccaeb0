/*
 * Image record holding box edges, page, column and row, border type, weight and colour, and a file
 * name marshaled as a UTF-16 string pointer.
 */
using System.Runtime.InteropServices;

namespace evrilix.ListLabel.Export
{
    public struct ImageProperties
    {
        public double left;
        public double top;
        public double right;
        public double bottom;
        public uint pageNo;
        public uint colNo;
        public uint rowNo;
        public int borderType;
        public double borderWeight;
        public uint borderColor;
        [MarshalAs(UnmanagedType.LPWStr)]
        public string fileName;
        public int type;
    }
}
