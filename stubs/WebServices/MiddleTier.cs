// Stand-in for the mobile middle tier (MiddleTierWebService120100, http://escwebservices.ixvolor.com/)
// that the mobile client (001) sends its requests through to the company's server. The project has
// no server-side handling of the mobile requests, so nothing is relayed: each Transaction is
// answered as the contract says (a TransactionResp120000), carrying only what was posted: the
// request's envelope and an empty element named after the first response it waits for.
// The one exception is the sign-in (MobileLoginRequest), a plain stand-in for the office's sign-in
// of a technician: it looks the posted server ID and user up in the table it is given (tab-separated,
// a first line naming the columns: ServerID, User, then the login response's elements, e.g. TechID,
// CompanyName, CompAddr1 …) and answers Success with that row's other columns, or InvalidUser. The
// password is not checked (the table holds none); the card-processing and merchant settings of the
// response are left out (no card service).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace WebServices
{
    public class MiddleTier
    {
        readonly List<string[]> logins = new List<string[]>();

        public MiddleTier(string loginTablePath)
        {
            if (File.Exists(loginTablePath))
                logins.AddRange(File.ReadAllLines(loginTablePath).Where(x => x.Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t')));
        }

        public XElement Answer(string operation, XElement request)
        {
            if (operation != "Transaction")
                throw new SoapFault("Unknown operation " + operation);
            XNamespace ns = request.Name.Namespace;
            XElement req = request.Elements().First();
            string waitFor = SoapServer.Param(req, "WaitFor").Split('|')[0].Trim();
            XElement envelope = req.Elements().FirstOrDefault(x => x.Name.LocalName == "Envelope");
            XElement posted = new XElement("envelope", envelope == null ? null : envelope.Attributes());
            XElement msg = envelope == null || SoapServer.Param(envelope, "escmsg") == "" ? null : XElement.Parse(SoapServer.Param(envelope, "escmsg"));
            XElement response = new XElement(waitFor.Length > 0 ? waitFor : "Response");
            if (msg != null && (string)msg.Attribute("action") == "MobileLoginRequest")
                response = Login((string)posted.Attribute("ToServerID"), (string)msg.Element("User"));
            return new XElement(ns + "TransactionResponse",
                new XElement(ns + "TransactionResult",
                    new XElement(ns + "Xml", response.ToString()),
                    new XElement(ns + "Envelope", posted.ToString())));
        }

        XElement Login(string serverID, string user)
        {
            string[] row = logins.Skip(1).FirstOrDefault(x => x.Length > 1 && x[0] == serverID && string.Equals(x[1], user, StringComparison.OrdinalIgnoreCase));
            XElement response = new XElement("MobileLoginResponse", new XElement("Result", row == null ? "InvalidUser" : "Success"));
            if (row != null)
                for (int i = 2; i < logins[0].Length && i < row.Length; i++)
                    response.Add(new XElement(logins[0][i], row[i]));
            return response;
        }
    }
}
