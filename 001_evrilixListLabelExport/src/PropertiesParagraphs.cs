/*
 * Writes each held item as its own Word paragraph: it builds paragraph properties with alignment
 * and exact line spacing, lets the item append its run, then appends the paragraph to the target
 * element.
 */
using System.Collections.Generic;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
	public sealed class PropertiesParagraphs: IOpenXmlObject
	{
		public uint PageNumber { get; set; }

		public List<PropertiesParagraph> Paragraphs { get; set; }

		public PropertiesParagraphs()
		{
			Paragraphs = new List<PropertiesParagraph>();
		}

		public void Serialize(OpenXmlElement element)
		{
			Paragraph p;
			DocumentFormat.OpenXml.Wordprocessing.ParagraphProperties pp;
			Justification justification;
			SpacingBetweenLines lineSpacing;
			foreach (PropertiesParagraph item in Paragraphs)
			{
				//see: http://msdn.microsoft.com/en-us/library/documentformat.openxml.wordprocessing.paragraph.aspx

				p = new Paragraph();
				pp = new DocumentFormat.OpenXml.Wordprocessing.ParagraphProperties();

				justification = new Justification();

				// Alignment codes map 1 to left, 2 to center, 3 to right and 5 to justified; 4 and
				// any other value fall back to left.
				switch (item.TextAlignment)
				{
					case 1: justification.Val = JustificationValues.Left; break;
					case 2: justification.Val = JustificationValues.Center; break;
					case 3: justification.Val = JustificationValues.Right; break;
					case 5: justification.Val = JustificationValues.Both; break;
					default: justification.Val = JustificationValues.Left; break;
				}

				pp.Justification = justification;

				// we set a paragraph distance of 10 to get a better layout
				// see: http://msdn.microsoft.com/en-us/library/documentformat.openxml.wordprocessing.spacingbetweenlines.aspx
				lineSpacing = new SpacingBetweenLines()
				{
					After = "10",
                    Line = ((int)(item.PropertyFont.FontSize * 20)).ToString(),
					LineRule = LineSpacingRuleValues.Exact
				};

				// Line height is the font size times 20, in twentieths of a point, so a 12 pt font
				// gives 240, held exactly.
				pp.SpacingBetweenLines = lineSpacing;

				// Properties go in before the run so they come first in the paragraph, as the
				// schema wants.
				p.Append(pp);
				item.Serialize(p);
				element.Append(p);
			}
		}
	}
}
