using System;
using System.Net;

namespace SolveTia
{
    /// <summary>Facts about the workstation the program runs on.</summary>
    public class EnvironmentTools
    {
        /// <summary>
        /// A database conversion may run here when this workstation is the database server
        /// (server "HOST", "HOST\INSTANCE" or "HOST,PORT"; ".", "(local)" and "localhost" name this
        /// machine) or is the alternate conversion workstation named in the settings.
        /// </summary>
        public static bool CanConvertFromThisWorkstation(string server, string altWorkstation)
        {
            string machine = Environment.MachineName;
            if (!string.IsNullOrEmpty(altWorkstation) && string.Equals(altWorkstation.Trim(), machine, StringComparison.OrdinalIgnoreCase))
                return true;
            string host = (server ?? "").Split('\\', ',', ':')[0].Trim();
            if (host == "." || host == "(local)" || host.Equals("localhost", StringComparison.OrdinalIgnoreCase)
                || host.Equals(machine, StringComparison.OrdinalIgnoreCase))
                return true;
            IPAddress ip;
            return IPAddress.TryParse(host, out ip) && IPAddress.IsLoopback(ip);
        }
    }
}
