using System.Globalization;

namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// Position and size of an object on its page in millimetres, written as an absolute VML style.
    /// </summary>
    public sealed class PropertyPosition
    {
        internal double _left, _top, _width, _height;

        public void Set(double left, double top, double width, double height)
        {
            _left = left;
            _top = top;
            _width = width;
            _height = height;
        }

        public string Style()
        {
            return string.Format(CultureInfo.InvariantCulture,
                "position:absolute;margin-left:{0}mm;margin-top:{1}mm;width:{2}mm;height:{3}mm;" +
                "mso-position-horizontal-relative:page;mso-position-vertical-relative:page", _left, _top, _width, _height);
        }
    }
}
