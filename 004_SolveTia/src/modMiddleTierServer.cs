/*
 * Builds the text of middle-tier request messages and the envelope that carries them. Each public
 * …Request method hands name/value pairs to Request, which builds the element with LINQ to XML, so
 * element values are escaped by that library. StandardMessageWrap then joins the envelope
 * attributes, the message (raw or compressed), and any extra markup by string concatenation.
 */
using System;
using System.Text;
using System.Xml.Linq;

namespace SolveTia
{
    /// <summary>
    /// The middle-tier messages: each request is one &lt;escmsg action="…Request"&gt; element whose
    /// children carry the arguments; the server answers with the matching "…Response". A
    /// bCompressResponse of true asks the server to send its answer compressed (see
    /// modZip.DecompressXML). StandardMessageWrap puts a message into the &lt;envelope&gt; the
    /// connection server routes by.
    /// </summary>
    public static class modMiddleTierServer
    {
        /// <summary>
        /// Written into the envelope's ClientType attribute as its integer, e.g. 100.
        /// </summary>
        public enum MiddleTierClientType
        {
            ESCFrontOfficeAccountManager = 100
        }

        /// <summary>
        /// A new random GUID each call, in its 36-character hyphenated form.
        /// </summary>
        public static string GenerateMessageTicket()
        {
            return Guid.NewGuid().ToString();
        }

        /// <summary>
        /// Attributes are always written in the same order, and a null one becomes an empty value.
        /// The xml and other arguments are inserted as markup without escaping, so each must be
        /// well-formed XML or empty.
        /// </summary>
        public static string StandardMessageWrap(string xml, string credential, string toServerID, string toClientID,
            string fromClientID, string connectionContext, MiddleTierClientType clientType, bool compress,
            string ticket, bool autoConnect, string other)
        {
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?>");
            sb.Append("<envelope");
            sb.Append(Attr("Credential", credential)).Append(Attr("ToServerID", toServerID));
            sb.Append(Attr("ToClientID", toClientID)).Append(Attr("FromClientID", fromClientID));
            sb.Append(Attr("ClientType", ((int)clientType).ToString())).Append(Attr("Ticket", ticket));
            sb.Append(Attr("AutoConnect", autoConnect ? "true" : "false")).Append(Attr("ConnectionContext", connectionContext));
            sb.Append(">");
            // When compressing, the message is compressed by modZip.CompressString and sent as
            // Base64 text inside <compressed>.
            if (compress)
                sb.Append("<compressed>").Append(Convert.ToBase64String(modZip.CompressString(xml))).Append("</compressed>");
            else
                sb.Append(xml);
            // The other argument follows the message inside the envelope. A null other appends
            // nothing.
            sb.Append(other).Append("</envelope>");
            return sb.ToString();
        }

        private static string Attr(string name, string value)
        {
            // Escaping turns &, <, >, quotes and apostrophes into entities, so a value such as a"b
            // cannot close the quoted attribute early.
            return " " + name + "=\"" + System.Security.SecurityElement.Escape(value ?? "") + "\"";
        }

        /// <summary>
        /// The nameValues argument holds alternating names (cast to string) and values. An odd
        /// count makes nameValues[i + 1] throw IndexOutOfRangeException.
        /// </summary>
        private static string Request(string action, bool bCompressResponse, params object[] nameValues)
        {
            var msg = new XElement("escmsg", new XAttribute("action", action));
            // With no compression the attribute is left out, not written as false.
            if (bCompressResponse) msg.Add(new XAttribute("compress", "true"));
            for (int i = 0; i < nameValues.Length; i += 2)
            {
                object v = nameValues[i + 1];
                // Dates use the sortable "s" pattern (yyyy-MM-ddTHH:mm:ss) with no time zone.
                // Other values go through Convert.ToString in the current culture, so a bool
                // becomes "True" or "False" and null becomes an empty element.
                if (v is DateTime) v = ((DateTime)v).ToString("s");
                // An XElement value is nested as a child element instead of being escaped as text,
                // which keeps a quote's structure.
                msg.Add(v is XElement ? new XElement((string)nameValues[i], v) : new XElement((string)nameValues[i], Convert.ToString(v)));
            }
            // Gives one unindented line with no XML declaration; the declaration is added only by
            // StandardMessageWrap.
            return msg.ToString(SaveOptions.DisableFormatting);
        }

        public static string MobileLoginRequest(object user, object password, bool bCompressResponse)
        {
            return Request("MobileLoginRequest", bCompressResponse, "User", user, "Password", password);
        }

        public static string CustomerSearchReq(object firstName, object lastName, object locName, object locAddress,
            object phone, int maxResults, bool bCompressResponse)
        {
            return Request("CustomerSearchRequest", bCompressResponse, "FirstName", firstName, "LastName", lastName,
                "LocName", locName, "LocAddress", locAddress, "Phone", phone, "MaxResults", maxResults);
        }

