// Stand-in for the PowerTCP Mail component (Dart.PowerTCP.Mail) as 003_ObnoFen calls it: messages
// are built and read as MIME with MimeKit, sent by SMTP and fetched by POP3 with MailKit, to and
// from the server named.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using MailKit;
using MailKit.Net.Pop3;
using MailKit.Net.Smtp;
using MailKit.Security;
using MimeKit;

namespace Dart.PowerTCP.Mail
{
    /// <summary>None: plain; ImplicitTLS: TLS from the first byte; ExplicitTLS: STARTTLS/STLS after a plain connect.</summary>
    public enum Security { None = 0, ImplicitTLS = 1, ExplicitTLS = 2 }

    /// <summary>What a delivery status notification returns of the message: nothing asked, all of it, or its headers.</summary>
    public enum DSNType { None = 0, Full = 1, Headers = 2 }

    /// <summary>How the POP3 password is sent: USER/PASS, or APOP's digest.</summary>
    public enum PopLoginMethod { Clear = 0, Apop = 1 }

    /// <summary>Extra login step through a proxy; None logs straight in.</summary>
    public enum LoginType { None = 0 }

    public class DSN
    {
        public DSNType Type { get; set; }
    }

    public class MailAddress
    {
        private readonly MailboxAddress _box;

        /// <summary>"addr@host" or "Name &lt;addr@host&gt;".</summary>
        public MailAddress(string address) { _box = MailboxAddress.Parse(address); }
        internal MailAddress(MailboxAddress box) { _box = box; }

        public string Address { get { return _box.Address; } }
        internal MailboxAddress Box { get { return _box; } }
        public override string ToString() { return _box.ToString(); }
    }

    public class MailAddressList : IEnumerable
    {
        private readonly InternetAddressList _list;
        internal MailAddressList(InternetAddressList list) { _list = list; }
        public void Add(MailAddress address) { _list.Add(address.Box); }
        public int Count { get { return _list.Count; } }
        public IEnumerator GetEnumerator()
        {
            foreach (MailboxAddress b in _list.Mailboxes) yield return new MailAddress(b);
        }
    }

    public class HeaderCollection
    {
        private readonly HeaderList _headers;
        internal HeaderCollection(HeaderList headers) { _headers = headers; }

        /// <summary>Adds a header written as "Name: value".</summary>
        public void Add(string header)
        {
            int colon = header.IndexOf(':');
            if (colon <= 0) throw new ArgumentException("A header is written as Name: value.", "header");
            _headers.Add(header.Substring(0, colon).Trim(), header.Substring(colon + 1).Trim());
        }
    }

    /// <summary>An attachment of a message: its file name and content.</summary>
    public class AttachmentStream : MemoryStream
    {
        public AttachmentStream() { }

        internal AttachmentStream(MimePart part)
        {
            FileName = part.FileName;
            part.Content.DecodeTo(this);
            Position = 0;
        }

        public string FileName { get; protected set; }

        /// <summary>Writes the content to a file; an existing file is replaced only when overwrite is true.</summary>
        public void Save(string path, bool overwrite)
        {
            using (FileStream f = new FileStream(path, overwrite ? FileMode.Create : FileMode.CreateNew))
                WriteTo(f);
        }
    }

    /// <summary>An attachment made from a file to send.</summary>
    public class MimeAttachmentStream : AttachmentStream
    {
        public MimeAttachmentStream(FileStream file)
        {
            FileName = Path.GetFileName(file.Name);
            file.CopyTo(this);
            file.Dispose();
            Position = 0;
        }
    }

    public class AttachmentStreamCollection : IEnumerable
    {
        private readonly List<AttachmentStream> _items = new List<AttachmentStream>();
        public int Count { get { return _items.Count; } }
        public AttachmentStream this[int index] { get { return _items[index]; } }
        public void Add(AttachmentStream attachment) { _items.Add(attachment); }
        public void Clear() { _items.Clear(); }
        public IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
    }

    /// <summary>A mail message: headers, a plain text and/or HTML body and attachments, written and read as MIME.</summary>
    public class MessageStream : MemoryStream
    {
        private readonly MimeMessage _msg;
        private readonly string _html;
        private readonly AttachmentStreamCollection _attachments = new AttachmentStreamCollection();

        public MessageStream() { _msg = new MimeMessage(); }

        /// <summary>A message whose HTML body is read from the stream (uriLookup: where its relative links point).</summary>
        public MessageStream(Stream html, string uriLookup) : this()
        {
            using (StreamReader r = new StreamReader(html, System.Text.Encoding.Default)) _html = r.ReadToEnd();
        }

        /// <summary>A message whose HTML body is the file at the path.</summary>
        public MessageStream(string htmlFile) : this() { _html = File.ReadAllText(htmlFile, System.Text.Encoding.Default); }

