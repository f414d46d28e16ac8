// Stand-in for the QuickBooks Merchant Services payment gateway as 003_ObnoFen reaches it
// (QBMerchantServices.vb through its QBMSRequestor): the application type and the request sender
// that carries a QBMSXML request to the gateway and returns the gateway's reply. No gateway is
// reached: every request is answered as the gateway answers a declined card, with the reply
// element that belongs to the request (CustomerCreditCardAuthRq -> CustomerCreditCardAuthRs ...).
using System;
using System.Xml;

namespace QBMS
{
    public enum QBMSAppType { Desktop = 0, Hosted = 1 }

    public class QBMSSimpleRequestSender
    {
        public const int DeclinedStatusCode = 10301;
        public const string DeclinedMessage = "This credit card has been declined.";

        // The company connection the caller hands over; the stand-in keeps it but sends nothing.
        public QBMSSimpleRequestSender(object connection) { Connection = connection; }

        public object Connection { get; }

        // Sends a QBMSXML request and returns the reply document's text.
        public string Send(string requestXml)
        {
            var request = new XmlDocument();
            request.LoadXml(requestXml);
            var reply = new XmlDocument();
            var root = reply.AppendChild(reply.CreateElement("QBMSXML"));
            var rs = root.AppendChild(reply.CreateElement("QBMSXMLMsgsRs"));
            foreach (XmlNode rq in request.GetElementsByTagName("QBMSXMLMsgsRq"))
                foreach (XmlNode n in rq.ChildNodes)
                {
                    if (!(n is XmlElement e) || !e.Name.EndsWith("Rq")) continue;
                    var answer = reply.CreateElement(e.Name.Substring(0, e.Name.Length - 2) + "Rs");
                    answer.SetAttribute("statusCode", DeclinedStatusCode.ToString());
                    answer.SetAttribute("statusSeverity", "ERROR");
                    answer.SetAttribute("statusMessage", DeclinedMessage);
                    rs.AppendChild(answer);
                }
            return reply.OuterXml;
        }
    }
}
