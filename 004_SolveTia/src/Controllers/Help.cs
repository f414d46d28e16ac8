/*
 * Opens the online help, optionally at a topic anchor, and silently ignores any failure to launch.
 */
using System;
using System.Diagnostics;

namespace SolveTia.Controllers
{
    public class Help
    {
        /// <summary>
        /// Example: topic "Work Orders/Edit" becomes the fragment Work_Orders_Edit.htm.
        /// </summary>
        public static void ShowHelp(string szTopic)
        {
            try
            {
                szTopic = szTopic.Replace(" ", "_");
                szTopic = szTopic.Replace("/", "_");
                szTopic = szTopic + ".htm";
                Process.Start("http://help.vendor.example/html5/ESCV12Help.htm#" + szTopic);

            }
            catch
            {
            }
        }

        public static void ShowHelp()
        {
            try
            {
                Process.Start("http://help.vendor.example/html5/ESCV12Help.htm");

            }
            catch
            {
            }
        }



    }
}