        internal MessageStream(MimeMessage received)
        {
            _msg = received;
            Text = received.TextBody;
            _html = received.HtmlBody;
            foreach (MimeEntity e in received.Attachments)
                if (e is MimePart) _attachments.Add(new AttachmentStream((MimePart)e));
        }

        public string Subject { get { return _msg.Subject; } set { _msg.Subject = value; } }
        public string Text { get; set; }
        public MailAddress From
        {
            get { foreach (MailboxAddress b in _msg.From.Mailboxes) return new MailAddress(b); return null; }
            set { _msg.From.Clear(); if (value != null) _msg.From.Add(value.Box); }
        }
        public MailAddressList To { get { return new MailAddressList(_msg.To); } }
        public MailAddressList CC { get { return new MailAddressList(_msg.Cc); } }
        public MailAddressList BCC { get { return new MailAddressList(_msg.Bcc); } }
        public HeaderCollection Header { get { return new HeaderCollection(_msg.Headers); } }
        public AttachmentStreamCollection Attachments { get { return _attachments; } }

        /// <summary>The Date header as written in a message ("ddd, dd MMM yyyy HH:mm:ss +hhmm").</summary>
        public string Date
        {
            get { return _msg.Headers[HeaderId.Date]; }
            set { _msg.Headers[HeaderId.Date] = value; }
        }

        /// <summary>The message as MIME, ready to send.</summary>
        internal MimeMessage ToMime()
        {
            BodyBuilder b = new BodyBuilder { TextBody = Text, HtmlBody = _html };
            foreach (AttachmentStream a in _attachments)
                b.Attachments.Add(a.FileName, a.ToArray());
            _msg.Body = b.ToMessageBody();
            return _msg;
        }

        /// <summary>Writes the whole message (MIME) to a file.</summary>
        public void Store(string path)
        {
            ToMime().WriteTo(path);
        }
    }

    public class PopMessage
    {
        internal PopMessage(MessageStream message) { Message = message; }
        public MessageStream Message { get; private set; }
    }

    public class CertificateReceivedEventArgs : EventArgs
    {
        public CertificateReceivedEventArgs(X509Certificate certificate, SslPolicyErrors errors)
        {
            Certificate = certificate;
            TrustedRoot = (errors & SslPolicyErrors.RemoteCertificateChainErrors) == 0;
            X509Certificate2 c = certificate as X509Certificate2 ?? (certificate != null ? new X509Certificate2(certificate) : null);
            ValidDate = c != null && DateTime.Now >= c.NotBefore && DateTime.Now <= c.NotAfter;
            Accept = errors == SslPolicyErrors.None;
        }
        public X509Certificate Certificate { get; private set; }
        public bool TrustedRoot { get; private set; }
        public bool ValidDate { get; private set; }
        public bool Accept { get; set; }
    }

    /// <summary>The current user's personal certificates (client certificates to offer).</summary>
    public class CertificateStore
    {
        private readonly List<X509Certificate2> _certs = new List<X509Certificate2>();

        public CertificateStore()
        {
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            try
            {
                store.Open(OpenFlags.ReadOnly);
                foreach (X509Certificate2 c in store.Certificates) _certs.Add(c);
            }
            catch (Exception) { }
            finally { store.Close(); }
        }

        public int Count { get { return _certs.Count; } }
        public X509Certificate2 this[int index] { get { return _certs[index]; } }
    }

    /// <summary>Shared by Smtp and Pop: the TLS choice and the certificate check handed to the owner's event.</summary>
    internal static class Tls
    {
        public static SecureSocketOptions Options(Security s)
        {
            return s == Security.ImplicitTLS ? SecureSocketOptions.SslOnConnect : s == Security.ExplicitTLS ? SecureSocketOptions.StartTls : SecureSocketOptions.None;
        }

        public static void Hook(MailService client, object sender, Func<EventHandler<CertificateReceivedEventArgs>> handler)
        {
            client.ServerCertificateValidationCallback = (o, cert, chain, errors) =>
            {
                CertificateReceivedEventArgs e = new CertificateReceivedEventArgs(cert, errors);
                EventHandler<CertificateReceivedEventArgs> h = handler();
                if (h != null) h(sender, e);
                return e.Accept;
            };
        }
    }

    /// <summary>Sends messages to an SMTP server, logging in when a user name is set.</summary>
    public class Smtp : Component
    {
        private SmtpClient _client;
        private readonly DSN _dsn = new DSN();

