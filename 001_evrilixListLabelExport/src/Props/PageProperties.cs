namespace evrilix.ListLabel.Export.Props
{
    /// <summary>
    /// Orientation (1 portrait, 2 landscape), size and margins of the pages in millimetres.
    /// </summary>
    public sealed class PageProperties
    {
        public int Orientation;
        public int Height;
        public int Width;
        public int MarginLeft;
        public int MarginBottom;
        public int MarginRight;
        public int MarginTop;
    }
}
