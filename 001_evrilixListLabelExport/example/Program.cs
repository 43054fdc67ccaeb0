/*
 * Drives one export job through the same calls the report engine's native code makes, producing a
 * sample Word file. It first writes a small PNG and an RTF file to the temp folder. Then it opens
 * a job, creates the document and sets page and scaling. It adds page shapes, a text box, a table
 * built row by row and cell by cell, and the RTF text. Each property struct is copied to unmanaged
 * memory by Ptr before it is passed, and the job ends with SaveDocument followed by JobClose.
 */
using System;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using evrilix.ListLabel.Export;

namespace ExportHost
{
    /// <summary>
    /// ExportHost.exe FILE.docx [--debug]: does what the report engine's native code does for one
    /// page with a line, a rectangle, an oval, a picture, a text box, a table and an RTF text.
    /// </summary>
    internal static class Program
    {
        /// <summary>Copies a struct to unmanaged memory, as native code hands it over.</summary>
        private static IntPtr Ptr<T>(T value)
        {
            // The block is sized from the marshalled layout of T, not its managed size; fDeleteOld
            // is false because the freshly allocated memory holds no earlier structure to release.
            IntPtr ptr = Marshal.AllocHGlobal(Marshal.SizeOf(typeof(T)));
            Marshal.StructureToPtr(value, ptr, false);
            return ptr;
        }

        private static uint Rgb(int r, int g, int b)
        {
            // ToWin32 yields a COLORREF with red in the low byte; in the tests, a value of
            // 0x0000FF comes out as #FF0000.
            return (uint)ColorTranslator.ToWin32(Color.FromArgb(r, g, b));
        }

        private static RectProperties Rect(double left, double top, double right, double bottom)
        {
            // Every rectangle built here lies on page 1, and the four values are edges in
            // millimetres, not a width and height.
            return new RectProperties { left = left, top = top, right = right, bottom = bottom, pageNo = 1 };
        }

        private static ParagraphProperties Text(string content, bool bold)
        {
            return new ParagraphProperties { content = content, fontName = "Arial", fontSize = 11, fontBold = bold, horizontalAlignment = 1, verticalAlignment = -1 };
        }

        private static int Main(string[] args)
        {
            if (args.Length < 1)
            {
                Console.WriteLine("usage: ExportHost.exe FILE.docx [--debug]");
                return 1;
            }
            // The path is made absolute so the final message names where the file went, whatever
            // the working directory.
            string docx = Path.GetFullPath(args[0]);
            string picture = Path.Combine(Path.GetTempPath(), "ExportHost.png");
            // A 40 x 40 pixel bitmap with a filled circle serves as the picture for both the page
            // image and the table cell; it is saved under a fixed temp name, so a second run
            // overwrites it.
            using (Bitmap bmp = new Bitmap(40, 40))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                    g.FillEllipse(Brushes.SteelBlue, 0, 0, 40, 40);
                bmp.Save(picture, System.Drawing.Imaging.ImageFormat.Png);
            }
            string rtf = Path.Combine(Path.GetTempPath(), "ExportHost.rtf");
            File.WriteAllText(rtf, @"{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0\fs22 RTF-Text aus dem Bericht: {\b fett} und {\i kursiv}.\par}");

            // Passing --debug as the second argument opens the job with tracing; the tests find
            // such a job's trace in an OpenXmlExport_*.log file in the temp folder. The returned
            // id names the job in every later call.
            int job = (int)OpenXmlExport.JobOpen(args.Length > 1 && args[1] == "--debug");
            OpenXmlExport.CreateDocument(job, docx);
            OpenXmlExport.AddPageProperties(job, 1, 297, 210, 20, 20, 20, 20, 1);
            OpenXmlExport.SetScalingFactors(job, 100, 100);