        public string Server { get; set; }
        /// <summary>0 takes the default port of the security chosen (25, or 465 for implicit TLS).</summary>
        public int ServerPort { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        /// <summary>0: the best mechanism the server offers; 1: AUTH PLAIN; 2: AUTH LOGIN (base64 user and password).</summary>
        public int LoginMethod { get; set; }
        public MailAddress MailFrom { get; set; }
        public Security Security { get; set; }
        public DSN DSN { get { return _dsn; } }

        public event EventHandler<CertificateReceivedEventArgs> CertificateReceived;

        private sealed class DsnClient : SmtpClient
        {
            public DSNType Type;
            protected override string GetEnvelopeId(MimeMessage message) { return Type == DSNType.None ? null : message.MessageId; }
            protected override DeliveryStatusNotification? GetDeliveryStatusNotifications(MimeMessage message, MailboxAddress mailbox)
            {
                return Type == DSNType.None ? (DeliveryStatusNotification?)null : DeliveryStatusNotification.Failure | DeliveryStatusNotification.Delay;
            }
        }

        /// <summary>Connects (if not yet connected), logs in, and sends the message to its To, CC and BCC recipients.</summary>
        public void Send(MessageStream message)
        {
            MimeMessage mime = message.ToMime();
            if (mime.From.Count == 0 && MailFrom != null) mime.From.Add(MailFrom.Box);
            if (string.IsNullOrEmpty(mime.MessageId)) mime.MessageId = MimeKit.Utils.MimeUtils.GenerateMessageId();
            if (_client == null || !_client.IsConnected)
            {
                DsnClient c = new DsnClient();
                _client = c;
                Tls.Hook(_client, this, () => CertificateReceived);
                _client.Connect(Server, ServerPort, Tls.Options(Security));
                if (!string.IsNullOrEmpty(Username))
                {
                    System.Net.NetworkCredential cred = new System.Net.NetworkCredential(Username, Password);
                    if (LoginMethod == 1) _client.Authenticate(new SaslMechanismPlain(cred));
                    else if (LoginMethod == 2) _client.Authenticate(new SaslMechanismLogin(cred));
                    else _client.Authenticate(cred);
                }
            }
            // DSN parameters only go to a server that offers them.
            DSNType dsn = (_client.Capabilities & SmtpCapabilities.Dsn) == 0 ? DSNType.None : DSN.Type;
            ((DsnClient)_client).Type = dsn;
            _client.DeliveryStatusNotificationType = dsn == DSNType.Full ? DeliveryStatusNotificationType.Full
                : dsn == DSNType.Headers ? DeliveryStatusNotificationType.HeadersOnly : DeliveryStatusNotificationType.Unspecified;
            _client.Send(mime);
        }

        /// <summary>Ends the session (QUIT) and closes the connection.</summary>
        public void Close()
        {
            if (_client == null) return;
            if (_client.IsConnected) _client.Disconnect(true);
            _client.Dispose();
            _client = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }
    }

    /// <summary>Logs in to a POP3 server and fetches every waiting message.</summary>
    public class Pop : Component
    {
        private Pop3Client _client;
        private PopMessage[] _messages = new PopMessage[0];

        /// <summary>Delete the fetched messages on the server (at logout).</summary>
        public bool AutoDelete { get; set; }
        /// <summary>Log out as soon as the messages are fetched.</summary>
        public bool AutoLogout { get; set; }
        public X509Certificate2 Certificate { get; set; }
        public Security Security { get; set; }
        /// <summary>Milliseconds.</summary>
        public int Timeout { get; set; }
        public bool Connected { get { return _client != null && _client.IsConnected; } }
        public PopMessage[] Messages { get { return _messages; } }

        public event EventHandler<CertificateReceivedEventArgs> CertificateReceived;
        public event EventHandler CertificateRequested;

        public void Login(string server, string username, string password)
        {
            Login(server, 0, "", LoginType.None, username, password, PopLoginMethod.Clear);
        }

        /// <summary>Connects (port 0: 110, or 995 for implicit TLS), logs in and fetches the messages.</summary>
        public void Login(string server, int serverPort, string clientHost, LoginType loginType, string username, string password, PopLoginMethod method)
        {
            Logout();
            _client = new Pop3Client();
            if (Timeout > 0) _client.Timeout = Timeout;
            Tls.Hook(_client, this, () => CertificateReceived);
            if (Certificate != null)
            {
                if (CertificateRequested != null) CertificateRequested(this, EventArgs.Empty);
                _client.ClientCertificates = new X509CertificateCollection { Certificate };
            }
            _client.Connect(server, serverPort, Tls.Options(Security));
            if (method == PopLoginMethod.Clear) _client.AuthenticationMechanisms.Remove("APOP");
            _client.Authenticate(new System.Net.NetworkCredential(username, password));
            List<PopMessage> list = new List<PopMessage>();
            for (int i = 0; i < _client.Count; i++)
                list.Add(new PopMessage(new MessageStream(_client.GetMessage(i))));
            _messages = list.ToArray();
            if (AutoDelete && _client.Count > 0) _client.DeleteMessages(0, _client.Count);
            if (AutoLogout) Logout();
        }

        /// <summary>Ends the session (QUIT, which carries out deletions) and closes the connection.</summary>
        public void Logout()
        {
            if (_client == null) return;
            if (_client.IsConnected) _client.Disconnect(true);
            _client.Dispose();
            _client = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Logout();
            base.Dispose(disposing);
        }
    }
}
