/*
 * Supplies the writer settings and namespaces that, used together with XmlSerializer, produce
 * compact XML with no declaration, no indentation and no namespace prefixes.
 */
using System.Xml;
using System.Xml.Serialization;

namespace VelviTix
{
    public class ESCMobileSerializer
    {
        public XmlWriterSettings GetXmlWriterSettings() {
            return new XmlWriterSettings
                       {
                           OmitXmlDeclaration = true,
                           ConformanceLevel = ConformanceLevel.Auto,
                           Indent = false,
                           NewLineHandling = NewLineHandling.Entitize,                            
                       };
    
        }

        public XmlSerializerNamespaces GetXmlSerializerNamespaces()
        {
            var ns = new XmlSerializerNamespaces();
            // Mapping the empty prefix to the empty namespace keeps XmlSerializer from adding its
            // default xsi and xsd declarations.
            ns.Add("", "");
            return ns;
        }

    }
}
