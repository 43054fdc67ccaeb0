using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// Width of a table; the table keeps Word's automatic width.
    /// </summary>
    public sealed class PropertyTableWidth
    {
    }

    /// <summary>
    /// Width of a cell in millimetres.
    /// </summary>
    public sealed class PropertyCellWidth
    {
        public double CellWidth { get; set; }

        public void Serialize(TableCellProperties properties)
        {
            properties.TableCellWidth = new TableCellWidth() { Width = ((int)UnitConverter.MillimeterToDxa(CellWidth)).ToString(), Type = TableWidthUnitValues.Dxa };
        }
    }

    /// <summary>
    /// Background colour of a cell; none while Color is null.
    /// </summary>
    public sealed class PropertyCellColor
    {
        public HexColor Color { get; set; }

        public void Serialize(TableCellProperties properties)
        {
            if (Color != null)
                properties.Shading = new Shading() { Val = ShadingPatternValues.Clear, Color = "auto", Fill = Color.ToString(false) };
        }
    }

    /// <summary>
    /// Inner margins of a cell in millimetres.
    /// </summary>
    public sealed class PropertyCellMargin
    {
        private double _left, _bottom, _right, _top;

        public void Set(double left, double bottom, double right, double top)
        {
            _left = left;
            _bottom = bottom;
            _right = right;
            _top = top;
        }

        public void Serialize(TableCellProperties properties)
        {
            properties.TableCellMargin = new TableCellMargin(
                new TopMargin() { Width = Dxa(_top), Type = TableWidthUnitValues.Dxa },
                new LeftMargin() { Width = Dxa(_left), Type = TableWidthUnitValues.Dxa },
                new BottomMargin() { Width = Dxa(_bottom), Type = TableWidthUnitValues.Dxa },
                new RightMargin() { Width = Dxa(_right), Type = TableWidthUnitValues.Dxa });
        }

        private static string Dxa(double millimeter)
        {
            return ((int)UnitConverter.MillimeterToDxa(millimeter)).ToString();
        }
    }

    /// <summary>
    /// One border of a cell: colour, line type and size in eighths of a point.
    /// </summary>
    public sealed class PropertyBorder
    {
        public HexColor Color { get; set; }
        public BorderValues Type { get; set; }
        public uint Size { get; set; }

        internal T Create<T>() where T : BorderType, new()
        {
            return new T() { Val = Type, Color = Color.ToString(false), Size = Size, Space = 0 };
        }
    }

    /// <summary>
    /// The four borders of a cell, all alike when created.
    /// </summary>
    public sealed class OpenXmlTableCellBorders
    {
        public PropertyBorder BorderTop { get; private set; }
        public PropertyBorder BorderLeft { get; private set; }
        public PropertyBorder BorderBottom { get; private set; }
        public PropertyBorder BorderRight { get; private set; }

        public OpenXmlTableCellBorders(HexColor color, BorderValues type, uint size)
        {
            BorderTop = new PropertyBorder() { Color = color, Type = type, Size = size };
            BorderLeft = new PropertyBorder() { Color = color, Type = type, Size = size };
            BorderBottom = new PropertyBorder() { Color = color, Type = type, Size = size };
            BorderRight = new PropertyBorder() { Color = color, Type = type, Size = size };
        }

        public void Serialize(TableCellProperties properties)
        {
            properties.TableCellBorders = new TableCellBorders(BorderTop.Create<TopBorder>(), BorderLeft.Create<LeftBorder>(),
                BorderBottom.Create<BottomBorder>(), BorderRight.Create<RightBorder>());
        }
    }
}
