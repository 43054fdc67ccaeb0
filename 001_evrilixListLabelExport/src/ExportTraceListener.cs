/*
 * Writes timestamped diagnostic lines to a log file in the temp folder, but only when debug is on
 * or a line is forced. The file is opened on first need by CreateListener, and every write flushes
 * at once. Dispose appends the time elapsed since the file was opened, then closes it; the
 * finalizer only marks the object disposed and writes nothing.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace evrilix.ListLabel.Export
{
    public class ExportTraceListener : IDisposable
    {
        private bool _debug;

        TextWriterTraceListener _listener;
        bool _disposed;

        /// <summary>
        /// Set when the log file is opened, so the export time written on Dispose is measured from
        /// the first open, not from construction.
        /// </summary>
        DateTime _start = DateTime.MinValue;
        DateTime _end = DateTime.MinValue;

        public ExportTraceListener(bool debug)
        {
            _debug = debug;

            if (_debug)
            {
                CreateListener();
            }
        }

        public void CreateListener()
        {
            // Repeated calls, such as each forced WriteLine, reuse the open file and keep the
            // first start time.
            if (_listener == null)
            {
                // The tick count keeps each log name distinct per creation moment, giving
                // OpenXmlExport_ followed by the ticks and .log in the temp folder.
                string path = Path.Combine(Path.GetTempPath(), "OpenXmlExport_" + DateTime.Now.Ticks.ToString() + ".log");
                _listener = new TextWriterTraceListener(path);
                _start = DateTime.Now;
            }
        }

        public void Write(string message)
        {
            if (_debug)
            {
                DateTime now = DateTime.Now;
                _listener.WriteLine(now.ToShortDateString() + now.ToShortTimeString() + ": " + message);
                _listener.Flush();
            }
        }

        public void WriteLine(string message, bool force = false)
        {
            if (_debug || force)
            {
                // A forced line opens the file even when debug is off; the other write methods
                // rely on the constructor having opened it.
                if (force)
                    CreateListener();

                DateTime now = DateTime.Now;
                _listener.WriteLine((now.ToShortDateString() + " " + now.ToLongTimeString() + " " + message));
                _listener.Flush();
            }
        }

        public void WriteLine(PropertyPosition pos)
        {
            if (_debug)
            {
                DateTime now = DateTime.Now;
                string message = string.Format("Left:{0}, Top:{1}, Width: {2}, Height: {3}", pos._left, pos._top, pos._width, pos._height);
                _listener.WriteLine((now.ToShortDateString() + " " + now.ToLongTimeString() + " " + message));
                _listener.Flush();
            }
        }

        private void Dispose(bool disposing)
        {
            if (!this._disposed)
            {
                // Skipped when no file was ever opened, so a run without debug or forced lines
                // writes no export time.
                if (disposing && _listener != null)
                {
                    _end = DateTime.Now;
                    _listener.WriteLine((_end.ToShortDateString() + " " + _end.ToLongTimeString() + " Export time: " + (_end - _start).ToString()));
                    _listener.Flush();
                    _listener.Close();
                    _listener.Dispose();
                }
                this._disposed = true;
            }
        }

        ~ExportTraceListener()
        {
            Dispose(false);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
