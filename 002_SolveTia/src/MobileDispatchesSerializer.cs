using System.Text;
using System.Xml;
using System.Xml.Serialization;
using System.IO;
using System.Data.Common;


namespace SolveTia
{
    /// <summary>
    /// This class provides the ability to serialize an XML string into a
    /// MobileDispatches object, and also serialize the MobileDispatches object back out
    /// into an XML string.
    /// </summary>
    public class MobileDispatchesSerializer
    {
        /// <summary>
        /// This serializes a MobileDispatches object back out into XML format.
        /// </summary>
        /// <param name="obj">The object to serialize.</param>
        /// <returns>A string containing the serialized XML.</returns>
        public string SaveToXML(MobileDispatches obj)
        {
            // Now serialize into XML
            StringBuilder sb = new StringBuilder();
            // The writer and serializer namespace settings come from clsSerializer, so output
            // formatting matches what Load expects to read back.
            using (XmlWriter writer = XmlWriter.Create(sb, clsSerializer.GetXmlWriterSettings()))
            {
                XmlSerializer Serializer = new XmlSerializer(typeof(MobileDispatches));
                // Passing the shared namespaces here controls which xmlns declarations appear on
                // the root element.
                Serializer.Serialize(writer, obj, clsSerializer.GetXmlSerializerNamespaces());
            }
            // The builder is read only after the using block ends, because disposing the writer
            // flushes any buffered output into it.
            return sb.ToString();
        }


        /// <summary>
        /// This serializes the XML string into a MobileDispatches object.
        /// </summary>
        /// <param name="szXML">The XML to read.</param>
        /// <returns>The MobileDispatches object read from the XML.</returns>
        public MobileDispatches Load(string szXML)
        {
            // Serialize into an object, in this case a MobileDispatches object.
            using (StringReader stream = new StringReader(szXML))
            using (XmlReader reader = XmlReader.Create(stream, clsSerializer.GetXmlReaderSettings()))
            {
                // Deserialize throws InvalidOperationException when the XML does not match the
                // MobileDispatches shape; that exception is not caught here.
                XmlSerializer Serializer = new XmlSerializer(typeof(MobileDispatches));
                return (MobileDispatches)Serializer.Deserialize(reader);
            }
        }
    }
}
