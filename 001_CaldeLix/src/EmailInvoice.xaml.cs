/*
 * Lets the user choose whether to email the current quote or dispatch invoice and edit the
 * address, subject and body. The global EnteringQuote flag picks the target in both Page_Loaded
 * and Save, so both follow the same branch. Loading copies the stored values and fills any blank
 * field from a default. Saving validates, writes the trimmed values back and, when emailing is on,
 * records subject and body as the global defaults that a later load falls back to. Leaving the
 * subject field reformats it through clsGlobals.ProperCase.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using VelviTix;

namespace CaldeLix
{
    public partial class EmailInvoice : Page
    {
        public EmailInvoice()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            if (clsGlobals.State.EnteringQuote)
            {
                App.RootFrame.Tag = "email quote";
                this.lblEmailInvoice.Text = "Email Quote";
                // The check box always starts ticked here, whatever EmailInvoice value the quote
                // held before.
                chkEmailInvoice.IsChecked = true;

                this.txtEmailAddress.Text = clsGlobals.State.CurrentMobileQuote.InvoiceEmailAddress;
                this.txtSubject.Text = clsGlobals.State.CurrentMobileQuote.InvoiceEmailSubject;
                this.txtMessage.Text = clsGlobals.State.CurrentMobileQuote.InvoiceEmailMessage;

                
                // The doubled negation reduces to this: the trimmed subject is empty and a default
                // quote subject exists, so a subject of only spaces also counts as blank.
                if (!string.IsNullOrEmpty(this.txtSubject.Text.Trim()) == false && !string.IsNullOrEmpty(clsGlobals.Properties.DefaultQuoteEmailSubject) == true)
                {
                    this.txtSubject.Text = clsGlobals.Properties.DefaultQuoteEmailSubject;
                }
                if (!string.IsNullOrEmpty(this.txtMessage.Text.Trim()) == false && !string.IsNullOrEmpty(clsGlobals.Properties.DefaultQuoteEmailMessage) == true)
                {
                    this.txtMessage.Text = clsGlobals.Properties.DefaultQuoteEmailMessage;
                }

                // The address fallback comes from the quote's own DefaultInvoiceEmail, unlike
                // subject and message, which come from global properties.
                if (!string.IsNullOrEmpty(this.txtEmailAddress.Text.Trim()) == false
                    && !string.IsNullOrEmpty(clsGlobals.State.CurrentMobileQuote.DefaultInvoiceEmail) == true)
                {
                    this.txtEmailAddress.Text = clsGlobals.State.CurrentMobileQuote.DefaultInvoiceEmail;
                }
            }
            else
            {
                App.RootFrame.Tag = "email invoice";
                // Set on load as well as in cmdSave_Click.
                clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Summary;
                chkEmailInvoice.IsChecked = true;

                this.txtEmailAddress.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailAddress;
                this.txtSubject.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailSubject;
                this.txtMessage.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailMessage;

                // Same blank-field rule as the quote branch: a stored address of only spaces is
                // replaced by the dispatch's DefaultInvoiceEmail when that is non-empty.
                if (!string.IsNullOrEmpty(this.txtEmailAddress.Text.Trim()) == false
                    && !string.IsNullOrEmpty(clsGlobals.CurrentDispatches.CurrentDispatchObject.DefaultInvoiceEmail) == true)
                {
                    this.txtEmailAddress.Text = clsGlobals.CurrentDispatches.CurrentDispatchObject.DefaultInvoiceEmail;
                }
                if (!string.IsNullOrEmpty(this.txtSubject.Text.Trim()) == false && !string.IsNullOrEmpty(clsGlobals.Properties.DefaultInvoiceEmailSubject) == true)
                {
                    this.txtSubject.Text = clsGlobals.Properties.DefaultInvoiceEmailSubject;
                }
                if (!string.IsNullOrEmpty(this.txtMessage.Text.Trim()) == false  && !string.IsNullOrEmpty(clsGlobals.Properties.DefaultInvoiceEmailMessage) == true)
                {
                    this.txtMessage.Text = clsGlobals.Properties.DefaultInvoiceEmailMessage;
                }
            }
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            // Validation applies only when emailing is chosen; with the box unticked, blank fields
            // pass through and are saved as empty strings.
            if (chkEmailInvoice.IsChecked == true)
            {
                // Checks run in order address, subject, body; the first empty one gets a message
                // and focus, and nothing is saved.
                if (string.IsNullOrEmpty(this.txtEmailAddress.Text.Trim()))
                {
                    MessageBox.Show("Email Address is required", "Entry Error", MessageBoxButton.OK);
                    this.txtEmailAddress.Focus();
                    return;
                }
                if (string.IsNullOrEmpty(this.txtSubject.Text.Trim()))
                {
                    MessageBox.Show("Email Subject is required", "Entry Error", MessageBoxButton.OK);
                    this.txtSubject.Focus();
                    return;
                }
                if (string.IsNullOrEmpty(this.txtMessage.Text.Trim()))
                {
                    MessageBox.Show("Email Body is required", "Entry Error", MessageBoxButton.OK);
                    this.txtMessage.Focus();
                    return;
                }
            }

            // Save runs before GoBack so the values are stored on the quote or dispatch object
            // before the page is left.
            this.Save();
            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Summary;
            NavigationService.GoBack();
        }

        private void Save()
        {
            if (clsGlobals.State.EnteringQuote)
            {
                clsGlobals.State.CurrentMobileQuote.EmailInvoice = chkEmailInvoice.IsChecked.Value;
                clsGlobals.State.CurrentMobileQuote.InvoiceEmailAddress = this.txtEmailAddress.Text.Trim();
                clsGlobals.State.CurrentMobileQuote.InvoiceEmailSubject = this.txtSubject.Text.Trim();
                clsGlobals.State.CurrentMobileQuote.InvoiceEmailMessage = this.txtMessage.Text.Trim();

                // Only when emailing is on do subject and body become the global defaults. For
                // example, saving subject "Quote 12" with the box ticked makes "Quote 12" the
                // starting subject of a later quote whose subject is blank.
                if (clsGlobals.State.CurrentMobileQuote.EmailInvoice)
                {
                    clsGlobals.Properties.DefaultQuoteEmailSubject = this.txtSubject.Text.Trim();
                    clsGlobals.Properties.DefaultQuoteEmailMessage = this.txtMessage.Text.Trim();
                }
            }
            else
            {
                clsGlobals.CurrentDispatches.CurrentDispatchObject.EmailInvoice = chkEmailInvoice.IsChecked.Value;
                clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailAddress = this.txtEmailAddress.Text.Trim();
                clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailSubject = this.txtSubject.Text.Trim();
                clsGlobals.CurrentDispatches.CurrentDispatchObject.InvoiceEmailMessage = this.txtMessage.Text.Trim();

                // Same default update for invoices, stored apart from the quote defaults.
                if (clsGlobals.CurrentDispatches.CurrentDispatchObject.EmailInvoice)
                {
                    clsGlobals.Properties.DefaultInvoiceEmailSubject = this.txtSubject.Text.Trim();
                    clsGlobals.Properties.DefaultInvoiceEmailMessage = this.txtMessage.Text.Trim();
                }
            }
        }


        /// <summary>
        /// Replaces the typed subject with clsGlobals.ProperCase's result each time the box loses
        /// focus.
        /// </summary>
        private void txtSubject_LostFocus(object sender, RoutedEventArgs e)
        {
            this.txtSubject.Text = clsGlobals.ProperCase(this.txtSubject.Text);
        }

    }
}
