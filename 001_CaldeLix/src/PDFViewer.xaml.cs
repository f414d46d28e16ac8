/*
 * Writes the PDF bytes held in shared state to a fixed temporary file and points the page's
 * browser control at that file when the page loads.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>Shows the document held in State.PDF.</summary>
    public partial class PDFViewer : Page
    {
        public PDFViewer() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "document";
            if (clsGlobals.State.PDF == null) return;
            // The file name never changes, so each load overwrites the previous document.
            string szFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CaldeLix.pdf");
            System.IO.File.WriteAllBytes(szFile, clsGlobals.State.PDF);
            Browser.Navigate(new Uri(szFile));
        }
    }
}
