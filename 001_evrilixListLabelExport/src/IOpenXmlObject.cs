/*
 * Export objects that carry a page number and append themselves to a parent element.
 */
namespace evrilix.ListLabel.Export
{
    public interface IOpenXmlObject
    {
        uint PageNumber { get; set; }
        void Serialize(DocumentFormat.OpenXml.OpenXmlElement element);
    }
}
