/*
 * Builds a WordprocessingML document through the Open XML SDK from a sequence of static calls made
 * by a native caller, which passes ids, flags and pointers to structures read with
 * Marshal.PtrToStructure. JobOpen hands out an integer id keyed into the shared _configs
 * dictionary, and each later call looks up its per-job state there: trace listener, document,
 * staged text areas and tables, the current table cell, and the cell edges collected for column
 * spans. Shapes and images go straight into Document.OpenXmlObjects, while text areas and tables
 * are staged, filled through their ids, and moved into the document by SaveTextArea or SaveTable.
 * Table content follows AddTable, AddRow, AddCell, then text, image or RTF calls on the last cell;
 * SaveDocument then computes grid spans, and JobClose disposes the document and drops the job.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Drawing;
using System.Text;
using System.Reflection;
using System.Threading;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;
using DocumentFormat.OpenXml;
using System.Runtime.InteropServices;

namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// Holds no instance state: the private constructor leaves only the static entry points. They
    /// share _configs and the counters below, so calls for several open jobs all pass through the
    /// same dictionary.
    /// </summary>
    public sealed class OpenXmlExport
    {
        #region fields

        /// <summary>
        /// Id of the most recently opened job. JobOpen raises it by one, and JobClose sets it back
        /// to 0 only once no config is left. LogExceptionDetails writes to the listener of this id,
        /// not to the listener of the job whose call failed.
        /// </summary>
        internal static int _job = 0;
        /// <summary>
        /// Per-job state, keyed by the id JobOpen returned. Entries live from JobOpen until
        /// JobClose removes them. The other entry points check ContainsKey before using an entry
        /// and, for an unknown id, do nothing and return false or 0.
        /// </summary>
        internal static Dictionary<int, OpenXmlExportConfig> _configs = new Dictionary<int, OpenXmlExportConfig>();
        public static int _textBoxId = 0;

        #endregion fields

        #region constructor

        /// <summary>
        /// Private, so the class cannot be instantiated and all work goes through the static
        /// members.
        /// </summary>
        private OpenXmlExport()
        {
        }

        #endregion constructor

        #region methods

        /// <summary>
        /// Writes an exception to the trace listener of _job, the latest opened job, and only when
        /// that job was opened with debug set. The type and message of the exception and of its
        /// direct inner exception come first, then the stack trace line by line; deeper inner
        /// exceptions are not written.
        /// </summary>
        internal static void LogExceptionDetails(Exception ex)
        {
            // With no config under _job, the exception is dropped without any output.
            if (_configs.ContainsKey(_job))
            {
                if (_configs[_job]._debug)
                {
                    _configs[_job].ExportTraceListener.WriteLine(string.Format(".NET: caught {0} ({1}).", ex.GetType().ToString(), ex.Message));

                    if (ex.InnerException != null)
                    {
                        _configs[_job].ExportTraceListener.WriteLine(string.Format(".NET: inner Exception {0} ({1}).", ex.InnerException.GetType().ToString(), ex.InnerException.Message));
                    }

                    _configs[_job].ExportTraceListener.WriteLine(".NET: Stack Trace:");

                    // Splitting on '\n' sends each frame through its own WriteLine; a trailing
                    // '\r' stays on each piece.
                    string[] lines = ex.StackTrace.Split('\n');

                    foreach (string line in lines)
                    {
                        _configs[_job].ExportTraceListener.WriteLine(line);
                    }
                }
            }
        }

        /// <summary>
        /// Define the begin of a export process
        /// </summary>
        /// <returns>Returns a unique id of the export process</returns>
        public static long JobOpen([MarshalAs(UnmanagedType.Bool)]bool debug)
        {
            // Only the catch block changes this value; a normal run returns _job directly.
            long retVal = 0;

            try
            {
                // The resolver is hooked when the counter reaches 1; JobClose sets _job back to 0
                // once no job is left open, so the next JobOpen reaches 1 again and unhooks it first.
                Interlocked.Increment(ref _job);

                // Removing a handler that was never added does nothing, so on the very first open
                // the removal is harmless and exactly one resolver ends up hooked.
                if (_job == 1)
                {
                    // Initialize assembly resolver one time!
                    AppDomain.CurrentDomain.AssemblyResolve -= new ResolveEventHandler(currentDomain_AssemblyResolve);
                    AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(currentDomain_AssemblyResolve);
                }

                // Dictionary.Add throws if a config already exists under this id; the catch below
                // then logs the exception and returns -1.
                _configs.Add(_job, new OpenXmlExportConfig(debug));

                if (_configs.ContainsKey(_job))
                {
                    _configs[_job].ExportTraceListener.WriteLine("JobOpen SUCEEDED -> " + _job.ToString());
                }

                if (!_configs.ContainsKey(_job) || _job <= 0)
                {
                    _configs[_job].ExportTraceListener.WriteLine("JobOpen -> FAILED");
                }

                // The id is returned as a long, while the other entry points take it back as a
                // 32-bit int.
                return _job;
            }
            catch (Exception ex)
            {
                // The failure is written only if a config exists under _job with debug on; the
                // caller gets -1 either way.
                LogExceptionDetails(ex);

                retVal = -1;
            }

            return retVal;
        }

        /// <summary>
        /// Handles the error when a manage assembly was not found.
        /// The manage DLL is loaded using the native DLL path.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="args"></param>
        /// <returns></returns>
        private static Assembly currentDomain_AssemblyResolve(object sender, ResolveEventArgs args)
        {
            // ResolveEventArgs.Name carries the full display name, such as
            // "DocumentFormat.OpenXml, Version=..., Culture=..., PublicKeyToken=...". The simple
            // name before the first comma plus ".dll", here "DocumentFormat.OpenXml.dll", goes to
            // LoadLibrary so that the native loader's search finds the file. GetModuleFileName
            // then yields the full path of the loaded module, and Assembly.LoadFile loads the
            // managed assembly from that exact file. A name without a comma, or a library that
            // fails to load, falls through to null.
            if (args.Name.IndexOf(',') > 0)
            {
                string assemblyName = args.Name.Substring(0, args.Name.IndexOf(',')) + ".dll";
                IntPtr hInst = NativeMethods.LoadLibrary(assemblyName);

                if (hInst != IntPtr.Zero)
                {
                    // The builder's capacity is passed as the buffer size, so the path written
                    // into it is limited to 256 characters.
                    StringBuilder path = new StringBuilder(256);

                    NativeMethods.GetModuleFileName(hInst, path, path.Capacity);

                    return Assembly.LoadFile(path.ToString());
                }
            }

            // Null tells the runtime this handler could not supply the assembly, and the load
            // fails as it would without the handler.
            return null;
        }

        /// <summary>
        /// Define the end of a export process
        /// </summary>
        /// <param name="job">Wich process to close</param>
        public static void JobClose([MarshalAs(UnmanagedType.I4)]int job)
        {
            // Frees one job by clearing its staged collections and disposing its document and
            // trace listener, then removing its config. Exceptions are logged and swallowed, so a
            // failed close reports nothing to the caller.
            try
            {
                // An unknown or null entry skips all cleanup but still reaches the counter and
                // text box id resets after it.
                if (_configs.ContainsKey(job) && _configs[job] != null)
                {
                    _configs[job].TextAreaCount = 0;
                    _configs[job].LastTableId = 0;
                    _configs[job].TableCount = 0;
                    _configs[job].LastTableCell = null;

                    if (_configs[job].Cells != null)
                    {
                        _configs[job].Cells.Clear();
                    }

                    if (_configs[job].CellCoordinates != null)
                    {
                        _configs[job].CellCoordinates.Clear();
                    }

                    if (_configs[job].TextAreas != null)
                    {
                        _configs[job].TextAreas.Clear();
                    }

                    if (_configs[job].Tables != null)
                    {
                        _configs[job].Tables.Clear();
                    }

                    // Only a job that went through CreateDocument has a document to dispose; a job
                    // that never created one skips this step.
                    if (_configs[job].Document != null)
                    {
                        _configs[job].Document.Dispose();
                    }

                    _configs[job].ExportTraceListener.Dispose();
                    // Once the entry is removed, later calls with this id take the unknown-job
                    // paths and return false or 0.
                    _configs.Remove(job);
                }

                // Closing the last open job resets the shared counter, so ids of open jobs are
                // never given again; closing any job resets the text box id.
                if (_configs.Count == 0) _job = 0;
                _textBoxId = 0;
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
            }
        }

        /// <summary>
        /// Creates the main document.
        /// </summary>
        /// <param name="path">The path to write the report to.</param>
        public static bool CreateDocument([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.LPWStr)]string path)
        {
            // Stays false for an unknown job, a null or empty path, or an IOException while
            // creating the document. The document created here is what the image, RTF, page and
            // save calls later reach through Document and MainDocumentPart.
            bool retVal = false;
            try
            {
                if (_configs.ContainsKey(job) && !String.IsNullOrEmpty(path))
                {
                    _configs[job].ExportTraceListener.WriteLine("CreateDocument Path -> " + path);

                    try
                    {
                        _configs[job].Document = new OpenXmlDocument(path);

                        retVal = true;

                        if (!String.IsNullOrEmpty(path) && job > 0)
                        {
                            _configs[job].ExportTraceListener.WriteLine("CreateDocument SUCCEEDED -> " + path + " Job -> " + job);
                        }

                    }
                    catch (IOException)
                    {
                        // Only IOException is turned into a false result here; any other exception
                        // reaches the outer catch.
                        if (!String.IsNullOrEmpty(path) && job > 0)
                        {
                            _configs[job].ExportTraceListener.WriteLine("CreateDocument FAILED -> " + path + " Job -> " + job);
                        }

                        retVal = false;
                    }
                }
                else
                {
                    // A known job lands here only with an empty path, which is logged to that job;
                    // an unknown job has no listener and only gets false.
                    if (_configs.ContainsKey(job))
                    {
                        _configs[job].ExportTraceListener.WriteLine("CreateDocument FAILED -> " + path + " Job -> " + job);
                    }
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);

                // Every exception other than the IOException above is logged and then thrown again
                // to the caller.
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Saves all contents into the main document.
        /// </summary>
        public static bool SaveDocument([MarshalAs(UnmanagedType.I4)]int job)
        {
            // Saves the document, then sets a GridSpan on each recorded cell that covers more than
            // one column of the job's edge grid. Returns false only for an unknown job; failures
            // are logged and rethrown rather than returned.
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> SaveDocument");

                    // The cells get their property block when Save serializes them; the grid spans
                    // set below reach the file when JobClose disposes the document.
                    _configs[job].Document.Save();
                    // Sorting the distinct x edges that AddCell collected turns each edge into a
                    // column boundary, so the difference between the positions of a cell's right
                    // and left edges is the number of columns it covers. Example: one row has
                    // cells 0–50 and 50–100, another has a single cell 0–100. The sorted edges are
                    // 0, 50, 100, and the wide cell gets indexes 0 and 2, a span of 2.
                    _configs[job].CellCoordinates.Sort();

                    // cellID only numbers cells for the log line; span is computed fresh for each
                    // cell.
                    int cellID = 0;
                    int span = 0;

                    // Cells is keyed by the row number a table reported when the cell was added.
                    // Same-numbered rows of different tables of this job therefore share one
                    // entry, and all their edges count toward the same column grid.
                    foreach (long rowIndex in _configs[job].Cells.Keys)
                    {
                        cellID = 0;
                        foreach (KeyValuePair<OpenXmlCell, KeyValuePair<double, double>> cells in _configs[job].Cells[rowIndex])
                        {
                            cellID++;

                            // IndexOf compares doubles exactly. It finds both edges because
                            // AddCell stored the same values in both collections.
                            int start = _configs[job].CellCoordinates.IndexOf(cells.Value.Key);
                            int end = _configs[job].CellCoordinates.IndexOf(cells.Value.Value);

                            span = end - start;

                            // A span of 1 is a single column and needs no GridSpan element; a span
                            // of 0 or less also leaves the cell unchanged.
                            if (span > 1)
                            {
                                _configs[job].ExportTraceListener.WriteLine("Zellen  gesamt:" + _configs[job].Cells[rowIndex].Count + "Reihe->" + rowIndex.ToString() + "\t" + "Zelle ->" + cellID.ToString() + "\tSpan->" + span.ToString());

                                GridSpan gridSpan = new GridSpan() { Val = span };

                                // Setting the property replaces any GridSpan the cell already had.
                                cells.Key.TableCell.TableCellProperties.GridSpan = gridSpan;
                            }
                        }
                    }

                    // Only logs the type of each collected object; nothing in this loop changes
                    // the document.
                    foreach (IOpenXmlObject obj in _configs[job].Document.OpenXmlObjects)
                    {
                        _configs[job].ExportTraceListener.WriteLine("Object -> " + obj.GetType().ToString());
                    }

                    _configs[job].ExportTraceListener.WriteLine("<<< SaveDocument");

                    retVal = true;
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Copies the values into one PageProperties object and replaces the document's current
        /// one, so the last call wins for the whole document. pageNo is only logged, and the values
        /// are passed on without conversion. CreateDocument must have run, since Document is used
        /// directly.
        /// </summary>
        public static bool AddPageProperties([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int orientation, [MarshalAs(UnmanagedType.I4)]int height,
                                                          [MarshalAs(UnmanagedType.I4)]int width, [MarshalAs(UnmanagedType.I4)]int marginLeft, [MarshalAs(UnmanagedType.I4)]int marginBottom,
                                                          [MarshalAs(UnmanagedType.I4)]int marginRight, [MarshalAs(UnmanagedType.I4)]int marginTop, [MarshalAs(UnmanagedType.I4)]int pageNo)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> AddPageProperties");

                    _configs[job].ExportTraceListener.WriteLine("PageProperties for page -> " + pageNo.ToString());

                    Props.PageProperties properties = new Props.PageProperties();

                    properties.Orientation = orientation;
                    properties.Height = height;
                    properties.Width = width;
                    properties.MarginLeft = marginLeft;
                    properties.MarginBottom = marginBottom;
                    properties.MarginRight = marginRight;
                    properties.MarginTop = marginTop;

                    _configs[job].Document.PageProperties = properties;

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< AddPageProperties");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                
                throw ex;
            }

            return retVal;
        }
        
        /// <summary>
        /// Stores the width and height percentages used later. AddCell scales cell edges by
        /// widthFactor, and AddRow scales row edges by heightFactor when the row height is not
        /// exact. Call it before those methods; rows and cells already added keep the values they
        /// got. Example: factor 50 turns edges 100 and 200 into 50 and 100, a cell 50 wide.
        /// </summary>
        public static bool SetScalingFactors([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int widthFactor, [MarshalAs(UnmanagedType.I4)]int heightFactor)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> SetScalingFactors");

                    _configs[job].ExportTraceListener.WriteLine("WidthFactor = " + widthFactor.ToString() + " | HeightFactor = " + heightFactor.ToString());

                    _configs[job].ScalingPercentageWidth = widthFactor;
                    _configs[job].ScalingPercentageHeight = heightFactor;

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< SetScalingFactors");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// props must point to memory laid out as LineProperties; Marshal.PtrToStructure copies it
        /// into a managed struct. The line box is stored as left, top, width and height, with width
        /// = right - left and height = bottom - top. Left 10, right 60, top 5 and bottom 5 give
        /// width 50 and height 0.
        /// </summary>
        public static bool AddLine([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Line");

                    LineProperties properties = (LineProperties)Marshal.PtrToStructure(props, typeof(LineProperties));

                    // ColorTranslator.FromWin32 reads a Windows COLORREF, with red in the lowest
                    // byte, so the R, G and B components set below come out in the right order.
                    System.Drawing.Color color = ColorTranslator.FromWin32((int)properties.lineColor);
                                        
                    OpenXmlLine line = new OpenXmlLine();

                    line.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);
                    // Logs the position through WriteLine(object), so the output is the position
                    // object's ToString.
                    _configs[job].ExportTraceListener.WriteLine(line.Properties.Position);

                    line.Properties.StrokeColor.Set(color.R, color.G, color.B);
                    line.Properties.StrokeWeight = properties.lineWeight;
                    line.Properties.LineType = properties.lineType;

                    // The page number travels with the object; nothing here switches pages.
                    line.PageNumber = properties.pageNo;

                    _configs[job].Document.OpenXmlObjects.Add(line);

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< Line");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Reads a RectProperties struct from props and queues a rectangle with its fill and at
        /// most one border setting into Document.OpenXmlObjects. CreateDocument must come first.
        /// </summary>
        public static bool AddRect([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Rect");

                    RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));

                    OpenXmlRect rect = new OpenXmlRect();

                    rect.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                    _configs[job].ExportTraceListener.WriteLine(rect.Properties.Position);

                    // Behaves just like the fill property in List & Label
                    rect.Properties.FillType = properties.fillPattern;

                    // Pattern 1 fills solid with the background color, and 2 and 3 fill with a
                    // gradient from the background to the foreground color. Any other value sets
                    // no fill type or colors, though FillType above still keeps the raw number.
                    switch (properties.fillPattern)
                    {
                        case 1:
                            rect.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Solid;
                            rect.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            break;

                        case 2:
                        case 3:
                            rect.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Gradient;
                            rect.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            rect.Properties.PropertyFill.Color2 = new HexColor(ColorTranslator.FromWin32((int)properties.foregroundFillPatternColor));
                            break;

                        default:
                            break;
                    }

                    // We take the first available border as general rect border property.
                    if (properties.borderWeightLeft != 0)
                    {
                        // Only the left border is read here: a rectangle with a left weight of 0
                        // keeps the default stroke even if its other sides have borders.
                        rect.Properties.StrokeWeight = properties.borderWeightLeft;
                        rect.Properties.StrokeColor = new HexColor(ColorTranslator.FromWin32((int)properties.borderColorLeft));
                    }

                    rect.PageNumber = properties.pageNo;

                    _configs[job].Document.OpenXmlObjects.Add(rect);

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< Rect");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Creates the image against the main document part, so CreateDocument must come first. The
        /// image is queued in OpenXmlObjects and placed by absolute position, unlike
        /// AddImageToCell, which puts it into the last table cell.
        /// </summary>
        public static bool AddImage([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Image");

                    ImageProperties properties = (ImageProperties)Marshal.PtrToStructure(props, typeof(ImageProperties));

                    OpenXmlImage image = new OpenXmlImage(_configs[job].Document.MainDocumentPart);

                    image.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                    _configs[job].ExportTraceListener.WriteLine(image.Properties.Position);

                    // A border weight of 0 leaves the image without a stroke; otherwise weight and
                    // color are set together.
                    if (properties.borderWeight != 0)
                    {
                        image.Properties.StrokeWeight = properties.borderWeight;
                        image.Properties.StrokeColor = new HexColor(ColorTranslator.FromWin32((int)properties.borderColor));
                    }

                    image.PageNumber = properties.pageNo;
                    // Only the file name is stored; this method does not open the file.
                    image.Properties.FileName = properties.fileName;

                    _configs[job].Document.OpenXmlObjects.Add(image);

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< Image");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Queues an oval the same way AddRect queues a rectangle, with the same fill rules. The
        /// stroke color and weight always come from the line fields, so a weight of 0 is passed on
        /// as it is.
        /// </summary>
        public static bool AddOval([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Oval");

                    OvalProperties properties = (OvalProperties)Marshal.PtrToStructure(props, typeof(OvalProperties));

                    System.Drawing.Color color = ColorTranslator.FromWin32((int)properties.lineColor);

                    OpenXmlOval oval = new OpenXmlOval();

                    oval.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                    _configs[job].ExportTraceListener.WriteLine(oval.Properties.Position);

                    oval.Properties.StrokeColor.Set(color.R, color.G, color.B);
                    oval.Properties.StrokeWeight = properties.lineWeight;
                    oval.Properties.FillType = properties.fillPattern;

                    // Behaves just like the fill property in List & Label
                    switch (properties.fillPattern)
                    {
                        case 1:
                            oval.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Solid;
                            oval.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            break;

                        case 2:
                        case 3:
                            oval.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Gradient;
                            oval.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            oval.Properties.PropertyFill.Color2 = new HexColor(ColorTranslator.FromWin32((int)properties.foregroundFillPatternColor));
                            break;

                        default:
                            break;
                    }

                    oval.PageNumber = properties.pageNo;

                    _configs[job].Document.OpenXmlObjects.Add(oval);

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< Oval");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Builds a text area without adding it to the document. It is staged in TextAreas under a
        /// new id, filled by AddParagraphToTextArea, and moved into the document by SaveTextArea.
        /// The id is the job's TextAreaCount after its increment, so a job's first area is 1 and
        /// the next is 2; an unknown job gets 0.
        /// </summary>
        public static long AddTextArea([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            long textAreaId = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> TextArea");

                    RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));

                    OpenXmlTextArea textArea = new OpenXmlTextArea();

                    textArea.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                    _configs[job].ExportTraceListener.WriteLine(textArea.Properties.Position);

                    // Stroke settings come from the left-side border fields of the struct only.
                    System.Drawing.Color color = ColorTranslator.FromWin32((int)properties.borderColorLeft);

                    textArea.Properties.StrokeColor.Set(color.R, color.G, color.B);
                    textArea.Properties.StrokeWeight = properties.borderWeightLeft;
                    textArea.PageNumber = properties.pageNo;

                    // Behaves just like the fill property in List & Label
                    textArea.Properties.FillType = properties.fillPattern;

                    switch (properties.fillPattern)
                    {
                        case 1:
                            textArea.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Solid;
                            textArea.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            break;

                        case 2:
                        case 3:
                            textArea.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Gradient;
                            textArea.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            textArea.Properties.PropertyFill.Color2 = new HexColor(ColorTranslator.FromWin32((int)properties.foregroundFillPatternColor));
                            break;

                        default:
                            break;
                    }

                    Interlocked.Increment(ref _configs[job].TextAreaCount);

                    // The counter only grows until JobClose, so this Add never meets an existing
                    // key.
                    _configs[job].TextAreas.Add(_configs[job].TextAreaCount, textArea);

                    textAreaId = _configs[job].TextAreaCount;

                    _configs[job].ExportTraceListener.WriteLine("<<< TextArea");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return textAreaId;
        }

        /// <summary>
        /// Appends the text of a ParagraphProperties struct to a staged text area, one paragraph
        /// per line, each with the same font and alignment. Returns false when the job or the text
        /// area id is unknown, including an area that SaveTextArea has already moved out.
        /// </summary>
        public static bool AddParagraphToTextArea([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int textArea, IntPtr props)
        {
            bool retVal = false;

            try
            {
                // The struct is read before the ids are checked, so props must be readable even
                // when the call ends up returning false.
                ParagraphProperties properties = (ParagraphProperties)Marshal.PtrToStructure(props, typeof(ParagraphProperties));

                if (_configs.ContainsKey(job) && _configs[job].TextAreas.ContainsKey(textArea))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> AddParagraphToTextArea");

                    // Splitting on '\n' keeps any '\r' at the end of a line, and empty pieces are
                    // skipped below: "a\n\nb" gives two paragraphs, "a" and "b".
                    String[] contents = properties.content.Split('\n');

                    foreach (string content in contents)
                    {
                        // A line reading "dummy" is kept here as literal text; AddTextToCell turns
                        // such a line into an empty paragraph instead.
                        if (!String.IsNullOrEmpty(content) || content == "dummy")
                        {
                            PropertiesParagraph textAreaPara = new PropertiesParagraph();

                            textAreaPara.Content = content;

                            _configs[job].ExportTraceListener.WriteLine("Content -> " + textAreaPara.Content);

                            textAreaPara.PropertyFont.FontBold = properties.fontBold;
                            textAreaPara.PropertyFont.FontColor = new HexColor(ColorTranslator.FromWin32((int)properties.fontColor));
                            textAreaPara.PropertyFont.FontItalic = properties.fontItalic;
                            textAreaPara.PropertyFont.FontName = properties.fontName;
                            textAreaPara.PropertyFont.FontSize = properties.fontSize;
                            textAreaPara.PropertyFont.FontStrikeout = properties.fontStrikeout;
                            textAreaPara.PropertyFont.FontUnderline = properties.fontUnderline;
                            textAreaPara.TextAlignment = properties.horizontalAlignment;

                            // Paragraphs accumulate, so several calls for the same id add their
                            // lines after those already there.
                            _configs[job].TextAreas[textArea].Properties.Paragraphs.Paragraphs.Add(textAreaPara);
                        }
                    }

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< AddParagraphToTextArea");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Moves a staged text area into the document's object list and removes it from TextAreas,
        /// so a second SaveTextArea or AddParagraphToTextArea with the same id returns false. Ids
        /// are not handed out again within the job, because TextAreaCount keeps growing.
        /// </summary>
        public static bool SaveTextArea([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int textArea)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job) && _configs[job].TextAreas.ContainsKey(textArea))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> SaveTextArea");

                    _configs[job].Document.OpenXmlObjects.Add(_configs[job].TextAreas[textArea]);

                    _configs[job].TextAreas.Remove(textArea);
                    _configs[job].ExportTraceListener.WriteLine("Save -> OK");
                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< SaveTextArea");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);

                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Stages a table frame: an OpenXmlTextArea positioned, bordered and filled like a text
        /// area, whose Properties.Table holds the table when one is created. Each call for a known
        /// job raises TableCount and stores the frame under it in Tables. The returned id is what
        /// AddRow and AddCell expect, and in link mode it points at an earlier table rather than
        /// the new frame.
        /// </summary>
        public static long AddTable([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int linkMode, [MarshalAs(UnmanagedType.I4)]int floatingTableMode, IntPtr props)
        {
            long tableId = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Table");

                    RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));
                    OpenXmlTextArea table = new OpenXmlTextArea();

                    table.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                    _configs[job].ExportTraceListener.WriteLine(table.Properties.Position);

                    System.Drawing.Color color = ColorTranslator.FromWin32((int)properties.borderColorLeft);

                    table.Properties.StrokeColor.Set(color.R, color.G, color.B);
                    table.Properties.StrokeWeight = properties.borderWeightLeft;
                    table.PageNumber = properties.pageNo;

                    // Behaves just like the fill property in List & Label
                    table.Properties.FillType = properties.fillPattern;
                    switch (properties.fillPattern)
                    {
                        case 1:
                            table.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Solid;
                            table.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            break;

                        case 2:
                        case 3:
                            table.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Gradient;
                            table.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                            table.Properties.PropertyFill.Color2 = new HexColor(ColorTranslator.FromWin32((int)properties.foregroundFillPatternColor));
                            break;

                        default:
                            break;
                    }

                    // Defines whether the resulting table is in floating mode or not
                    table.Properties.FloatingTableMode = floatingTableMode == 1;

                    _configs[job].ExportTraceListener.WriteLine("FloatingTableMode -> " + table.Properties.FloatingTableMode);

                    Interlocked.Increment(ref _configs[job].TableCount);

                    _configs[job].ExportTraceListener.WriteLine("TableCount -> " + _configs[job].TableCount.ToString());
                    _configs[job].ExportTraceListener.WriteLine("LinkMode -> " + linkMode);

                    // A new OpenXmlTable is created when link mode is off or the table is not
                    // floating; its id is TableCount, which is remembered as LastTableId.
                    // Otherwise the frame is marked LinkMode without a table of its own, and the
                    // last created table's id is returned, so rows and cells keep going into that
                    // table. Example: a first call with linkMode 0 gives count 1 and id 1; a
                    // second call with linkMode 1 and floatingTableMode 1 stores its frame under 2
                    // but returns 1.
                    if (linkMode == 0 || floatingTableMode == 0)
                    {
                        table.Properties.Table = new OpenXmlTable();
                        tableId = _configs[job].TableCount;
                        _configs[job].LastTableId = tableId;
                    }
                    else
                    {
                        table.Properties.LinkMode = true;
                        tableId = _configs[job].LastTableId;
                    }

                    // The frame is stored under TableCount whichever branch ran, so in link mode
                    // this key differs from the returned id.
                    _configs[job].Tables.Add(_configs[job].TableCount, table);

                    _configs[job].ExportTraceListener.WriteLine("TableId -> " + tableId.ToString());
                    _configs[job].ExportTraceListener.WriteLine("<<< Table");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return tableId;
        }

        /// <summary>
        /// Appends a row to the table staged under tableId and sets its height. The entry must hold
        /// a table, so tableId has to be an id AddTable returned for a created table. Returns 0 in
        /// every case; the new row is reached later through the table's CurrentRow.
        /// </summary>
        public static long AddRow([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int tableId, [MarshalAs(UnmanagedType.Bool)]bool useExactHeight, IntPtr props)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job) && _configs[job].Tables.ContainsKey(tableId))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Row");

                    RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));

                    OpenXmlTable table = _configs[job].Tables[tableId].Properties.Table;
                    OpenXmlRow row = table.AddRow();

                    row.HeightRuleValues = useExactHeight ? HeightRuleValues.Exact : HeightRuleValues.AtLeast;

                    double height = 0;

                    if (useExactHeight)
                    {
                        // Exact heights use the struct values without scaling.
                        height = (properties.bottom - properties.top);
                    }
                    else
                    {
                        // At-least heights are scaled by the height percentage and then multiplied
                        // by the fixed factor 0.9801. Example: top 100, bottom 300 and factor 50
                        // give (150 - 50) * 0.9801 = 98.01 before conversion.
                        height = (properties.bottom / 100 * _configs[job].ScalingPercentageHeight - properties.top / 100 * _configs[job].ScalingPercentageHeight) * 0.9801;
                    }

                    // UnitConverter.MillimeterToDxa converts the millimeter value, and the cast
                    // stores it as an unsigned whole number.
                    row.RowHeight = (uint)UnitConverter.MillimeterToDxa(height);

                    // Clearing the flag lets the first cell of this row that carries a top or
                    // bottom margin subtract it from the row height in AddCell.
                    _configs[job].MarginSubstracted = false;

                    _configs[job].ExportTraceListener.WriteLine("Row height (Dxa): " + row.RowHeight.ToString() );
                    _configs[job].ExportTraceListener.WriteLine("<<< Row");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Clears MergeStarted, so the next cell with verticalMerge set starts a new vertical merge
        /// with Restart instead of continuing the previous one. Always returns 0 for a job that
        /// exists.
        /// </summary>
        public static long ResetMerge([MarshalAs(UnmanagedType.I4)]int job)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> ResetMerge");

                    _configs[job].MergeStarted = false;

                    _configs[job].ExportTraceListener.WriteLine("<<< ResetMerge");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Appends a cell to the last row of the table under tableId and makes it LastTableCell,
        /// the target of the later text, dummy, image and two-argument RTF calls. AddRow must have
        /// run for this table first, since the row is found at CurrentRow - 1. The cell's left and
        /// right edges are also recorded for the span calculation in SaveDocument.
        /// </summary>
        public static long AddCell([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int tableId, IntPtr props)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job) && _configs[job].Tables.ContainsKey(tableId))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> Cell");

                    RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));

                    OpenXmlTable table = _configs[job].Tables[tableId].Properties.Table;

                    _configs[job].LastTableCell = table.Rows[(int)table.CurrentRow - 1].AddCell();

                    // Both edges are scaled by the width percentage before subtracting: left 100,
                    // right 200 and factor 50 give 100 - 50 = 50.
                    double cellWidth = (properties.right / 100 * _configs[job].ScalingPercentageWidth - properties.left / 100 * _configs[job].ScalingPercentageWidth);

                    _configs[job].LastTableCell.CellWidth.CellWidth = cellWidth;

                    _configs[job].ExportTraceListener.WriteLine("Cell width (mm): " + cellWidth.ToString());

                    // Add the borders
                    _configs[job].LastTableCell.CellBorders.BorderBottom.Color = new HexColor(ColorTranslator.FromWin32((int)properties.borderColorBottom));
                    // The raw border type number is cast to BorderValues and the weight to uint,
                    // so the caller's numbers must already be the values these types expect.
                    _configs[job].LastTableCell.CellBorders.BorderBottom.Type = (BorderValues)properties.borderTypeBottom;
                    _configs[job].LastTableCell.CellBorders.BorderBottom.Size = (uint)properties.borderWeightBottom;

                    _configs[job].LastTableCell.CellBorders.BorderLeft.Color = new HexColor(ColorTranslator.FromWin32((int)properties.borderColorLeft));
                    _configs[job].LastTableCell.CellBorders.BorderLeft.Type = (BorderValues)properties.borderTypeLeft;
                    _configs[job].LastTableCell.CellBorders.BorderLeft.Size = (uint)properties.borderWeightLeft;

                    _configs[job].LastTableCell.CellBorders.BorderRight.Color = new HexColor(ColorTranslator.FromWin32((int)properties.borderColorRight));
                    _configs[job].LastTableCell.CellBorders.BorderRight.Type = (BorderValues)properties.borderTypeRight;
                    _configs[job].LastTableCell.CellBorders.BorderRight.Size = (uint)properties.borderWeightRight;

                    _configs[job].LastTableCell.CellBorders.BorderTop.Color = new HexColor(ColorTranslator.FromWin32((int)properties.borderColorTop));
                    _configs[job].LastTableCell.CellBorders.BorderTop.Type = (BorderValues)properties.borderTypeTop;
                    _configs[job].LastTableCell.CellBorders.BorderTop.Size = (uint)properties.borderWeightTop;

                    // Margins are applied once per row. The first cell after AddRow with a nonzero
                    // top or bottom margin gets them as cell margins, subtracts them from the row
                    // height, and sets the flag; cells before and after it in that row get zero
                    // margins. Example: a 600 row with margins that convert to 100 each ends at
                    // 400.
                    if (!_configs[job].MarginSubstracted)
                    {
                        if (properties.marginTop > 0 || properties.marginBottom > 0)
                        {
                            // Only the bottom and top margins are passed; the other two slots stay
                            // 0.
                            _configs[job].LastTableCell.CellMargin.Set(0, properties.marginBottom, 0, properties.marginTop);

                            if (properties.marginTop > 0)
                            {
                                // The height is unsigned: margins higher than the row leave it at 0.
                                table.Rows[(int)table.CurrentRow - 1].RowHeight -= Math.Min(table.Rows[(int)table.CurrentRow - 1].RowHeight, (uint)UnitConverter.MillimeterToDxa(properties.marginTop));
                            }

                            if (properties.marginBottom > 0)
                            {
                                table.Rows[(int)table.CurrentRow - 1].RowHeight -= Math.Min(table.Rows[(int)table.CurrentRow - 1].RowHeight, (uint)UnitConverter.MillimeterToDxa(properties.marginBottom));
                            }

                            _configs[job].ExportTraceListener.WriteLine("New Row Height: " + table.Rows[(int)table.CurrentRow - 1].RowHeight.ToString());

                            _configs[job].MarginSubstracted = true;
                        }
                        else
                        {
                            _configs[job].LastTableCell.CellMargin.Set(0, 0, 0, 0);
                        }
                    }
                    else
                    {
                        _configs[job].LastTableCell.CellMargin.Set(0, 0, 0, 0);
                    }

                    // We handle a value of the properties.verticalMerge as flag for vertical merging.
                    if (properties.verticalMerge)
                    {
                        // The first merged cell while MergeStarted is false gets Restart. Each
                        // later one gets a VerticalMerge without Val, which WordprocessingML reads
                        // as continuing the merge from the cell above. Cells without the flag
                        // leave MergeStarted as it is.
                        if (!_configs[job].MergeStarted)
                        {
                            _configs[job].LastTableCell.VerticalMerge = new VerticalMerge { Val = MergedCellValues.Restart };
                            _configs[job].MergeStarted = true;
                        }
                        else
                        {
                            _configs[job].LastTableCell.VerticalMerge = new VerticalMerge();
                        }
                    }

                    // New feature only available in OpenXml export. no workaround needed.
                    if (properties.fillPattern == 17)
                    {
                        // Only fill pattern 17 gives the cell a background color; other patterns
                        // leave it without shading.
                        _configs[job].LastTableCell.CellColor.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                    }

                    // The cell and its edge pair go into Cells under the current row number,
                    // creating that row's dictionary on first use.
                    if (_configs[job].Cells.ContainsKey(table.CurrentRow))
                    {
                        _configs[job].Cells[table.CurrentRow].Add(_configs[job].LastTableCell, new KeyValuePair<double, double>(properties.left, properties.right));
                    }
                    else
                    {
                        Dictionary<OpenXmlCell, KeyValuePair<double, double>> dictionary = new Dictionary<OpenXmlCell, KeyValuePair<double, double>>();
                        dictionary.Add(_configs[job].LastTableCell, new KeyValuePair<double, double>(properties.left, properties.right));

                        _configs[job].Cells.Add(table.CurrentRow, dictionary);
                    }

                    // Only distinct edges are kept, compared exactly, so neighbouring cells that
                    // share an edge add it once.
                    if (!_configs[job].CellCoordinates.Contains(properties.left))
                    {
                        _configs[job].CellCoordinates.Add(properties.left);
                    }

                    if (!_configs[job].CellCoordinates.Contains(properties.right))
                    {
                        _configs[job].CellCoordinates.Add(properties.right);
                    }

                    _configs[job].ExportTraceListener.WriteLine("<<< Cell");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Writes the lines of a ParagraphProperties struct as paragraphs into LastTableCell, which
        /// AddCell must have set. Each nonempty line becomes a paragraph with the struct's font and
        /// alignment, and a line reading "dummy" becomes an empty paragraph. The whole set is
        /// serialized into the cell in one step after the loop, and 0 is returned.
        /// </summary>
        public static long AddTextToCell([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> AddTextToCell");

                    ParagraphProperties properties = (ParagraphProperties)Marshal.PtrToStructure(props, typeof(ParagraphProperties));
                    PropertiesParagraphs textAreaParas = new PropertiesParagraphs();

                    String[] contents = properties.content.Split('\n');

                    foreach (string content in contents)
                    {
                        if (!String.IsNullOrEmpty(content) || content == "dummy")
                        {
                            PropertiesParagraph textAreaPara = new PropertiesParagraph();
                            textAreaPara.Content = (content == "dummy") ? "" : content;
                            textAreaPara.PropertyFont.FontBold = properties.fontBold;
                            textAreaPara.PropertyFont.FontColor = new HexColor(ColorTranslator.FromWin32((int)properties.fontColor));
                            textAreaPara.PropertyFont.FontItalic = properties.fontItalic;
                            textAreaPara.PropertyFont.FontName = properties.fontName;
                            textAreaPara.PropertyFont.FontSize = properties.fontSize;
                            textAreaPara.PropertyFont.FontStrikeout = properties.fontStrikeout;
                            textAreaPara.PropertyFont.FontUnderline = properties.fontUnderline;
                            textAreaPara.TextAlignment = properties.horizontalAlignment;

                            _configs[job].ExportTraceListener.WriteLine("Fontname -> " + properties.fontName);
                            _configs[job].ExportTraceListener.WriteLine("Content -> " + content);

                            // We have to set the properties in case that OpenXML table cell does know vertical alignment.
                            if (properties.verticalAlignment != -1)
                            {
                                // A verticalAlignment of -1 leaves the cell's alignment alone. 0,
                                // 1 and 2 map to top, center and bottom, and any other value sets
                                // an alignment element with no Val.
                                var verticalAlign = new TableCellVerticalAlignment();

                                switch (properties.verticalAlignment)
                                {
                                    case 0:
                                        verticalAlign.Val = TableVerticalAlignmentValues.Top;
                                        break;

                                    case 1:
                                        verticalAlign.Val = TableVerticalAlignmentValues.Center;
                                        break;

                                    case 2:
                                        verticalAlign.Val = TableVerticalAlignmentValues.Bottom;
                                        break;

                                    default:
                                        break;
                                }

                                // Set, not appended, so multi-line text leaves one alignment and
                                // one rotation in the cell's properties.
                                _configs[job].LastTableCell.TableCellProperties.TableCellVerticalAlignment = verticalAlign;
                            }

                            // For whatever reason, the only rotate value that is supported is 90.
                            switch (properties.rotation)
                            {
                                // A rotation of 90 sets the cell's text direction to
                                // top-to-bottom, right-to-left rotated; every other value leaves
                                // the direction unchanged.
                                case 90:

                                    _configs[job].ExportTraceListener.WriteLine("Rotation -> 90");

                                    _configs[job].LastTableCell.TableCellProperties.TextDirection = new TextDirection() { Val = TextDirectionValues.TopToBottomRightToLeftRotated };

                                    break;
                            }

                            // And we finally add the paragraph to the OpenXML result.
                            textAreaParas.Paragraphs.Add(textAreaPara);
                        }
                    }

                    // Serialize receives the cell's TableCell, so all paragraphs from this call
                    // land in that one cell.
                    textAreaParas.Serialize(_configs[job].LastTableCell.TableCell);

                    _configs[job].ExportTraceListener.WriteLine("<<< AddTextToCell");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Adds one paragraph with empty text to LastTableCell, so AddCell must have run. A
        /// WordprocessingML cell must end in a paragraph, so this gives a cell without text valid
        /// content. Returns 0.
        /// </summary>
        public static long AddDummyToCell([MarshalAs(UnmanagedType.I4)]int job)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> AddDummyToCell");

                    PropertiesParagraphs textAreaParas = new PropertiesParagraphs();
                    PropertiesParagraph textAreaPara = new PropertiesParagraph();
                    textAreaPara.Content = "";

                    textAreaParas.Paragraphs.Add(textAreaPara);
                    textAreaParas.Serialize(_configs[job].LastTableCell.TableCell);

                    _configs[job].ExportTraceListener.WriteLine("<<< AddDummyToCell");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Inserts an image file into LastTableCell through InsertAPicture, using the document's
        /// WordprocessingDocument. The image is not queued in OpenXmlObjects, so it exists only
        /// inside the cell. Position and border are stored on the image properties as in AddImage,
        /// no page number is set, and 0 is returned.
        /// </summary>
        public static long AddImageToCell([MarshalAs(UnmanagedType.I4)]int job, IntPtr props)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> AddImageToCell");

                    ImageProperties properties = (ImageProperties)Marshal.PtrToStructure(props, typeof(ImageProperties));

                    OpenXmlImage image = new OpenXmlImage(_configs[job].Document.MainDocumentPart);

                    image.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);
                    _configs[job].ExportTraceListener.WriteLine(image.Properties.Position);

                    if (properties.borderWeight != 0)
                    {
                        image.Properties.StrokeWeight = properties.borderWeight;
                        image.Properties.StrokeColor = new HexColor(ColorTranslator.FromWin32((int)properties.borderColor));
                    }

                    image.Properties.FileName = properties.fileName;

                    image.Properties.InsertAPicture(_configs[job].Document.WordprocessingDocument, _configs[job].LastTableCell.TableCell, properties.fileName);
                    _configs[job].ExportTraceListener.WriteLine("<<< AddImageToCell");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Queues an RTF file as a positioned text area. The file is copied into an
        /// AlternativeFormatImportPart of type Rtf, and the frame's AltChunk points to that part by
        /// relationship id, so the application opening the document imports the RTF. A missing file
        /// returns -1 and adds nothing.
        /// </summary>
        public static long AddRtfText([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.LPWStr)]string fileName, IntPtr props)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    // File.Exists also returns false for a null or empty name, so those give -1 as
                    // well.
                    if (File.Exists(fileName))
                    {
                        _configs[job].ExportTraceListener.WriteLine(">>> AddRtfText");

                        RectProperties properties = (RectProperties)Marshal.PtrToStructure(props, typeof(RectProperties));

                        OpenXmlTextArea textArea = new OpenXmlTextArea();

                        textArea.Properties.Position.Set(properties.left, properties.top, properties.right - properties.left, properties.bottom - properties.top);

                        _configs[job].ExportTraceListener.WriteLine(textArea.Properties.Position);

                        System.Drawing.Color color = ColorTranslator.FromWin32((int)properties.borderColorLeft);

                        textArea.Properties.StrokeColor.Set(color.R, color.G, color.B);
                        textArea.Properties.StrokeWeight = properties.borderWeightLeft;
                        textArea.PageNumber = properties.pageNo;

                        // Behaves just like the fill property in List & Label
                        textArea.Properties.FillType = properties.fillPattern;

                        switch (properties.fillPattern)
                        {
                            case 1:
                                textArea.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Solid;
                                textArea.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                                break;

                            case 2:
                            case 3:
                                textArea.Properties.PropertyFill.FillTypeValues = DocumentFormat.OpenXml.Vml.FillTypeValues.Gradient;
                                textArea.Properties.PropertyFill.Color = new HexColor(ColorTranslator.FromWin32((int)properties.backgroundFillPatternColor));
                                textArea.Properties.PropertyFill.Color2 = new HexColor(ColorTranslator.FromWin32((int)properties.foregroundFillPatternColor));
                                break;

                            default:
                                break;
                        }

                        AlternativeFormatImportPart afiPart;
                        afiPart = _configs[job].Document.MainDocumentPart.AddAlternativeFormatImportPart(AlternativeFormatImportPartType.Rtf);

                        using (FileStream fileStream = File.Open(fileName, FileMode.Open, FileAccess.Read))
                        {
                            // The file's content is copied into the part here, and the stream is
                            // closed by the using block.
                            afiPart.FeedData(fileStream);
                        }

                        textArea.Properties.AltChunk.Id = _configs[job].Document.MainDocumentPart.GetIdOfPart(afiPart);

                        // The frame goes straight into OpenXmlObjects without entering TextAreas,
                        // so it has no id for AddParagraphToTextArea or SaveTextArea.
                        _configs[job].Document.OpenXmlObjects.Add(textArea);

                        // TextAreaCount is not raised here, so the value returned is the id of the
                        // job's latest AddTextArea.
                        retVal = _configs[job].TextAreaCount;

                        _configs[job].ExportTraceListener.WriteLine("<<< AddRtfText");
                    }
                    else
                    {
                        retVal = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Imports an RTF file into LastTableCell. The file becomes an Rtf
        /// AlternativeFormatImportPart, and an AltChunk carrying its relationship id is added to
        /// the cell. Returns 0, or -1 when the file does not exist; AddCell must have set
        /// LastTableCell.
        /// </summary>
        public static long AddRtfText([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.LPWStr)]string fileName)
        {
            long retVal = 0;

            try
            {
                if (_configs.ContainsKey(job))
                {
                    if (File.Exists(fileName))
                    {
                        _configs[job].ExportTraceListener.WriteLine(">>> AddRtfTextToCell");

                        AlternativeFormatImportPart afiPart;
                        afiPart = _configs[job].Document.MainDocumentPart.AddAlternativeFormatImportPart(AlternativeFormatImportPartType.Rtf);

                        using (FileStream fileStream = File.Open(fileName, FileMode.Open, FileAccess.Read))
                        {
                            afiPart.FeedData(fileStream);
                        }

                        AltChunk altChunk = new AltChunk();
                        altChunk.Id = _configs[job].Document.MainDocumentPart.GetIdOfPart(afiPart);
                        _configs[job].LastTableCell.AddObject(altChunk);

                        _configs[job].ExportTraceListener.WriteLine("<<< AddRtfTextToCell");
                    }
                    else
                    {
                        retVal = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }

        /// <summary>
        /// Adds the staged table frame under this key to the document's objects. Unlike
        /// SaveTextArea, the entry stays in Tables, so later AddRow and AddCell calls still reach
        /// the same table object, and a second SaveTable adds it again.
        /// </summary>
        public static bool SaveTable([MarshalAs(UnmanagedType.I4)]int job, [MarshalAs(UnmanagedType.I4)]int table)
        {
            bool retVal = false;

            try
            {
                if (_configs.ContainsKey(job) && _configs[job].Tables.ContainsKey(table))
                {
                    _configs[job].ExportTraceListener.WriteLine(">>> SaveTable");

                    _configs[job].Document.OpenXmlObjects.Add(_configs[job].Tables[table]);

                    retVal = true;

                    _configs[job].ExportTraceListener.WriteLine("<<< SaveTable");
                }
            }
            catch (Exception ex)
            {
                LogExceptionDetails(ex);
                throw ex;
            }

            return retVal;
        }
        #endregion methods
    }
}
