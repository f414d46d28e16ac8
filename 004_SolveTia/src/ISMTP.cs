using System;
using System.Collections.Generic;
using System.Net.Mail;
using System.IO;
using System.Net.Mime;
using System.Windows.Forms;


namespace SolveTia
{
    /// <summary>
    /// Expected order of use: call Logon first, then add at least one recipient with AddRecipient,
    /// set Subject and either Message or HTMLText/HTMLPath, and optionally add CC, BCC and
    /// Attachments. Call Send, and when it returns false read ErrorDescription for the reason;
    /// Logon reports failure the same way. Call Logoff when finished. Port defaults to 0 when it is
    /// not given. LoginMethod takes 0, 1 or 2 as listed on the property. When both HTMLPath and
    /// HTMLText are set, the file is appended to the text. UseStartTLS is preferred over UseSSL.
    /// ReadReceiptAddress takes a single address, while recipients are added one call at a time.
    /// </summary>
    public interface ISMTP
    {
        /// <summary>
        /// Logon to a SMTP Server - must be called first!
        /// </summary>
        /// <param name="Server">Name of SMTP Server</param>
        /// <param name="FromName">Senders Display Name</param>
        /// <param name="FromAddress">Senders EMail Address</param>
        /// <param name="UserID">User ID on SMTP Server</param>
        /// <param name="UserPassword">User Password on SMTP Server</param>
        /// <param name="Port">Port on SMTP Server</param>
        /// <returns>true on success false on failure</returns>
        bool Logon(string Server, string FromName, string FromAddress,
                    string UserID, string UserPassword, int Port = 0);
        /// <summary>
        /// Populate with Path to HTML file to sent as email body.
        /// Must validate HTML file fist using VerifyHTMLFile property
        /// </summary>
        string HTMLPath { get; set; }
        /// <summary>
        /// Populate with HTML Text to sent as email body.
        /// Must validate HTML Text fist using VerifyHTML property.
        /// Optionally you can set HTMLPath and/or HTMLText.  If both
        /// are set the HTMLPath will be
        /// read and the HTML File will be Appended to HTMLText to
        /// make a new HTMLText
        /// </summary>
        string HTMLText { get; set; }
        /// <summary>
        /// Select Login Method 0=Normal,1=Login Plain,2=Login with Bse64 Encoded Password
        /// </summary>
        int LoginMethod { get; set; }
        /// <summary>
        /// Use STARTTLS on connection to SMTP Server
        /// </summary>
        bool UseStartTLS { get; set; }
        /// <summary>
        /// Logoff of SMTP Server
        /// </summary>
        void Logoff();
        /// <summary>
        /// Description of Error if Send or Logon Method Fails
        /// </summary>
        string ErrorDescription { get; }
        /// <summary>
        /// Send EMail
        /// </summary>
        /// <returns>True on success False on Failure</returns>
        bool Send();
        /// <summary>
        /// Add Recipient to EMail.  You must add at least 1 recipient
        /// </summary>
        /// <param name="EmailAddress">Email Address to add</param>
        void AddRecipient(string EmailAddress);
        /// <summary>
        /// Add CC to EMail. Optional
        /// </summary>
        /// <param name="EmailAddress">Email Address to add</param>
        void AddCC(string EmailAddress);
        /// <summary>
        /// Add BCC to EMail. Optional
        /// </summary>
        /// <param name="EmailAddress">Email Address to add</param>
        void AddBCC(string EmailAddress);
        /// <summary>
        /// Additional Files to Attach to outgoing eMail
        /// </summary>
        List<string> Attachments { get; set; }
        /// <summary>
        /// Use SSL.  DEBUG USE ONLY
        /// Use STARTTLS property on SMTP Object is preferred
        /// </summary>
        bool UseSSL { get; set; }
        /// <summary>
        /// Text Message in base64Encode if HTMLBody set it is
        /// automatically base64Encoded
        /// </summary>
        string Message { get; set; }
        /// <summary>
        /// Subject
        /// </summary>
        string Subject { get; set; }
        /// <summary>
        /// Send Read Receipt to Email Address specified
        /// </summary>
        string ReadReceiptAddress { get; set; }

        /// <summary>Logs off and frees the mail session.</summary>
        void Dispose();
    }
}
