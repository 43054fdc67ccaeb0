/*
 * Shared mutable state for one export run: the trace listener, the document, text areas and tables
 * keyed by id with their counts, the cell in progress and a merge flag, cells grouped by a long
 * key with coordinate pairs, and width and height scaling.
 */
using System.Collections.Generic;

namespace evrilix.ListLabel.Export
{
    public sealed class OpenXmlExportConfig
    {
        public ExportTraceListener ExportTraceListener;
        public Dictionary<int, OpenXmlTextArea> TextAreas = new Dictionary<int, OpenXmlTextArea>();
        public OpenXmlDocument Document;
        public int TextAreaCount;
        public Dictionary<int, OpenXmlTextArea> Tables = new Dictionary<int, OpenXmlTextArea>();
        public long LastTableId;
        public int TableCount;
        public OpenXmlCell LastTableCell;
        public bool MergeStarted;
        public Dictionary<long, Dictionary<OpenXmlCell, KeyValuePair<double, double>>> Cells = new Dictionary<long, Dictionary<OpenXmlCell, KeyValuePair<double, double>>>();
        public List<double> CellCoordinates = new List<double>();
        public bool MarginSubstracted;
        public bool _debug;
        /// <summary>
        /// Both scaling percentages start at 100, meaning no scaling.
        /// </summary>
        public int ScalingPercentageHeight = 100;
        public int ScalingPercentageWidth = 100;
        public OpenXmlExportConfig(bool debug)
        {
            _debug = debug;
            ExportTraceListener = new ExportTraceListener(debug);
        }
    }
}
