/*
 * One clickable row in a quote list, showing the quote's date, invoice and tax-inclusive total.
 * Releasing the mouse button over it raises QuoteListItemSelected carrying the MobileQuote. Mouse
 * enter and leave play the StoryboardExpand and StoryboardCompress resources on the row's Grid.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlQuoteItem : UserControl
    {
        public delegate void QuoteListItemSelectedDelegate(object sender, QuoteListItemSelectedEventArgs e);
        public event QuoteListItemSelectedDelegate QuoteListItemSelected;

        SolveTia.MobileQuote m_objQuote;
        public SolveTia.MobileQuote Quote
        {
            get
            {
                return m_objQuote;
            }
        }

        public ctlQuoteItem(SolveTia.MobileQuote quote)
        {
            InitializeComponent();

            // Populate the quote
            m_objQuote = quote;

            this.QuoteDate.Text = quote.PromDate;
            this.QuoteDesc.Text = quote.Invoice;
            // The total includes tax: SalesTotal 100 and SalesTotalTax 8 display as 108 in the
            // current culture's currency format.
            this.QuoteAmount.Text = String.Format("{0:C}", quote.SalesTotal + quote.SalesTotalTax);

            if (!VelviTix.clsGlobals.ShowPrices())
            {
                this.QuoteAmount.Visibility = Visibility.Collapsed;
            }
        }

        void Item_MouseUp(object sender, MouseButtonEventArgs e)
        {
            QuoteListItemSelectedEventArgs args = new QuoteListItemSelectedEventArgs(this.m_objQuote);
            // The sender passed on is the element that received the mouse event, not this control,
            // so listeners read the quote from the args.
            QuoteListItemSelected.Invoke(sender, args);
        }

        private void Item_MouseEnter(object sender, MouseEventArgs e)
        {
            // sender must be a Grid, since it is cast directly.
            Storyboard strBrd = (Storyboard)FindResource("StoryboardExpand") as Storyboard;
            ((Grid)sender).BeginStoryboard(strBrd);
        }

        private void Item_MouseLeave(object sender, MouseEventArgs e)
        {
            Storyboard strBrd = (Storyboard)FindResource("StoryboardCompress");
            ((Grid)sender).BeginStoryboard(strBrd);
        }
    }

    /// <summary>
    /// Carries the selected quote to QuoteListItemSelected listeners; the quote is fixed at
    /// construction.
    /// </summary>
    public class QuoteListItemSelectedEventArgs : EventArgs
    {
        SolveTia.MobileQuote m_objQuote;
        public SolveTia.MobileQuote Quote
        {
            get
            {
                return m_objQuote;
            }
        }

        public QuoteListItemSelectedEventArgs(SolveTia.MobileQuote objQuote)
        {
            m_objQuote = objQuote;
        }
    }
}