            OpenXmlExport.AddLine(job, Ptr(new LineProperties { left = 20, top = 20, right = 190, bottom = 20, pageNo = 1, lineWeight = 0.5, lineColor = Rgb(200, 0, 0) }));
            // From edges 20,30 to 90,60 the rectangle becomes 70 x 30 mm, and the tests show fill
            // pattern 1 written as a solid VML fill.
            RectProperties rect = Rect(20, 30, 90, 60);
            rect.fillPattern = 1;
            rect.backgroundFillPatternColor = Rgb(255, 230, 150);
            rect.borderWeightLeft = 0.3;
            rect.borderColorLeft = Rgb(0, 0, 0);
            OpenXmlExport.AddRect(job, Ptr(rect));
            OpenXmlExport.AddOval(job, Ptr(new OvalProperties { left = 110, top = 30, right = 150, bottom = 60, pageNo = 1, lineWeight = 0.4, lineColor = Rgb(0, 0, 200), fillPattern = 2, backgroundFillPatternColor = Rgb(200, 220, 255), foregroundFillPatternColor = Rgb(255, 255, 255) }));
            OpenXmlExport.AddImage(job, Ptr(new ImageProperties { left = 160, top = 30, right = 190, bottom = 60, pageNo = 1, fileName = picture }));

            // The text box is filled with paragraphs and reaches the document only once
            // SaveTextArea is called; the tests show that an unsaved one is left out.
            RectProperties box = Rect(20, 70, 190, 100);
            box.borderWeightLeft = 0.2;
            int textArea = (int)OpenXmlExport.AddTextArea(job, Ptr(box));
            OpenXmlExport.AddParagraphToTextArea(job, textArea, Ptr(Text("Aufgabenheft Nr. 0001", true)));
            // The newline splits this text into two paragraphs, one per line, as the tests show.
            OpenXmlExport.AddParagraphToTextArea(job, textArea, Ptr(Text("Ort: Essen\nDatum: 14.12.2026", false)));
            OpenXmlExport.SaveTextArea(job, textArea);

            int table = (int)OpenXmlExport.AddTable(job, 0, 0, Ptr(Rect(20, 110, 190, 140)));
            string[,] cells = { { "Frage", "Antwort" }, { "A01-M1", "b" } };
            // Two rows of three 50 mm cells starting at 20, 70 and 120 mm, each row 10 mm below
            // the previous one; the header row's text is bold.
            for (int row = 0; row < 2; row++)
            {
                OpenXmlExport.AddRow(job, table, false, Ptr(Rect(20, 110 + row * 10, 190, 120 + row * 10)));
                OpenXmlExport.ResetMerge(job);
                // Each cell is opened with AddCell and then gets exactly one content call: text in
                // the first two columns, the picture in the third column of the second row, and a
                // dummy in the third column of the header row.
                for (int col = 0; col < 3; col++)
                {
                    RectProperties cell = Rect(20 + col * 50, 110 + row * 10, 70 + col * 50, 120 + row * 10);
                    cell.borderTypeLeft = cell.borderTypeTop = cell.borderTypeRight = cell.borderTypeBottom = 2;
                    cell.borderWeightLeft = cell.borderWeightTop = cell.borderWeightRight = cell.borderWeightBottom = 4;
                    OpenXmlExport.AddCell(job, table, Ptr(cell));
                    // Only right and bottom are set on the cell picture, so its left and top stay
                    // 0.
                    if (col < 2)
                        OpenXmlExport.AddTextToCell(job, Ptr(Text(cells[row, col], row == 0)));
                    else if (row == 1)
                        OpenXmlExport.AddImageToCell(job, Ptr(new ImageProperties { right = 8, bottom = 8, fileName = picture }));
                    else
                        OpenXmlExport.AddDummyToCell(job);
                }
            }
            // The table is saved once all its rows and cells have been added.
            OpenXmlExport.SaveTable(job, table);

            // The RTF file is passed by path and placed in the area from 20,150 to 190,170 mm; the
            // tests show that a missing file gives -1.
            OpenXmlExport.AddRtfText(job, rtf, Ptr(Rect(20, 150, 190, 170)));
            // SaveDocument comes before JobClose, the same order the tests use before they reopen
            // the file.
            OpenXmlExport.SaveDocument(job);
            OpenXmlExport.JobClose(job);
            Console.WriteLine("Written: " + docx);
            return 0;
        }
    }
}
