/*
 * Edits the credit-card payment on the current quote or dispatch. LoadScreen fills the month and
 * year pickers, the card fields and an amount, using the outstanding balance when none is
 * recorded. It then shows or hides fields and the authorize button according to the configured
 * card service, and locks the card fields of an entry that already has a CardTransID. Save writes
 * the fields back onto the same PaymentEntry and persists through clsGlobals.SaveDispatches, and
 * Delete blanks them. Authorize stores only the amount and switches clsGlobals.Navigation to the
 * charge page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using System.Globalization;

using SolveTia;
using VelviTix;

namespace CaldeLix
{
    public partial class PaymentCredit : Page
    {
        /// <summary>
        /// Quote or dispatch whose credit entry every handler reads and writes; chosen once in the
        /// constructor from clsGlobals.State.EnteringQuote.
        /// </summary>
        SolveTia.MobileInvoicingBase source;
        clsMobileCommunications m_objCommClient = new clsMobileCommunications();

        public PaymentCredit()
        {
            InitializeComponent();

            if (clsGlobals.State.EnteringQuote)
                source = clsGlobals.State.CurrentMobileQuote;
            else
                source = clsGlobals.CurrentDispatches.CurrentDispatchObject;
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            (App.RootFrame as Frame).Tag = "credit payment";
            LoadScreen();
            // EndWait runs after LoadScreen because it sets whether the authorize button is
            // enabled, following AllowAuthorizeCreditCard, while LoadScreen sets only its
            // visibility.
            EndWait();
        }

        private double OutstandingBalance()
        {
            double d;

            // Tax plus sales total minus all three recorded payments; e.g. 8 + 92 − 0 cash − 0
            // credit − 30 check = 70. On a dispatch the prepayment is then subtracted as well.
            d = source.SalesTotalTax + source.SalesTotal - (source.GetCashPayment().Amount + source.GetCreditPayment().Amount + source.GetCheckPayment().Amount);
            if (!clsGlobals.State.EnteringQuote)
                d -= clsGlobals.CurrentDispatches.CurrentDispatchObject.Prepayment;

            return d;
        }

        private void LoadScreen()
        {
            SolveTia.PaymentEntry p;

            p = source.GetCreditPayment();

            // The first month becomes the fallback selection and is replaced when the entry's
            // CardMonth matches. A CardMonth of 0 or out of range therefore leaves January
            // selected.
            ExpireMonthPicker.Items.Clear();
            DateListPickerItem ei = null;
            for (int i = 1; i <= 12; i++)
            {
                DateListPickerItem temp = new DateListPickerItem();
                // MonthNames is zero-based, hence i - 1; with i = 3 an English culture shows "3 -
                // March".
                temp.Text = i.ToString() + " - " + DateTimeFormatInfo.CurrentInfo.MonthNames[i - 1];
                temp.Value = i;
                if (ei == null)
                    ei = temp;
                if (p.CardMonth == i)
                    ei = temp;
                ExpireMonthPicker.Items.Add(temp);
            }
            ExpireMonthPicker.SelectedItem = ei;
            ExpireYearPicker.Items.Clear();
            DateListPickerItem yi = null;
            // Lists eleven years starting at the current one. Value holds the two-digit form the
            // entry stores, e.g. 2031 gives 31, and a stored CardYear is matched by adding 2000
            // back. A stored year of 0 or one already past leaves the current year selected.
            for (int i = DateTime.Now.Year; i <= DateTime.Now.Year + 10; i++)
            {
                DateListPickerItem temp = new DateListPickerItem();
                temp.Text = i.ToString();
                temp.Value = i - 2000;
                if (yi == null)
                    yi = temp;
                if ((p.CardYear + 2000) == i)
                    yi = temp;
                ExpireYearPicker.Items.Add(temp);
            }
            ExpireYearPicker.SelectedItem = yi;

            txtAuthorization.Text = p.CardAuth;
            txtCardNumber.Text = p.Number;
            // Text form of the expiry, shown when DisableScreen swaps out the pickers; month 4 and
            // year 27 display as 4/27.
            txtExpireDate.Text = p.CardMonth.ToString() + "/" + p.CardYear.ToString();
            txtNameOnCard.Text = p.CCName;

            // Maps the stored code to the picker's display label, where only AMEX differs. Any
            // other value keeps whatever the picker already has selected.
            if (p.CardType == "Visa")
                CardTypePicker.SelectedItem = "Visa";
            else if (p.CardType == "MasterCard")
                CardTypePicker.SelectedItem = "MasterCard";
            else if (p.CardType == "Discover")
                CardTypePicker.SelectedItem = "Discover";
            else if (p.CardType == "AMEX")
                CardTypePicker.SelectedItem = "American Express";

            // Relies on CardTypePicker having a selected item at this point, since ToString is
            // called on it.
            txtCardType.Text = CardTypePicker.SelectedItem.ToString();

            if (p.Amount == 0)
                txtAmount.Text = String.Format("{0:0.00}", OutstandingBalance());
            else
                txtAmount.Text = String.Format("{0:0.00}", p.Amount);

            // Under recurpayment the authorize button appears only when all three MW settings are
            // filled, and the card-type controls are hidden. Under none the button is hidden. Any
            // other service keeps the layout the page already has.
            switch (clsGlobals.Properties.Settings.CreditCardService)
            {
                case SolveTia.MobileSettings.CreditCardServiceEnum.recurpayment:
                    HideEmptyFields();
                    if (String.IsNullOrEmpty(clsGlobals.Properties.Settings.MWKey) || String.IsNullOrEmpty(clsGlobals.Properties.Settings.MWName) || String.IsNullOrEmpty(clsGlobals.Properties.Settings.MWSiteID))
                        btnAuthorize.Visibility = Visibility.Collapsed;
                    else
                        btnAuthorize.Visibility = Visibility.Visible;
                    lblCardType.Visibility = Visibility.Collapsed;
                    CardTypePicker.Visibility = Visibility.Collapsed;
                    txtCardType.Visibility = Visibility.Collapsed;
                    break;
                case SolveTia.MobileSettings.CreditCardServiceEnum.none:
                    btnAuthorize.Visibility = Visibility.Collapsed;
                    break;
            }

            // A transaction ID marks the payment as already charged. Running this last lets its
            // locking override the visibility set above.
            if (!String.IsNullOrEmpty(p.CardTransID))
                DisableScreen();

            clsGlobals.State.DispatchDetailsPanel = clsState.eDispatchDetailsPanels.Payments;
        }

        /// <summary>
        /// Replaces the month and year pickers with the plain txtExpireDate text, and hides the
        /// card-type and authorize controls, so an authorized payment's card details can be viewed
        /// but not re-entered.
        /// </summary>
        private void DisableScreen()
        {
            txtAmount.IsReadOnly = false;
            txtAuthorization.IsReadOnly = true;
            txtCardNumber.IsReadOnly = true;
            txtNameOnCard.IsReadOnly = true;
            CardTypePicker.Visibility = Visibility.Collapsed;
            txtCardType.Visibility = Visibility.Collapsed;
            ExpireMonthPicker.Visibility = Visibility.Collapsed;
            txtExpireDate.Visibility = Visibility.Visible;
            ExpireDateSeperator.Visibility = Visibility.Collapsed;
            ExpireYearPicker.Visibility = Visibility.Collapsed;
            btnAuthorize.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Collapses each label and field pair whose value is blank, so the recurpayment layout
        /// shows only data already on record. Authorization is hidden whenever any card service is
        /// configured, even when it is filled. Card type and expiry are tested on the stored entry
        /// rather than on the text boxes.
        /// </summary>
        private void HideEmptyFields()
        {
            if (String.IsNullOrEmpty(txtAuthorization.Text) || clsGlobals.Properties.Settings.CreditCardService != MobileSettings.CreditCardServiceEnum.none)
            {
                lblAuthorization.Visibility = Visibility.Collapsed;
                txtAuthorization.Visibility = Visibility.Collapsed;
            }
            else
            {
                lblAuthorization.Visibility = Visibility.Visible;
                txtAuthorization.Visibility = Visibility.Visible;
            }
            if (String.IsNullOrEmpty(txtCardNumber.Text))
            {
                lblCardNumber.Visibility = Visibility.Collapsed;
                txtCardNumber.Visibility = Visibility.Collapsed;
            }
            else
            {
                lblCardNumber.Visibility = Visibility.Visible;
                txtCardNumber.Visibility = Visibility.Visible;
            }
            if (String.IsNullOrEmpty(txtNameOnCard.Text))
            {
                lblNameOnCard.Visibility = Visibility.Collapsed;
                txtNameOnCard.Visibility = Visibility.Collapsed;
            }
            else
            {
                lblNameOnCard.Visibility = Visibility.Visible;
                txtNameOnCard.Visibility = Visibility.Visible;
            }
            SolveTia.PaymentEntry p = source.GetCreditPayment();
            if (String.IsNullOrEmpty(p.CardType))
            {
                lblCardType.Visibility = Visibility.Collapsed;
                CardTypePicker.Visibility = Visibility.Collapsed;
                txtCardType.Visibility = Visibility.Collapsed;
            }
            else
            {
                lblCardType.Visibility = Visibility.Visible;
                CardTypePicker.Visibility = Visibility.Visible;
            }
            if (p.CardMonth == 0)
            {
                lblExpDate.Visibility = Visibility.Collapsed;
                ExpireMonthPicker.Visibility = Visibility.Collapsed;
                ExpireYearPicker.Visibility = Visibility.Collapsed;
                ExpireDateSeperator.Visibility = Visibility.Collapsed;
                txtExpireDate.Visibility = Visibility.Collapsed;
            }
            else
            {
                lblCardType.Visibility = Visibility.Visible;
                ExpireMonthPicker.Visibility = Visibility.Visible;
                ExpireYearPicker.Visibility = Visibility.Visible;
                ExpireDateSeperator.Visibility = Visibility.Visible;
            }
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            SolveTia.PaymentEntry p = source.GetCreditPayment();
            // Under recurpayment an already-charged payment is left unchanged and the page simply
            // closes. With other services the same case is refused with a message and the page
            // stays open.
            if (clsGlobals.Properties.Settings.CreditCardService == MobileSettings.CreditCardServiceEnum.recurpayment && !String.IsNullOrEmpty(p.CardTransID))
            {
                NavigationService.GoBack();
                return;
            }
            if (!String.IsNullOrEmpty(p.CardTransID))
            {
                MessageBox.Show("You cannot modify a payment that has been authorized", "Cannot Modify", MessageBoxButton.OK);
                return;
            }
            // Save throws on an unparsable amount; the catch clears the amount field and keeps the
            // page open.
            try
            {
                Save();
                NavigationService.GoBack();
            }
            catch
            {
                txtAmount.Text = "";
                txtAmount.Focus();
            }
        }

        private void Save()
        {
            double temp;

            temp = Convert.ToDouble(txtAmount.Text.Trim());
            if (temp <= 0)
            {
                txtAmount.Focus();
                return;
            }
            SolveTia.PaymentEntry p = source.GetCreditPayment();
            p.Amount = temp;
            p.CardAuth = txtAuthorization.Text.Trim();
            p.Number = txtCardNumber.Text.Trim();
            p.CCName = txtNameOnCard.Text.Trim();
            // LoadScreen always gives both pickers a selection, so the casts yield items. CardYear
            // receives the two-digit value, e.g. 31 for 2031.
            var tempci = ExpireMonthPicker.SelectedItem as DateListPickerItem;
            p.CardMonth = tempci.Value;
            var tempci2 = ExpireYearPicker.SelectedItem as DateListPickerItem;
            p.CardYear = tempci2.Value;
            // Reverses the mapping in LoadScreen, so the label "American Express" is stored as
            // AMEX. Any other picker text leaves CardType unchanged.
            if (CardTypePicker.Text == "Visa")
                p.CardType = "Visa";
            else if (CardTypePicker.Text == "MasterCard")
                p.CardType = "MasterCard";
            else if (CardTypePicker.Text == "Discover")
                p.CardType = "Discover";
            else if (CardTypePicker.Text == "American Express")
                p.CardType = "AMEX";

            // Save Credit Card Details
            if (!clsGlobals.SaveDispatches())
                MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
        }

        /// <summary>
        /// Checks the name, the card number and a non-negative amount in that order, and focuses
        /// the first field that fails. An amount that does not parse is caught and reported with a
        /// general message.
        /// </summary>
        private bool Validate()
        {
            try
            {
                if (String.IsNullOrEmpty(txtNameOnCard.Text.Trim()))
                {
                    MessageBox.Show("You must enter a name", "Entry Error", MessageBoxButton.OK);
                    txtNameOnCard.Focus();
                    return false;
                }
                if (String.IsNullOrEmpty(txtCardNumber.Text.Trim()))
                {
                    MessageBox.Show("You must enter a number from the card", "Entry Error", MessageBoxButton.OK);
                    txtCardNumber.Focus();
                    return false;
                }
                if (Convert.ToDouble(txtAmount.Text.Trim()) < 0)
                {
                    MessageBox.Show("You must enter a amount", "Entry Error", MessageBoxButton.OK);
                    txtAmount.Focus();
                    return false;
                }
            }
            catch
            {
                MessageBox.Show("Please check your entries", "Entry Error", MessageBoxButton.OK);
                return false;
            }
            return true;
        }
        
        private void btnAuthorize_Click(object sender, RoutedEventArgs e)
        {
            SolveTia.PaymentEntry p;

            p = source.GetCreditPayment();
            if (!String.IsNullOrEmpty(p.CardTransID))
            {
                MessageBox.Show("Already authorized");
                return;
            }

            double amount;
            // TryParse avoids an exception here. Zero is accepted; only negative or non-numeric
            // text is refused.
            if (!Double.TryParse(txtAmount.Text.Trim(), out amount) || amount < 0)
            {
                MessageBox.Show("You must enter a amount", "Entry Error", MessageBoxButton.OK);
                txtAmount.Focus();
                return;
            }
            // Only the amount is written to the entry before the hand-off. The other fields on
            // this page are not saved by this path.
            p.Amount = amount;

            // Setting CurrentPage is how this page hands control to the charge screen; no
            // SaveDispatches call happens here.
            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.ChargeCreditCard;
        }

        /// <summary>
        /// Disables every input and shows the activity indicator. EndWait reverses this, but it
        /// re-enables the authorize button only when AllowAuthorizeCreditCard is set.
        /// </summary>
        private void BeginWait()
        {
            txtAmount.IsEnabled = false;
            txtAuthorization.IsEnabled = false;
            txtCardNumber.IsEnabled = false;
            txtNameOnCard.IsEnabled = false;
            CardTypePicker.IsEnabled = false;
            ExpireMonthPicker.IsEnabled = false;
            ExpireYearPicker.IsEnabled = false;
            btnAuthorize.IsEnabled = false;
            objActivity.Visibility = Visibility.Visible;
        }

        private void EndWait()
        {
            txtAmount.IsEnabled = true;
            txtAuthorization.IsEnabled = true;
            txtCardNumber.IsEnabled = true;
            txtNameOnCard.IsEnabled = true;
            CardTypePicker.IsEnabled = true;
            ExpireMonthPicker.IsEnabled = true;
            ExpireYearPicker.IsEnabled = true;
            if (clsGlobals.Properties.Settings.AllowAuthorizeCreditCard)
                btnAuthorize.IsEnabled = true;
            objActivity.Visibility = Visibility.Collapsed;
        }

        private void txtAmount_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!txtAmount.IsReadOnly)
                txtAmount.SelectAll();
        }

        private void txtNameOnCard_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!txtNameOnCard.IsReadOnly)
                txtNameOnCard.SelectAll();
        }

        private void txtCardNumber_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!txtCardNumber.IsReadOnly)
                txtCardNumber.SelectAll();
        }

        private void txtAuthorization_GotFocus(object sender, RoutedEventArgs e)
        {
            if (!txtAuthorization.IsReadOnly)
                txtAuthorization.SelectAll();
        }

        private void txtNameOnCard_LostFocus(object sender, RoutedEventArgs e)
        {
            // Passes the name through clsGlobals.ProperCase each time the field loses focus.
            txtNameOnCard.Text = clsGlobals.ProperCase(txtNameOnCard.Text);
        }

        private void cmdDelete_Click(object sender, RoutedEventArgs e)
        {
            SolveTia.PaymentEntry p;

            p = source.GetCreditPayment();
            // Authorized payments cannot be blanked. Unlike the check page, this delete calls
            // SaveDispatches in both quote and dispatch mode.
            if (!String.IsNullOrEmpty(p.CardTransID))
            {
                MessageBox.Show("You cannot delete a payment that has been authorized", "Cannot Delete", MessageBoxButton.OK);
                return;
            }
            if (MessageBox.Show("Are you sure you wish to delete this payment?", "Confirm Delete", MessageBoxButton.OKCancel) == MessageBoxResult.OK)
            {
                // Resets every card field. A CardMonth of 0 and a blank CardType are the values
                // HideEmptyFields treats as absent.
                p.Amount = 0;
                p.CardAuth = "";
                p.Number = "";
                p.CardMonth = 0;
                p.CardYear = 0;
                p.CCName = "";
                p.CardType = "";

                // Save Credit Card Details
                if (!clsGlobals.SaveDispatches())
                    MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");

                NavigationService.GoBack();
            }
        }

        private void objActivity_Abort(object sender, RoutedEventArgs e)
        {
            // Aborting the activity indicator restores the inputs through EndWait.
            EndWait();
        }
    }
    /// <summary>
    /// Picker row that pairs display text with the int stored on the entry, either a month from 1
    /// to 12 or a two-digit year. ToString returns Text, which is what the picker shows.
    /// </summary>
    public class DateListPickerItem
    {
        public string Text { get; set; }
        public int Value { get; set; }
        public override string ToString()
        {
            return Text;
        }
    }
}
