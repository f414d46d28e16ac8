/*
 * Appends a typed note to the current dispatch, saves the dispatch list and returns to the
 * previous page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using SolveTia;
using VelviTix;

namespace CaldeLix
{
    /// <summary>Adds a note to the open dispatch; it goes to the office at the next sync.</summary>
    public partial class AddNotes : Page
    {
        public AddNotes() { InitializeComponent(); }

        private void Page_Loaded(object sender, RoutedEventArgs e) { App.RootFrame.Tag = "add notes"; txtNotes.Focus(); }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            MobileDispatch d = clsGlobals.CurrentDispatches.CurrentDispatchObject;
            string szNote = txtNotes.Text.Trim();
            // A blank or whitespace-only note skips the save, but the page still goes back.
            if (szNote.Length > 0)
            {
                // Each note goes on a new line in both the unsent notes and the dispatch's full
                // notes. A null or empty field takes the note as is, so it gets no leading
                // newline.
                d.UnsentNotes = string.IsNullOrEmpty(d.UnsentNotes) ? szNote : d.UnsentNotes + Environment.NewLine + szNote;
                d.DispatchNotes = string.IsNullOrEmpty(d.DispatchNotes) ? szNote : d.DispatchNotes + Environment.NewLine + szNote;
                if (!clsGlobals.SaveDispatches())
                    MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
            }
            NavigationService.GoBack();
        }
    }
}
