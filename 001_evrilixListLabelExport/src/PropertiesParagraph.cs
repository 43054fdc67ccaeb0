/*
 * Turns one text content and its font into a single Word run appended to the given element;
 * paragraph-level layout such as alignment and spacing is left to the caller.
 */
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Wordprocessing;

namespace evrilix.ListLabel.Export
{
	public sealed class PropertiesParagraph: IOpenXmlObject
	{
		public string Content { get; set; }

		public PropertyFont PropertyFont { get; set; }

		public int TextAlignment { get; set; }

		public uint PageNumber { get; set; }

		public PropertiesParagraph()
		{
			this.PropertyFont = new PropertyFont();
		}

		public void Serialize(OpenXmlElement element)
		{
			var run = new Run();
			// With no font set, the run is written without run properties.
			if (this.PropertyFont != null)
				run.PrependChild<RunProperties>(this.PropertyFont.CreateFont());
			run.Append(new Text(Content));
			element.Append(run);
		}
	}
}
