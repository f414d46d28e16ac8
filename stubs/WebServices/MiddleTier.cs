// Stand-in for the mobile middle tier (MiddleTierWebService120100, http://escwebservices.ixvolor.com/)
// that the mobile client (001) sends its requests through to the company's server. The project has
// no server-side handling of the mobile requests, so nothing is relayed: each Transaction is
// answered as the contract says (a TransactionResp120000), carrying only what was posted: the
// request's envelope and an empty element named after the first response it waits for.
using System.Linq;
using System.Xml.Linq;

namespace WebServices
{
    public static class MiddleTier
    {
        public static XElement Answer(string operation, XElement request)
        {
            if (operation != "Transaction")
                throw new SoapFault("Unknown operation " + operation);
            XNamespace ns = request.Name.Namespace;
            XElement req = request.Elements().First();
            string waitFor = SoapServer.Param(req, "WaitFor").Split('|')[0].Trim();
            XElement envelope = req.Elements().FirstOrDefault(x => x.Name.LocalName == "Envelope");
            XElement posted = new XElement("envelope", envelope == null ? null : envelope.Attributes());
            return new XElement(ns + "TransactionResponse",
                new XElement(ns + "TransactionResult",
                    new XElement(ns + "Xml", new XElement(waitFor.Length > 0 ? waitFor : "Response").ToString()),
                    new XElement(ns + "Envelope", posted.ToString())));
        }
    }
}
