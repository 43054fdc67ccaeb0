/*
 * Builds one Word table row from OpenXmlCell objects created through AddCell, in the order they
 * are added. Serialize adds a height property only when RowHeight is above zero, then serializes
 * each cell into the row and appends the row to the parent element.
 */
using System.Linq;
using DocumentFormat.OpenXml.Wordprocessing;
using DocumentFormat.OpenXml.Drawing.Wordprocessing;
using System.Collections.ObjectModel;
using DocumentFormat.OpenXml;

namespace evrilix.ListLabel.Export
{
    public sealed class OpenXmlRow : IOpenXmlObject
    {
        private TableRow _row;

        private Collection<OpenXmlCell> _cells;

        public uint RowHeight { get; set; }
        public uint PageNumber { get; set; }
        public HeightRuleValues HeightRuleValues { get; set; }

        public OpenXmlRow()
        {
            this.RowHeight = 0;
            _row = new TableRow();
            _cells = new Collection<OpenXmlCell>();
            // With AtLeast, the default, a row may grow past RowHeight to fit its content.
            HeightRuleValues = HeightRuleValues.AtLeast;
        }

        public void Serialize(OpenXmlElement element)
        {
            // A zero height, the default, leaves row height to Word; otherwise the properties are
            // appended before any cell, since the schema puts them first.
            if (this.RowHeight > 0)
            {
                TableRowProperties rowProperties = new TableRowProperties();
                TableRowHeight rowHeight = new TableRowHeight() { Val = UInt32Value.FromUInt32(RowHeight), HeightType = HeightRuleValues };
                rowProperties.Append(rowHeight);
                _row.Append(rowProperties);
            }

            foreach (OpenXmlCell cell in _cells)
                cell.Serialize(this._row);

            element.Append(this._row);
        }

        public OpenXmlCell AddCell()
        {
            OpenXmlCell cell = new OpenXmlCell();
            _cells.Add(cell);
            return cell;
        }
    }
}
