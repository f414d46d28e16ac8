/*
 * Logon must run before Send. Without it, Send returns false and sets ErrorDescription instead of
 * throwing. Neither method lets an exception escape; each reports success as a bool and the reason
 * in ErrorDescription. Addresses added through AddRecipient, AddCC and AddBCC collect in lists
 * that neither Send nor Logoff empties, so later sends on the same object include them too. Logoff
 * disposes the client, and Dispose simply calls Logoff.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Mail;

namespace SolveTia
{
    /// <summary>
    /// ISMTP over System.Net.Mail: the mailer the desktop program picks when the company's mail server
    /// wants STARTTLS (SSL or STARTTLS both turn on SmtpClient.EnableSsl). Logon only records the
    /// server and the sender; Send builds the message and delivers it.
    /// </summary>
    public class SMTP : ISMTP
    {
        private SmtpClient m_Client;
        private MailAddress m_From;
        private readonly List<string> m_To = new List<string>(), m_CC = new List<string>(), m_BCC = new List<string>();

        public string HTMLPath { get; set; } = "";
        public string HTMLText { get; set; } = "";
        /// <summary>0 sends no credentials; 1 and 2 log on with the user and password.</summary>
        public int LoginMethod { get; set; } = 1;
        public bool UseStartTLS { get; set; }
        public bool UseSSL { get; set; }
        public string ErrorDescription { get; private set; } = "";
        public List<string> Attachments { get; set; } = new List<string>();
        public string Message { get; set; } = "";
        public string Subject { get; set; } = "";
        public string ReadReceiptAddress { get; set; } = "";

        public bool Logon(string Server, string FromName, string FromAddress, string UserID, string UserPassword, int Port = 0)
        {
            try
            {
                m_From = new MailAddress(FromAddress, FromName);
                // A Port of zero or less falls back to 25; for example, Port 587 is kept and Port
                // 0 becomes 25.
                m_Client = new SmtpClient(Server, Port > 0 ? Port : 25);
                // Credentials are set only when LoginMethod is nonzero and a UserID is given.
                // Otherwise the client's Credentials are left as SmtpClient creates them.
                if (LoginMethod != 0 && !string.IsNullOrEmpty(UserID)) m_Client.Credentials = new NetworkCredential(UserID, UserPassword);
                ErrorDescription = "";
                return true;
            }
            catch (Exception ex)
            {
                ErrorDescription = ex.Message;
                return false;
            }
        }

        public void AddRecipient(string EmailAddress) { m_To.Add(EmailAddress); }
        public void AddCC(string EmailAddress) { m_CC.Add(EmailAddress); }
        public void AddBCC(string EmailAddress) { m_BCC.Add(EmailAddress); }

        public bool Send()
        {
            if (m_Client == null) { ErrorDescription = "Logon has not been called."; return false; }
            try
            {
                using (MailMessage msg = new MailMessage())
                {
                    msg.From = m_From;
                    m_To.ForEach(a => msg.To.Add(a));
                    m_CC.ForEach(a => msg.CC.Add(a));
                    m_BCC.ForEach(a => msg.Bcc.Add(a));
                    msg.Subject = Subject ?? "";
                    // The HTML body is HTMLText followed by the file's text when HTMLPath names a
                    // file that exists. A path to a missing file adds nothing instead of failing.
                    string html = (HTMLText ?? "") + (!string.IsNullOrEmpty(HTMLPath) && File.Exists(HTMLPath) ? File.ReadAllText(HTMLPath) : "");
                    msg.IsBodyHtml = html.Length > 0;
                    // Any HTML text takes the place of Message. For example, with HTMLText empty
                    // and no file, the body is Message as plain text.
                    msg.Body = msg.IsBodyHtml ? html : Message ?? "";
                    if (!string.IsNullOrEmpty(ReadReceiptAddress)) msg.Headers.Add("Disposition-Notification-To", ReadReceiptAddress);
                    foreach (string file in Attachments ?? new List<string>()) msg.Attachments.Add(new Attachment(file));
                    // EnableSsl is set on every send, so changing UseSSL or UseStartTLS after
                    // Logon still counts.
                    m_Client.EnableSsl = UseStartTLS || UseSSL;
                    m_Client.Send(msg);
                }
                ErrorDescription = "";
                return true;
            }
            catch (Exception ex)
            {
                // The inner exception's message is added so the underlying cause appears alongside
                // the outer message.
                ErrorDescription = ex.InnerException != null ? ex.Message + " " + ex.InnerException.Message : ex.Message;
                return false;
            }
        }

        public void Logoff()
        {
            // After Logoff, Send fails its Logon check until Logon is called again.
            if (m_Client != null) m_Client.Dispose();
            m_Client = null;
        }

        public void Dispose() { Logoff(); }
    }
}
