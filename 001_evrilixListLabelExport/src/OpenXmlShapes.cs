/*
 * Turns the drawn objects of an export job into VML shapes inside the Word body. PropertiesShape
 * holds position, stroke and fill and writes them onto a VML element with Apply. The line,
 * rectangle, oval, image and text area classes each build their element, pass it through Apply and
 * wrap it with Anchor in a paragraph of its own. Images are read into image parts of the main
 * document part at serialization time and referenced by relationship id. A text area writes its
 * table or imported RTF chunk instead when one is set.
 */
using System.Globalization;
using System.IO;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;
using V = DocumentFormat.OpenXml.Vml;

namespace evrilix.ListLabel.Export
{
    /// <summary>
    /// Position, border and fill of a drawn object. Weights are in millimetres; FillType follows the
    /// engine (1 solid, 2 and 3 gradients, anything else no fill).
    /// </summary>
    public class PropertiesShape
    {
        public PropertyPosition Position { get; private set; }
        public HexColor StrokeColor { get; set; }
        public double StrokeWeight { get; set; }
        public int FillType { get; set; }
        public PropertyFill PropertyFill { get; private set; }

        public PropertiesShape()
        {
            Position = new PropertyPosition();
            StrokeColor = HexColor.Black;
            PropertyFill = new PropertyFill();
        }

        /// <summary>Sets position, border and fill on a VML shape.</summary>
        internal T Apply<T>(T shape) where T : OpenXmlCompositeElement
        {
            shape.SetAttribute(new OpenXmlAttribute("style", "", Position.Style()));
            // A weight of 0 or less turns the border off, while strokecolor and strokeweight are
            // still written.
            shape.SetAttribute(new OpenXmlAttribute("stroked", "", StrokeWeight > 0 ? "t" : "f"));
            shape.SetAttribute(new OpenXmlAttribute("strokecolor", "", StrokeColor.ToString(true)));
            // The invariant culture keeps the decimal point, so 0.5 is written as 0.5mm under any
            // system culture.
            shape.SetAttribute(new OpenXmlAttribute("strokeweight", "", StrokeWeight.ToString(CultureInfo.InvariantCulture) + "mm"));
            // Only fill types 1 to 3 produce a fill, and only when PropertyFill.IsNull returns
            // false; everything else writes filled as f.
            bool filled = FillType >= 1 && FillType <= 3 && !PropertyFill.IsNull();
            shape.SetAttribute(new OpenXmlAttribute("filled", "", filled ? "t" : "f"));
            if (filled)
            {
                // A missing second colour is set to white on this shape's PropertyFill before the
                // fill element is built, so it stays white for any later serialization as well.
                if (PropertyFill.Color2 == null)
                    PropertyFill.Color2 = HexColor.White;
                shape.Append(PropertyFill.CreateFill());
            }
            // Text flowing in the body (tables, imported RTF) goes around the shape, not under it.
            shape.Append(new DocumentFormat.OpenXml.Vml.Wordprocessing.TextWrap() { Type = DocumentFormat.OpenXml.Vml.Wordprocessing.WrapValues.TopAndBottom });
            return shape;
        }

        internal static Paragraph Anchor(OpenXmlElement shape)
        {
            // Each shape gets a paragraph of its own that holds a run with a w:pict element.
            return new Paragraph(new Run(new Picture(shape)));
        }
    }

    /// <summary>A line from the top left to the bottom right corner of its position.</summary>
    public sealed class PropertiesLine : PropertiesShape
    {
        public int LineType { get; set; }
    }

    public sealed class OpenXmlLine : IOpenXmlObject
    {
        public uint PageNumber { get; set; }
        public PropertiesLine Properties { get; private set; }

        public OpenXmlLine()
        {
            Properties = new PropertiesLine();
        }

        public void Serialize(OpenXmlElement element)
        {
            PropertyPosition p = Properties.Position;
            // From and to are the top-left and bottom-right corners; the tests show edges 20,20 to
            // 190,25 giving from 20mm,20mm and to 190mm,25mm.
            V.Line line = new V.Line()
            {
                From = string.Format(CultureInfo.InvariantCulture, "{0}mm,{1}mm", p._left, p._top),
                To = string.Format(CultureInfo.InvariantCulture, "{0}mm,{1}mm", p._left + p._width, p._top + p._height)
            };
            Properties.Apply(line);
            // The style and stroked attributes are set again after Apply. The style positions the
            // line without margins or size, since from and to carry the geometry, and the line is
            // stroked even when its weight is 0.
            line.SetAttribute(new OpenXmlAttribute("style", "", "position:absolute;mso-position-horizontal-relative:page;mso-position-vertical-relative:page"));
            line.SetAttribute(new OpenXmlAttribute("stroked", "", "t"));
            // Any non-zero line type gives a dashed stroke.
            if (Properties.LineType != 0)
                line.Append(new V.Stroke() { DashStyle = "dash" });
            element.Append(PropertiesShape.Anchor(line));
        }
    }

    public sealed class OpenXmlRect : IOpenXmlObject
    {
        public uint PageNumber { get; set; }
        public PropertiesShape Properties { get; private set; }

