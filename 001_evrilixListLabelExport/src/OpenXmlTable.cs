using System;
using System.Collections.ObjectModel;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
	/// <summary>
	/// Builds one Word table from its rows, with no indentation and no left or right cell padding
	/// so cell content starts at the cell edges.
	/// </summary>
	public sealed class OpenXmlTable : IOpenXmlObject
	{
		private Table _table;

		private Collection<OpenXmlRow> _rows;

		private long _rowCount;

		private TableProperties _tableProperties;

		private PropertyTableWidth _tableWidth;


		/// <summary>
		/// A property list that reflects this table.
		/// </summary>
		public Collection<OpenXmlRow> Rows { get { return _rows; } }

		public uint PageNumber { get; set; }

		public long CurrentRow { get { return _rowCount; } }

		public PropertyTableWidth TableWidth
		{
			get { return _tableWidth; }
			set { _tableWidth = value; }
		}

		public OpenXmlTable()
		{
			_table = new Table();
			_rows = new Collection<OpenXmlRow>();
			_tableWidth = new PropertyTableWidth();
			_tableProperties = new TableProperties();
		}

		/// <summary>
		/// Serialize all rows of this container into OpenXml table.
		/// </summary>
		/// <param name="element">The table OpenXml element where
		/// the serialization should take place
		/// </param>
		public void Serialize(OpenXmlElement element)
		{
			// Every call appends another indentation, margin set and properties element to the
			// same table object, so Serialize should run only once per instance.
			if (_tableProperties != null)
			{
				// Zero indentation lines the table's left edge up with the text margin instead of
				// the default offset.
				_tableProperties.Append(new TableIndentation()
				{
					Width = 0,
					Type = TableWidthUnitValues.Dxa
				});

				TableCellMarginDefault tableCellMarginDefault = new TableCellMarginDefault();
				TableCellLeftMargin tableCellLeftMargin;
				TableCellRightMargin tableCellRightMargin;

				tableCellLeftMargin = new TableCellLeftMargin()
				{
					Width = (short)0,
					Type = TableWidthValues.Dxa
				};

				tableCellRightMargin = new TableCellRightMargin()
				{
					Width = (short)0,
					Type = TableWidthValues.Dxa
				};

				tableCellMarginDefault.Append(tableCellLeftMargin);
				tableCellMarginDefault.Append(tableCellRightMargin);

				_tableProperties.Append(tableCellMarginDefault);

				// Table properties are appended before the rows, since they have to come first
				// inside the table element.
				_table.Append(_tableProperties);
			}

			foreach (var item in _rows)
				item.Serialize(_table);

			element.Append(_table);
		}

		/// <summary>
		/// Adds a new OpenXmlRow instance to the table.
		/// </summary>
		/// <returns>A new OpenXmlRow instance</returns>		
		public OpenXmlRow AddRow()
		{
			OpenXmlRow row = new OpenXmlRow();
			_rows.Add(row);
			// Keeps CurrentRow equal to the number of rows added so far; the first AddRow call
			// makes it 1.
			System.Threading.Interlocked.Increment(ref _rowCount);
			return row;
		}
	}
}
