/*
 * The settings are static and shared by every caller. Each InitProxySettings call builds a new
 * proxy from their current values, so a change affects only later calls.
 */
using System.Net;
using System.Web.Services.Protocols;

namespace SolveTia.Services
{
    /// <summary>
    /// The HTTP proxy that web-service calls and downloads go through. With no proxy host set,
    /// requests keep the system default.
    /// </summary>
    public class ProxySettings
    {
        public static string HTTPProxy { get; set; } = "";
        public static int HTTPPort { get; set; }
        public static string HTTPUser { get; set; } = "";
        public static string HTTPPassword { get; set; } = "";

        private static IWebProxy NewProxy()
        {
            if (string.IsNullOrEmpty(HTTPProxy)) return null;
            // With no port, the host string is passed to WebProxy on its own.
            var proxy = HTTPPort > 0 ? new WebProxy(HTTPProxy, HTTPPort) : new WebProxy(HTTPProxy);
            if (!string.IsNullOrEmpty(HTTPUser)) proxy.Credentials = new NetworkCredential(HTTPUser, HTTPPassword);
            return proxy;
        }

        public static void InitProxySettings(HttpWebClientProtocol service)
        {
            var proxy = NewProxy();
            // A null proxy leaves the object's own Proxy unchanged.
            if (proxy != null) service.Proxy = proxy;
        }

        public static void InitProxySettings(WebRequest request)
        {
            var proxy = NewProxy();
            if (proxy != null) request.Proxy = proxy;
        }
    }
}