        public static string CreateDispatchReqMessage(object custNo, object locNo, string dispType, string body,
            DateTime promised, bool allDay, string techNo, string priority, string po)
        {
            // Never asks for a compressed response. AllDay is written as "True" or "False".
            return Request("CreateDispatchRequest", false, "CustNo", custNo, "LocNo", locNo, "Type", dispType,
                "Body", body, "PromisedDate", promised, "AllDay", allDay, "Tech", techNo, "Priority", priority, "PO", po);
        }

        /// <summary>A dispatch for a caller who is not yet a customer: name, address and phone go along.</summary>
        public static string CreateDispatchReqMessage2(string custNo, string locNo, string dispType, string body,
            DateTime promised, string techNo, string priority, string firstName, string lastName, string add1,
            string add2, string city, string state, string zip, string phone, bool allDay, string po)
        {
            // Uses the same action as CreateDispatchReqMessage but adds the contact fields, and
            // AllDay comes after Phone here.
            return Request("CreateDispatchRequest", false, "CustNo", custNo, "LocNo", locNo, "Type", dispType,
                "Body", body, "PromisedDate", promised, "Tech", techNo, "Priority", priority, "FirstName", firstName,
                "LastName", lastName, "Add1", add1, "Add2", add2, "City", city, "State", state, "Zip", zip,
                "Phone", phone, "AllDay", allDay, "PO", po);
        }

        public static string MobileDispatchCountByTechDateRequest(string date, bool bCompressResponse)
        {
            // The date is sent exactly as the caller formats it, unlike the DateTime arguments
            // elsewhere.
            return Request("MobileDispatchCountByTechDateRequest", bCompressResponse, "Date", date);
        }

        public static string MobileDispatchListByTechRequest(string techNo, string date, bool bCompressResponse)
        {
            return Request("MobileDispatchListByTechRequest", bCompressResponse, "Tech", techNo, "Date", date);
        }

        public static string DispatchUpdateReq(string dispatch, string counter, string techNo, string mgmtTech,
            object oldStatus, object status, object techTime, string notes, object user, object invoice,
            string promDate, string promTime, bool bCompressResponse)
        {
            return Request("DispatchUpdateRequest", bCompressResponse, "Dispatch", dispatch, "Counter", counter,
                "Tech", techNo, "MgmtTech", mgmtTech, "OldStatus", oldStatus, "Status", status, "TechTime", techTime,
                "Notes", notes, "User", user, "Invoice", invoice, "PromDate", promDate, "PromTime", promTime);
        }

        public static string AddEquipmentInfoRequest(bool bCompressResponse)
        {
            // Sends no arguments: the escmsg element carries only its action and, when asked, its
            // compress attribute.
            return Request("AddEquipmentInfoRequest", bCompressResponse);
        }

        public static string AttachImageReq(object user, object dispatch, object name, string base64, bool bCompressResponse)
        {
            // The Base64 image text travels as the plain text of the Image element.
            return Request("AttachImageRequest", bCompressResponse, "User", user, "Dispatch", dispatch, "Name", name,
                "Image", base64);
        }

        public static string AttachedDocumentsListRequest(string custNo, string locNo, object dispatch, bool bCompressResponse)
        {
            return Request("AttachedDocumentsListRequest", bCompressResponse, "CustNo", custNo, "LocNo", locNo,
                "Dispatch", dispatch);
        }

        public static string MobileAddQuoteRequest(object techID, XElement quote, bool bCompressResponse)
        {
            // The quote element is nested whole under Quote.
            return Request("MobileAddQuoteRequest", bCompressResponse, "Tech", techID, "Quote", quote);
        }

        public static string MobileUpdateQuoteRequest(object techID, XElement quote, bool bCompressResponse)
        {
            return Request("MobileUpdateQuoteRequest", bCompressResponse, "Tech", techID, "Quote", quote);
        }

        public static string MobileInvoiceInfoRequest(object dispatch, DateTime completed, bool bInvoiceOnly, bool bCompressResponse)
        {
            // Completed is a DateTime, so it is sent in the "s" pattern.
            return Request("MobileInvoiceInfoRequest", bCompressResponse, "Dispatch", dispatch, "Completed", completed,
                "InvoiceOnly", bInvoiceOnly);
        }

        public static string SendTextMessageReq(string kind, string subject, object body, string from, object techID,
            bool bCompressResponse)
        {
            // The kind argument is sent in an element named Type.
            return Request("SendTextMessageRequest", bCompressResponse, "Type", kind, "Subject", subject, "Body", body,
                "From", from, "Tech", techID);
        }
    }
}
