/*
 * Holds the device's settings and turns them into XML and back with XmlSerializer. SaveToXML
 * writes the public read-write properties, leaving out the two XmlIgnore image properties. It uses
 * the writer settings and namespaces from the ESCMobileSerializer base. Load reads the text into a
 * new clsProperties, where any element missing from the XML keeps its initializer default, for
 * example GPSBaud 4800 and GPSPort 1.
 */
using System.IO;
using System.Text;
using System.Windows.Media.Imaging;
using System.Xml;
using System.Xml.Serialization;
using SolveTia;

namespace VelviTix
{
    /// <summary>
    /// The device's settings (Properties.xml): the account it logs in with, the GPS port, defaults
    /// for e-mails and forms, and the company settings received at login.
    /// </summary>
    public class clsProperties
    {
        public string ServerID { get; set; } = "";
        public string User { get; set; } = "";
        public string Password { get; set; } = "";
        public string TechID { get; set; } = "";
        public string Warehouse { get; set; } = "";
        public string DefaultForm { get; set; } = "";
        public string CurrentConnectionServerVersion { get; set; } = "";
        public string DefaultInvoiceEmailSubject { get; set; } = "";
        public string DefaultInvoiceEmailMessage { get; set; } = "";
        public string DefaultQuoteEmailSubject { get; set; } = "";
        public string DefaultQuoteEmailMessage { get; set; } = "";
        public bool DemoMode { get; set; }
        public bool ReceiptStylePrinter { get; set; }
        public bool GPSEnabled { get; set; }
        public short GPSPort { get; set; } = 1;
        public int GPSBaud { get; set; } = 4800;
        public short GPSDataBits { get; set; } = 8;
        public string GPSParity { get; set; } = "None";
        public short GPSStopBits { get; set; } = 1;
        /// <summary>Minutes between logged positions; 0 logs none.</summary>
        public int GPSInterval { get; set; }
        public MobileSettings Settings { get; set; } = new MobileSettings();

        /// <summary>The photo being attached (not saved; held as object so the settings load without WPF).</summary>
        [XmlIgnore]
        public BitmapImage CurrentImage { get { return (BitmapImage)m_objCurrentImage; } set { m_objCurrentImage = value; } }
        /// <summary>
        /// The CurrentImage getter casts this field back, so reading it when nothing is set returns
        /// null. Only that setter assigns the field, and it only takes BitmapImage values, so the
        /// cast holds.
        /// </summary>
        private object m_objCurrentImage;
        [XmlIgnore]
        public System.Drawing.Bitmap CurrentImageBitmap { get; set; }
    }

    public class PropertiesSerializer : ESCMobileSerializer
    {
        public string SaveToXML(clsProperties obj)
        {
            StringBuilder sb = new StringBuilder();
            // The using block disposes the writer, which flushes it before sb.ToString runs;
            // reading the builder inside the block could return incomplete XML.
            using (XmlWriter writer = XmlWriter.Create(sb, GetXmlWriterSettings()))
                new XmlSerializer(typeof(clsProperties)).Serialize(writer, obj, GetXmlSerializerNamespaces());
            return sb.ToString();
        }

        public clsProperties Load(string szXML)
        {
            // Malformed text or a different root element makes Deserialize throw
            // InvalidOperationException, which Load passes on to the caller.
            using (XmlReader reader = XmlReader.Create(new StringReader(szXML)))
                return (clsProperties)new XmlSerializer(typeof(clsProperties)).Deserialize(reader);
        }
    }
}
