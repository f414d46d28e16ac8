// Stand-in for the middle-tier relay ("connections") server that 007_ZalreVo's
// clsStatelessMiddleTierClient reaches over TCP. It listens on 127.0.0.1 only. Each
// <envelope> a client sends goes to the company server registered under its ToServerID; that
// server's answer goes back in an envelope with the request's Ticket, addressed to the sender.
// A server id nobody registered gets ConnectionNotFoundResponse, as when a company's server is
// not connected to the relay.
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;

namespace MiddleTierRelay
{
    public sealed class RelayServer : IDisposable
    {
        private readonly TcpListener _listener;
        private readonly ConcurrentDictionary<string, Func<string, string>> _servers =
            new ConcurrentDictionary<string, Func<string, string>>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Starts listening on 127.0.0.1 at the port (0: any free one; see Port).</summary>
        public RelayServer(int port)
        {
            _listener = new TcpListener(IPAddress.Loopback, port);
            _listener.Start();
            Task.Run(AcceptLoop);
        }

        public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        /// <summary>Connects a company server: it gets each request's message (the envelope's content) and returns its answer.</summary>
        public void Register(string serverID, Func<string, string> companyServer)
        {
            _servers[serverID] = companyServer;
        }

        public void Dispose()
        {
            _listener.Stop();
        }

        private async Task AcceptLoop()
        {
            while (true)
            {
                TcpClient client;
                try { client = await _listener.AcceptTcpClientAsync(); }
                catch (Exception) { return; }
                var _ = Task.Run(() => Serve(client));
            }
        }

        private void Serve(TcpClient client)
        {
            using (client)
            using (NetworkStream stream = client.GetStream())
            {
                var buffer = new StringBuilder();
                var bytes = new byte[65536];
                int read;
                try
                {
                    while ((read = stream.Read(bytes, 0, bytes.Length)) > 0)
                    {
                        buffer.Append(Encoding.Default.GetString(bytes, 0, read));
                        int end;
                        while ((end = buffer.ToString().IndexOf("</envelope>", StringComparison.Ordinal)) >= 0)
                        {
                            string message = buffer.ToString(0, end + 11);
                            buffer.Remove(0, end + 11);
                            byte[] reply = Encoding.Default.GetBytes(Route(message));
                            stream.Write(reply, 0, reply.Length);
                        }
                    }
                }
                catch (Exception) { }
            }
        }

        private string Route(string message)
        {
            XElement request = XDocument.Parse(message, LoadOptions.PreserveWhitespace).Root;
            string serverID = (string)request.Attribute("ToServerID") ?? "";
            string content = string.Concat(request.Nodes().Select(n => n.ToString(SaveOptions.DisableFormatting)));
            Func<string, string> companyServer;
            string answer = _servers.TryGetValue(serverID, out companyServer)
                ? companyServer(content)
                : "<escmsg action=\"ConnectionNotFoundResponse\"><ServerID>" + SecurityElement.Escape(serverID) + "</ServerID></escmsg>";
            return "<?xml version=\"1.0\" encoding=\"UTF-8\"?><envelope Credential=\"\" ToServerID=\"" + SecurityElement.Escape(serverID)
                + "\" ToClientID=\"" + SecurityElement.Escape((string)request.Attribute("FromClientID") ?? "")
                + "\" FromClientID=\"\" ClientType=\"" + SecurityElement.Escape((string)request.Attribute("ClientType") ?? "")
                + "\" Ticket=\"" + SecurityElement.Escape((string)request.Attribute("Ticket") ?? "")
                + "\" AutoConnect=\"false\" ConnectionContext=\"\">" + answer + "</envelope>";
        }
    }
}
