/*
 * Wraps one Word package for an export job. The constructor creates the file with an empty body.
 * Callers then add IOpenXmlObject items to the shared list and set the page properties. Save
 * serializes the items into the body, followed by the section properties. The package itself is
 * written when Dispose is called, so Save has to come before it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// The Word file of one export job: created at once, filled by Save with the collected objects
    /// page by page, written to disk when disposed.
    /// </summary>
    public sealed class OpenXmlDocument : IDisposable
    {
        public WordprocessingDocument WordprocessingDocument { get; private set; }
        public MainDocumentPart MainDocumentPart { get; private set; }
        public Props.PageProperties PageProperties { get; set; }
        public List<IOpenXmlObject> OpenXmlObjects { get; private set; }

        public OpenXmlDocument(string path)
        {
            WordprocessingDocument = WordprocessingDocument.Create(path, WordprocessingDocumentType.Document);
            MainDocumentPart = WordprocessingDocument.AddMainDocumentPart();
            MainDocumentPart.Document = new Document(new Body());
            OpenXmlObjects = new List<IOpenXmlObject>();
        }

        /// <summary>
        /// Writes the objects in page order, each page after a page break, then the page setup.
        /// </summary>
        public void Save()
        {
            Body body = MainDocumentPart.Document.Body;
            // No page is set yet, so the first object gets no page break in front of it.
            uint? page = null;
            // OrderBy is a stable sort, so objects on the same page keep the order in which they
            // were added.
            foreach (IOpenXmlObject obj in OpenXmlObjects.OrderBy(o => o.PageNumber))
            {
                // A break is written only when the page number changes, so objects on pages 1 and
                // 3 with nothing on page 2 get a single break between them.
                if (page.HasValue && obj.PageNumber != page.Value)
                    body.Append(new Paragraph(new Run(new Break() { Type = BreakValues.Page })));
                page = obj.PageNumber;
                obj.Serialize(body);
            }

            SectionProperties section = new SectionProperties();
            if (PageProperties != null)
            {
                // Any orientation other than 2 is written as portrait.
                bool landscape = PageProperties.Orientation == 2;
                // The casts truncate the converted values: a width of 210 mm is 11905.5 dxa and
                // becomes 11905.
                section.Append(new PageSize()
                {
                    Width = (uint)UnitConverter.MillimeterToDxa(PageProperties.Width),
                    Height = (uint)UnitConverter.MillimeterToDxa(PageProperties.Height),
                    Orient = landscape ? PageOrientationValues.Landscape : PageOrientationValues.Portrait
                });
                section.Append(new PageMargin()
                {
                    Left = (uint)UnitConverter.MillimeterToDxa(PageProperties.MarginLeft),
                    Right = (uint)UnitConverter.MillimeterToDxa(PageProperties.MarginRight),
                    Top = (int)UnitConverter.MillimeterToDxa(PageProperties.MarginTop),
                    Bottom = (int)UnitConverter.MillimeterToDxa(PageProperties.MarginBottom)
                });
            }
            // The section properties are appended after all content, as the last child of the
            // body.
            body.Append(section);
            MainDocumentPart.Document.Save();
        }

        public void Dispose()
        {
            WordprocessingDocument.Dispose();
        }
    }
}
