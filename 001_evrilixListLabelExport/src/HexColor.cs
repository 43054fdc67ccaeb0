/*
 * Holds three colour bytes and formats them as six uppercase hex digits, with or without a leading
 * hash.
 */
namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// An RGB colour written the way Word expects it: "RRGGBB", or "#RRGGBB" for VML fills.
    /// </summary>
    public sealed class HexColor
    {
        private byte _r, _g, _b;

        /// <summary>
        /// Black and White build a new instance on every access, so calling Set on one result never
        /// changes another.
        /// </summary>
        public static HexColor Black { get { return new HexColor(0, 0, 0); } }

        public static HexColor White { get { return new HexColor(255, 255, 255); } }

        public HexColor(byte r, byte g, byte b)
        {
            Set(r, g, b);
        }

        public HexColor(System.Drawing.Color color)
            : this(color.R, color.G, color.B)
        {
        }

        public void Set(byte r, byte g, byte b)
        {
            _r = r;
            _g = g;
            _b = b;
        }

        public string ToString(bool withHash)
        {
            // X2 pads each byte to two digits: (255, 230, 150) gives FFE696, or #FFE696 with the
            // hash.
            return (withHash ? "#" : "") + string.Format("{0:X2}{1:X2}{2:X2}", _r, _g, _b);
        }

        public override string ToString()
        {
            return ToString(false);
        }
    }
}