        public OpenXmlRect()
        {
            Properties = new PropertiesShape();
        }

        public void Serialize(OpenXmlElement element)
        {
            element.Append(PropertiesShape.Anchor(Properties.Apply(new V.Rectangle())));
        }
    }

    public sealed class OpenXmlOval : IOpenXmlObject
    {
        public uint PageNumber { get; set; }
        public PropertiesShape Properties { get; private set; }

        public OpenXmlOval()
        {
            Properties = new PropertiesShape();
        }

        public void Serialize(OpenXmlElement element)
        {
            element.Append(PropertiesShape.Anchor(Properties.Apply(new V.Oval())));
        }
    }

    /// <summary>A picture file, placed on the page or into a table cell.</summary>
    public sealed class PropertiesImage : PropertiesShape
    {
        public string FileName { get; set; }

        internal static string AddImagePart(MainDocumentPart mainPart, string fileName)
        {
            ImagePartType type;
            // The extension is compared in lower case, and any other extension, or none, is stored
            // as a PNG part.
            switch (Path.GetExtension(fileName).ToLowerInvariant())
            {
                case ".jpg":
                case ".jpeg": type = ImagePartType.Jpeg; break;
                case ".gif": type = ImagePartType.Gif; break;
                case ".bmp": type = ImagePartType.Bmp; break;
                default: type = ImagePartType.Png; break;
            }
            // A new part is added on every call, so one file used twice ends up in two parts.
            ImagePart part = mainPart.AddImagePart(type);
            using (FileStream stream = File.OpenRead(fileName))
                part.FeedData(stream);
            // The relationship id returned here is the one that ImageData refers to.
            return mainPart.GetIdOfPart(part);
        }

        public void InsertAPicture(WordprocessingDocument document, TableCell cell, string fileName)
        {
            // Unlike a page image, the cell picture gets only a width and height and no Apply, so
            // it sits inline in the cell's paragraph.
            V.Shape shape = new V.Shape(new V.ImageData() { RelationshipId = AddImagePart(document.MainDocumentPart, fileName), Title = "" });
            shape.SetAttribute(new OpenXmlAttribute("style", "", string.Format(CultureInfo.InvariantCulture, "width:{0}mm;height:{1}mm", Position._width, Position._height)));
            cell.Append(new Paragraph(new Run(new Picture(shape))));
        }
    }

    public sealed class OpenXmlImage : IOpenXmlObject
    {
        /// <summary>
        /// The main part is kept because Serialize receives only the body element, and the image
        /// part is added during serialization.
        /// </summary>
        private readonly MainDocumentPart _mainPart;

        public uint PageNumber { get; set; }
        public PropertiesImage Properties { get; private set; }

        public OpenXmlImage(MainDocumentPart mainPart)
        {
            _mainPart = mainPart;
            Properties = new PropertiesImage();
        }

        public void Serialize(OpenXmlElement element)
        {
            V.Rectangle rect = Properties.Apply(new V.Rectangle());
            // The picture file is read only now, during Save, so it must still exist at that
            // point.
            rect.Append(new V.ImageData() { RelationshipId = PropertiesImage.AddImagePart(_mainPart, Properties.FileName), Title = "" });
            element.Append(PropertiesShape.Anchor(rect));
        }
    }

    /// <summary>
    /// A positioned text box with paragraphs, an imported RTF text (AltChunk), or a table, which
    /// flows in the body; a linked continuation of a table writes nothing.
    /// </summary>
    public sealed class PropertiesTextArea : PropertiesShape
    {
        public PropertiesParagraphs Paragraphs { get; private set; }
        public bool FloatingTableMode { get; set; }
        public bool LinkMode { get; set; }
        public OpenXmlTable Table { get; set; }
        public AltChunk AltChunk { get; private set; }

        public PropertiesTextArea()
        {
            Paragraphs = new PropertiesParagraphs();
            AltChunk = new AltChunk();
        }
    }

    public sealed class OpenXmlTextArea : IOpenXmlObject
    {
        public uint PageNumber { get; set; }
        public PropertiesTextArea Properties { get; private set; }

        public OpenXmlTextArea()
        {
            Properties = new PropertiesTextArea();
        }

        public void Serialize(OpenXmlElement element)
        {
            // A table comes first, then an RTF chunk whose Id has been set. Otherwise a text box
            // is written, unless the area is in link mode, in which case nothing is written.
            if (Properties.Table != null)
            {
                Properties.Table.Serialize(element);
            }
            else if (Properties.AltChunk.Id != null)
            {
                element.Append(Properties.AltChunk);
            }
            else if (!Properties.LinkMode)
            {
                TextBoxContent content = new TextBoxContent();
                Properties.Paragraphs.Serialize(content);
                // A text box with no paragraphs still gets one empty paragraph, since txbxContent
                // must hold at least one block.
                if (!content.HasChildren)
                    content.Append(new Paragraph());
                V.Rectangle rect = Properties.Apply(new V.Rectangle());
                // A zero inset puts the text right at the edges of the rectangle.
                rect.Append(new V.TextBox(content) { Inset = "0,0,0,0" });
                element.Append(PropertiesShape.Anchor(rect));
            }
        }
    }
}
