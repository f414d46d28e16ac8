/*
 * Lets the user either pick a value from a list or type one. Load uses Items and the current value
 * to decide whether the Picker drop-down or the txtNew text box is shown. Choosing any picker
 * entry switches to the text box, filled with the choice or cleared for "Enter Manually".
 * FormatText trims and recases the typed text when the box loses focus and whenever SelectedValue
 * is read. Set Items, SelectedValue and TextType before calling Load.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;

namespace CaldeLix
{
    public partial class ctlPickerWithAdd : UserControl
    {
        /// <summary>
        /// Casing rule that FormatText applies to the typed text; Normal keeps the text as typed
        /// apart from trimming.
        /// </summary>
        public enum eTextType {Normal, UpperOnly, LowerOnly, ProperCase, FirstCharUpper};
        public eTextType TextType { get; set; }

        /// <summary>
        /// True only while Load fills the picker, so Picker_SelectionChanged ignores any selection
        /// changes that Load causes.
        /// </summary>
        bool m_bInititalizing = false;
        private string m_szSelectedValue = "";
        /// <summary>
        /// Reading this reformats txtNew as a side effect. While the text box is showing, its
        /// trimmed text wins over the stored value, so after any pick the box content is returned
        /// rather than the picked entry.
        /// </summary>
        public string SelectedValue
        {
            get
            {
                FormatText();

                if (txtNew.Visibility == Visibility.Visible)
                    return txtNew.Text.Trim();
               else
                    return m_szSelectedValue;
           }
            set
            {
                m_szSelectedValue = value;
            }
        }
        public List<string> Items { get; set; }

        public ctlPickerWithAdd()
        {
            this.TextType = eTextType.Normal;
            InitializeComponent();

            txtNew.Visibility = Visibility.Collapsed;
            Picker.Visibility = Visibility.Visible;
        }

        private void UserControl_Loaded(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// Applies to the text box only; the picker has no length limit.
        /// </summary>
        public int MaxLength
        {
            get
            {
                return txtNew.MaxLength;
            }
            set
            {
                txtNew.MaxLength = value;
            }
        }

        public void Load()
        {
            m_bInititalizing = true;

            // With no list, the control goes straight to free entry and shows whatever value was
            // set.
            if (this.Items == null)
            {
                txtNew.Visibility = Visibility.Visible;
                Picker.Visibility = Visibility.Collapsed;
                txtNew.Text = m_szSelectedValue;
            }
            else if (String.IsNullOrEmpty(m_szSelectedValue) && Items.Count > 0)
            {
                // The picker is used only when no value is preset and the list is non-empty.
                // Example: Items ["A","B"] with an empty value gives the entries " ", "Enter
                // Manually", "A", "B"; a preset value "X" instead lands in the text box as "X".
                txtNew.Visibility = Visibility.Collapsed;
                Picker.Visibility = Visibility.Visible;

                Picker.Items.Clear();

                // The blank entry and "Enter Manually" always come first, ahead of the caller's
                // items.
                Picker.Items.Add(" ");
                Picker.Items.Add("Enter Manually");

                foreach (string s in Items)
                {
                    Picker.Items.Add(s);
                }
            }
            else
            {
                txtNew.Visibility = Visibility.Visible;
                Picker.Visibility = Visibility.Collapsed;
                txtNew.Text = m_szSelectedValue;
            }

            m_bInititalizing = false;
        }

        private void Picker_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (m_bInititalizing)
                return;

            // Only the first newly added item is read. Picking the blank entry copies a space,
            // which FormatText later trims to empty.
            m_szSelectedValue = e.AddedItems[0].ToString();
            
            if (m_szSelectedValue == "Enter Manually")
            {
                txtNew.Text = "";
            }
            else
            {
                txtNew.Text = m_szSelectedValue;
            }

            txtNew.Visibility = Visibility.Visible;
            Picker.Visibility = Visibility.Collapsed;

            // Focusing triggers txtNew_GotFocus, which selects the copied text so that typing
            // replaces it.
            txtNew.Focus();
        }

        private void txtNew_GotFocus(object sender, RoutedEventArgs e)
        {
            this.txtNew.SelectAll();
        }

        private void txtNew_LostFocus(object sender, RoutedEventArgs e)
        {
            FormatText();
        }

        private void FormatText()
        {
            // Trimming runs before every case, so even Normal text loses its surrounding spaces.
            txtNew.Text = txtNew.Text.Trim();

            switch (this.TextType)
            {
                case eTextType.Normal:
                    break;
                case eTextType.UpperOnly:
                    txtNew.Text = txtNew.Text.ToUpper();
                    break;
                case eTextType.LowerOnly:
                    txtNew.Text = txtNew.Text.ToLower();
                    break;
                case eTextType.ProperCase:
                    txtNew.Text = VelviTix.clsGlobals.ProperCase(txtNew.Text);
                    break;
                case eTextType.FirstCharUpper:
                    txtNew.Text = VelviTix.clsGlobals.UpperFirstLetter(txtNew.Text);
                    break;
                default:
                    break;
            }

        }
        
    }

}
