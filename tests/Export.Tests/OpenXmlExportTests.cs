/*
 * Runs export jobs end to end through the static OpenXmlExport calls, with property structs copied
 * to unmanaged memory, then reopens the written .docx with the Open XML SDK and checks its body
 * XML as text. The Export helper opens a job and creates a document with page properties. It runs
 * the test's calls, saves and closes, and returns the body XML followed by the content types of
 * the main part's child parts, so image and RTF parts can be checked too. Tests run one at a time
 * because they share fixed temp file names such as ExportTests.png and ExportTests.rtf. Further
 * tests cover the debug log, unknown job ids and closing a job twice.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using DocumentFormat.OpenXml.Packaging;
using evrilix.ListLabel.Export;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Export.Tests
{
    /// <summary>Export jobs driven as the report engine's native code drives them.</summary>
    public class OpenXmlExportTests
    {
        private static IntPtr Ptr<T>(T value)
        {
            IntPtr ptr = Marshal.AllocHGlobal(Marshal.SizeOf(typeof(T)));
            Marshal.StructureToPtr(value, ptr, false);
            return ptr;
        }

        private static RectProperties Rect(double left, double top, double right, double bottom)
        {
            return new RectProperties { left = left, top = top, right = right, bottom = bottom, pageNo = 1 };
        }

        private static ParagraphProperties Text(string content)
        {
            // All test text is bold Arial at font size 10, which the bold check in the text area
            // test relies on.
            return new ParagraphProperties { content = content, fontName = "Arial", fontSize = 10, fontBold = true, verticalAlignment = -1 };
        }

        /// <summary>Opens a job with a new document, runs fill, saves, closes, returns the body XML.</summary>
        private static string Export(Action<int> fill, bool debug = false)
        {
            // A fresh GUID file name keeps each test's document apart from the others.
            string docx = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".docx");
            int job = (int)OpenXmlExport.JobOpen(debug);
            Assert.True(OpenXmlExport.CreateDocument(job, docx));
            OpenXmlExport.AddPageProperties(job, 1, 297, 210, 20, 20, 20, 20, 1);
            fill(job);
            Assert.True(OpenXmlExport.SaveDocument(job));
            OpenXmlExport.JobClose(job);
            // The document is reopened read-only after JobClose, and the content types are
            // appended after the body XML so that Contains checks can cover both.
            using (WordprocessingDocument doc = WordprocessingDocument.Open(docx, false))
                return doc.MainDocumentPart.Document.Body.OuterXml + string.Join(";", doc.MainDocumentPart.Parts.Select(p => p.OpenXmlPart.ContentType));
        }

        [Fact]
        public void Lifecycle_WritesADocumentWithThePageSetup()
        {
            // Even with no objects the page setup is written: 210 mm is 11905.5 dxa and 297 mm is
            // 16837.8 dxa, both truncated, and a 20 mm margin is 1133.9 dxa, written as 1133.
            string body = Export(job => { });
            Assert.Contains("<w:pgSz w:w=\"11905\" w:h=\"16837\" w:orient=\"portrait\" />", body);
            Assert.Contains("w:left=\"1133\"", body);
        }

        [Fact]
        public void Shapes_ArePlacedOnThePage_WithTheirColours()
        {
            string picture = Path.Combine(Path.GetTempPath(), "ExportTests.png");
            // A 4 x 4 bitmap saved as PNG is enough to get an image part.
            new Bitmap(4, 4).Save(picture, System.Drawing.Imaging.ImageFormat.Png);
            string body = Export(job =>
            {
                OpenXmlExport.AddLine(job, Ptr(new LineProperties { left = 20, top = 20, right = 190, bottom = 25, pageNo = 1, lineWeight = 0.5, lineType = 1, lineColor = 0x0000FF }));
                RectProperties rect = Rect(20, 30, 90, 60);
                rect.fillPattern = 1;
                rect.backgroundFillPatternColor = 0x96E6FF;
                rect.borderWeightLeft = 0.3;
                OpenXmlExport.AddRect(job, Ptr(rect));
                OpenXmlExport.AddOval(job, Ptr(new OvalProperties { left = 110, top = 30, right = 150, bottom = 60, pageNo = 2, fillPattern = 2, backgroundFillPatternColor = 0xFF0000, foregroundFillPatternColor = 0x00FF00 }));
                OpenXmlExport.AddImage(job, Ptr(new ImageProperties { left = 160, top = 30, right = 190, bottom = 60, pageNo = 1, fileName = picture }));
            });
            // Colours arrive as COLORREF with red in the low byte, so 0x0000FF is written as
            // #FF0000, and lineType 1 gives the dashed stroke.
            Assert.Contains("strokecolor=\"#FF0000\" strokeweight=\"0.5mm\" from=\"20mm,20mm\" to=\"190mm,25mm\"", body);
            Assert.Contains("<v:stroke dashstyle=\"dash\" />", body);
            // Edges 20,30 to 90,60 give a box of 70 x 30 mm.
            Assert.Contains("margin-left:20mm;margin-top:30mm;width:70mm;height:30mm", body);
            // 0x96E6FF is written with its bytes reversed, as FFE696.
            Assert.Contains("<v:fill type=\"solid\" color=\"#FFE696\"", body);
            // Fill pattern 2 gives a gradient from the background colour 0xFF0000, written
            // #0000FF, to the foreground colour 0x00FF00.
            Assert.Contains("<v:fill type=\"gradient\" color=\"#0000FF\" color2=\"#00FF00\"", body);
            Assert.Contains("<v:imagedata", body);
            Assert.Contains("image/png", body);
            // The oval is on page 2: after the page break, behind the line, the rect and the image.
            Assert.True(body.IndexOf("w:type=\"page\"") < body.IndexOf("<v:oval") && body.IndexOf("<v:imagedata") < body.IndexOf("w:type=\"page\""));
        }

        [Fact]
        public void TextArea_GetsOneParagraphPerLine_AndIsWrittenOnlyOnceSaved()
        {
            int unsaved = 0;
            string body = Export(job =>
            {
                int textArea = (int)OpenXmlExport.AddTextArea(job, Ptr(Rect(20, 70, 190, 100)));
                // A single call with two lines and an empty line between them is split into
                // separate paragraphs.
                Assert.True(OpenXmlExport.AddParagraphToTextArea(job, textArea, Ptr(Text("Erste Zeile\n\nZweite Zeile"))));
                Assert.True(OpenXmlExport.SaveTextArea(job, textArea));
                // Once the area is saved, a second save and any further paragraph are refused with
                // false.
                Assert.False(OpenXmlExport.SaveTextArea(job, textArea));
                Assert.False(OpenXmlExport.AddParagraphToTextArea(job, textArea, Ptr(Text("zu spät"))));
                // This area is never saved, and as the second text area of the job it gets id 2.
                unsaved = (int)OpenXmlExport.AddTextArea(job, Ptr(Rect(20, 110, 190, 120)));
                OpenXmlExport.AddParagraphToTextArea(job, unsaved, Ptr(Text("nie gespeichert")));
            });
            Assert.Equal(2, unsaved);
            Assert.Contains("<w:txbxContent>", body);
            Assert.Contains("<w:t>Erste Zeile</w:t></w:r></w:p><w:p><w:pPr>", body);
            Assert.Contains("<w:t>Zweite Zeile</w:t></w:r></w:p></w:txbxContent>", body);
            Assert.DoesNotContain("zu spät", body);
            Assert.DoesNotContain("nie gespeichert", body);
            // The bold run property comes from the Text helper.
            Assert.Contains("<w:b w:val=\"true\" />", body);
        }

        [Fact]
        public void Table_WritesRowsCells_AndSpansACellOverTwoColumns()
        {
            string body = Export(job =>
            {
                int table = (int)OpenXmlExport.AddTable(job, 0, 0, Ptr(Rect(20, 110, 120, 130)));
                OpenXmlExport.AddRow(job, table, true, Ptr(Rect(20, 110, 120, 120)));
                foreach (int left in new[] { 20, 70 })
                {
                    RectProperties cell = Rect(left, 110, left + 50, 120);
                    cell.fillPattern = 17;
                    cell.backgroundFillPatternColor = 0x00FFFF;
                    OpenXmlExport.AddCell(job, table, Ptr(cell));
                    OpenXmlExport.AddTextToCell(job, Ptr(Text("Zelle " + left)));
                }
                OpenXmlExport.AddRow(job, table, true, Ptr(Rect(20, 120, 120, 130)));
                OpenXmlExport.AddCell(job, table, Ptr(Rect(20, 120, 120, 130)));
                OpenXmlExport.AddDummyToCell(job);
                OpenXmlExport.AddRow(job, table, true, Ptr(Rect(20, 130, 120, 140)));
                RectProperties merged = Rect(20, 130, 70, 140);
                merged.verticalMerge = true;
                OpenXmlExport.AddCell(job, table, Ptr(merged));
                OpenXmlExport.AddCell(job, table, Ptr(Rect(70, 130, 120, 140)));
                ParagraphProperties lines = Text("oben\nunten");
                lines.verticalAlignment = 1;
                lines.rotation = 90;
                OpenXmlExport.AddTextToCell(job, Ptr(lines));
                Assert.True(OpenXmlExport.SaveTable(job, table));
                // An id that AddTable never returned is refused.
                Assert.False(OpenXmlExport.SaveTable(job, table + 1));
            });
            // Splitting on the row tag and subtracting one counts the rows, which gives three.
            Assert.Equal(3, body.Split(new[] { "<w:tr>" }, StringSplitOptions.None).Length - 1);
            Assert.Contains("<w:t>Zelle 70</w:t>", body);
            // The second row's single cell runs from 20 to 120 mm, the width of the first row's
            // two cells, and is expected to span two grid columns.
            Assert.Contains("<w:gridSpan w:val=\"2\" />", body);
            // 0x00FFFF is written with its bytes reversed, as FFFF00, in the cell shading.
            Assert.Contains("w:fill=\"FFFF00\"", body);
            // A 50 mm cell is 2834.6 dxa, truncated to 2834, and a 10 mm row is 566.9 dxa,
            // truncated to 566 with an exact height rule.
            Assert.Contains("<w:tcW w:w=\"2834\" w:type=\"dxa\" />", body);
            Assert.Contains("<w:trHeight w:val=\"566\" w:hRule=\"exact\" />", body);
            // A merge starts at its first cell; a cell of two lines keeps one alignment and one
            // rotation; the font comes first in a run's properties.
            Assert.Contains("<w:vMerge w:val=\"restart\" />", body);
            Assert.Equal(2, Regex.Matches(body, "<w:vAlign ").Count);
            Assert.Single(Regex.Matches(body, "<w:textDirection "));
            Assert.Contains("<w:rPr><w:rFonts w:ascii=\"Arial\"", body);
        }

        [Fact]
        public void RtfText_IsImported_AndAMissingFileGivesMinusOne()
        {
            string rtf = Path.Combine(Path.GetTempPath(), "ExportTests.rtf");
            File.WriteAllText(rtf, @"{\rtf1\ansi RTF-Text\par}");
            string body = Export(job =>
            {
                // A result of 0 means the RTF was imported, while a path to a file that does not
                // exist gives -1.
                Assert.Equal(0, OpenXmlExport.AddRtfText(job, rtf, Ptr(Rect(20, 150, 190, 170))));
                Assert.Equal(-1, OpenXmlExport.AddRtfText(job, rtf + ".fehlt", Ptr(Rect(20, 150, 190, 170))));
            });
            Assert.Contains("<w:altChunk xmlns:r=", body);
            Assert.Contains("application/rtf", body);
        }

        [Fact]
        public void DebugJob_TracesEachCallToItsLogFile()
        {
            // Going back one second allows for the granularity of file times, so a log written
            // right after the start still counts.
            DateTime start = DateTime.Now.AddSeconds(-1);
            Export(job => OpenXmlExport.SetScalingFactors(job, 90, 80), true);
            // The newest OpenXmlExport_*.log written since the start is taken as this job's trace.
            string log = new DirectoryInfo(Path.GetTempPath()).GetFiles("OpenXmlExport_*.log").Where(f => f.LastWriteTime >= start)
                .OrderByDescending(f => f.LastWriteTime).Select(f => File.ReadAllText(f.FullName)).First();
            // The trace records the arguments of SetScalingFactors and an entry for SaveDocument.
            Assert.Contains("WidthFactor = 90 | HeightFactor = 80", log);
            Assert.Contains("<<< SaveDocument", log);
        }

        [Fact]
        public void UnknownJobs_AndASecondClose_AreHandled()
        {
            // No job was ever opened with id 4711, so calls on it fail with false, or with 0 where
            // an id is returned.
            Assert.False(OpenXmlExport.AddLine(4711, Ptr(new LineProperties())));
            Assert.Equal(0, OpenXmlExport.AddTextArea(4711, Ptr(Rect(0, 0, 1, 1))));
            Assert.False(OpenXmlExport.SaveDocument(4711));

            int job = (int)OpenXmlExport.JobOpen(false);
            OpenXmlExport.JobClose(job);
            // Closing an already closed job must not throw, and the closed id accepts no further
            // calls.
            OpenXmlExport.JobClose(job);
            Assert.False(OpenXmlExport.SetScalingFactors(job, 100, 100));

            // Closing one of two open jobs gives no id twice, and the other job goes on.
            int first = (int)OpenXmlExport.JobOpen(false);
            // A second job is opened and closed at once, between the other two.
            OpenXmlExport.JobClose((int)OpenXmlExport.JobOpen(false));
            int third = (int)OpenXmlExport.JobOpen(false);
            // The third job's id differs from that of the still open first job, and the first job
            // can still create a document.
            Assert.True(third > 0 && third != first);
            Assert.True(OpenXmlExport.CreateDocument(first, Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".docx")));
            OpenXmlExport.JobClose(first);
            OpenXmlExport.JobClose(third);
        }
    }
}
