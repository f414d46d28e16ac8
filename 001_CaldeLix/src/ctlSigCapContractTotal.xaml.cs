using System.Windows;
using System.Windows.Controls;
using VelviTix;

namespace CaldeLix
{
	/// <summary>
	/// Control for displaying Amount, Tax and Total for Signature Capture
	/// </summary>
	public partial class ctlSigCapContractTotal : UserControl
	{
		public ctlSigCapContractTotal(double amount, double tax, double total)
		{
			InitializeComponent();

			// Each value is shown in the current culture's currency format. For example, 12.5
			// shows as $12.50 under en-US. The values are kept only as display text.
			Amount = amount;
			Tax = tax;
			Total = total;

			// When prices must not show, all six fields are hidden. Hidden still reserves their
			// space, so the panel keeps its size.
			if (clsGlobals.ShowPrices() == false)
			{
				GrandTotal.Visibility = Visibility.Hidden;
				GrandTotalLabel.Visibility = Visibility.Hidden;
				
				TotalPrice.Visibility = Visibility.Hidden;
				TotalPriceLabel.Visibility = Visibility.Hidden;

				TotalTax.Visibility = Visibility.Hidden;
				TotalTaxLabel.Visibility = Visibility.Hidden;
			}
		}

		/// <summary>
		///  Sets the Amount Field on control
		/// </summary>
		public double Amount
		{
			set
			{
				TotalPrice.Text = string.Format("{0:C}", value);
			}
		}

		/// <summary>
		/// Sets the Tax Field on control
		/// </summary>
		public double Tax
		{
			set
			{
				TotalTax.Text = string.Format("{0:C}", value);
			}
		}

		/// <summary>
		/// Sets the Total Field on control
		/// </summary>
		public double Total
		{
			set
			{
				GrandTotal.Text = string.Format("{0:C}", value);
			}
		}
	}
}
