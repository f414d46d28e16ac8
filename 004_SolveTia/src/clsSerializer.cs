using System.Xml;
using System.Xml.Serialization;

namespace SolveTia
{
    /// <summary>Settings shared by the XmlSerializer round trips of the mobile data.</summary>
    public class clsSerializer
    {
        /// <summary>No prefix and no namespace, so no xsi/xsd declarations are written.</summary>
        public static XmlSerializerNamespaces GetXmlSerializerNamespaces()
        {
            var xmlns = new XmlSerializerNamespaces();
            xmlns.Add("", "");
            return xmlns;
        }

        public static XmlWriterSettings GetXmlWriterSettings()
        {
            return new XmlWriterSettings
            {
                OmitXmlDeclaration = true,
                ConformanceLevel = ConformanceLevel.Auto,
                Indent = false,
                NewLineHandling = NewLineHandling.Entitize,
                CheckCharacters = false
            };
        }

        public static XmlReaderSettings GetXmlReaderSettings()
        {
            return new XmlReaderSettings
            {
                ConformanceLevel = ConformanceLevel.Auto,
                CheckCharacters = false,
                DtdProcessing = DtdProcessing.Prohibit
            };
        }
    }
}
