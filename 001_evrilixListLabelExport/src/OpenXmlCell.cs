/*
 * Builds one Word table cell for a row. Content elements are appended to an inner TableCell as
 * they arrive, while borders, width, colour, margin and vertical merge are kept as separate
 * objects until Serialize. Serialize writes each non-null one into the shared TableCellProperties,
 * attaches those properties to the cell and appends the cell to the parent element, as OpenXmlRow
 * does with its TableRow.
 */
using System;
using System.Linq;
using DocumentFormat.OpenXml.Wordprocessing;
using DocumentFormat.OpenXml;

namespace evrilix.ListLabel.Export
{
    public sealed class OpenXmlCell : IOpenXmlObject
    {
        private TableCell _cell;
        private OpenXmlTableCellBorders _cellBorders;
        private TableCellProperties _cellProperties;

        private PropertyCellWidth _cellWidth;
        private PropertyCellColor _cellColor;
        private PropertyCellMargin _cellMargin;
        /// <summary>
        /// Null unless set; only then does Serialize add the merge and the centred vertical
        /// alignment.
        /// </summary>
        private VerticalMerge _verticalMerge;

        public uint PageNumber { get; set; }

        public OpenXmlTableCellBorders CellBorders
        {
            get { return _cellBorders; }
            set { _cellBorders = value; }
        }

        public PropertyCellColor CellColor
        {
            get { return _cellColor; }
            set { _cellColor = value; }
        }
        
        /// <summary>
        /// Width and margin are created in the constructor and cannot be replaced from outside.
        /// </summary>
        public PropertyCellWidth CellWidth
        {
            get { return _cellWidth; }
        }

        public PropertyCellMargin CellMargin
        {
            get { return _cellMargin; }
        }

        public VerticalMerge VerticalMerge
        {
            get { return _verticalMerge; }
            set { _verticalMerge = value; }
        }

        public TableCell TableCell
        {
            get { return _cell; }
            set { _cell = value; }
        }

        public TableCellProperties TableCellProperties
        {
            get { return _cellProperties; }
            set { _cellProperties = value; }
        }
        
        public OpenXmlCell()
        {
            _cell = new TableCell();
            _cellProperties = new TableCellProperties();
            // New cells start with a single black border of size 1; setting CellBorders to null
            // makes Serialize emit no borders.
            _cellBorders = new OpenXmlTableCellBorders(HexColor.Black, BorderValues.Single, 1);
            
            _cellWidth = new PropertyCellWidth();
            _cellColor = new PropertyCellColor();
            _cellMargin = new PropertyCellMargin();
        }

        /// <summary>
        /// Borders, width, colour, margin, then alignment and merge are set as properties, so each
        /// takes its place in the schema's order.
        /// </summary>
        public void Serialize(DocumentFormat.OpenXml.OpenXmlElement element)
        {
            if (_cellBorders != null)
                _cellBorders.Serialize(_cellProperties);

            if (_cellWidth != null)
                _cellWidth.Serialize(_cellProperties);
            
            if (_cellColor != null)
                _cellColor.Serialize(_cellProperties);

            if (_cellMargin != null)
                _cellMargin.Serialize(_cellProperties);

            if (_verticalMerge != null)
            {
                // Any cell taking part in a vertical merge is centred vertically, whether it
                // starts or continues the merge.
                TableCellVerticalAlignment cellAlignment = new TableCellVerticalAlignment() { Val = TableVerticalAlignmentValues.Center };
                _cellProperties.TableCellVerticalAlignment = cellAlignment;
                // Sets the element object itself, so a cell should be serialized only once.
                _cellProperties.VerticalMerge = _verticalMerge;
            }

            // The properties object is created in the constructor, so unless a caller set it to
            // null it is attached even when empty.
            if (_cellProperties != null)
                _cell.TableCellProperties = _cellProperties;

            element.Append(_cell);
        }

        /// <summary>
        /// Content goes into the TableCell in call order; the properties set later through the
        /// typed property are placed ahead of it.
        /// </summary>
        public void AddObject(OpenXmlElement element)
        {
            _cell.Append(element);
        }
    }
}
