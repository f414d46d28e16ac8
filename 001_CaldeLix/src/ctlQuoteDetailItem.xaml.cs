/*
 * Builds one read-only row of a quote's detail lines from a SaleEntry. Rows that were not accepted
 * are dimmed, and the money columns are hidden when ShowPrices is false.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using SolveTia;

namespace CaldeLix
{
    public partial class ctlQuoteDetailItem : UserControl
    {
        public ctlQuoteDetailItem( SaleEntry item)
        {
            InitializeComponent();

            this.PartNo.Text = item.Part;
            this.Description.Text = item.Description;
            this.Quantity.Text = item.Quan.ToString();
            // For SalesType "D" the Price column shows Amount as a percentage, so Amount 10 gives
            // "10%"; other types show Price as currency.
            if (item.SalesType == "D")
            {
                this.Price.Text = item.Amount.ToString() + "%";
            }
            else
            {
                this.Price.Text = String.Format("{0:C}", item.Price);
            }
            this.Amount.Text = String.Format("{0:C}", item.Amount);

            if (item.Accepted)
            {
                this.Opacity = 1;
                this.Price.Visibility = Visibility.Visible;
            }
            else
            {
                this.Opacity = 0.5;
                this.Price.Visibility = Visibility.Collapsed;
            }

            // This check comes last, so it overrides the visibility set above for accepted rows.
            if (!VelviTix.clsGlobals.ShowPrices())
            {
                this.Price.Visibility = Visibility.Collapsed;
                this.Amount.Visibility = Visibility.Collapsed;
            }

        }

    }
}
