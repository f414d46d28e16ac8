/*
 * A row control for one sale entry, used in two modes. In adding mode it shows the part number and
 * the unit price. Otherwise it shows the quantity and the line amount. Clicking the row picks the
 * current dispatch or quote and, in adding mode, adds the entry to it. It then looks the entry up
 * by ListID and moves to the sales item detail page. NotClickable turns off both the click and the
 * hover highlight.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

using VelviTix;
using SolveTia;

namespace CaldeLix
{
	public partial class ctlInventoryItem : UserControl
	{

		private SaleEntry m_objSaleEntry;
		/// <summary>
		/// Holds the constructor's mode so that Item_MouseUp knows whether a click adds the entry
		/// or only opens it.
		/// </summary>
		private bool m_bAdding;

		public bool NotClickable { get; set; }

		public SaleEntry SaleEntry()
		{
			return m_objSaleEntry;
		}

		public ctlInventoryItem(SaleEntry objSaleEntry, bool bAdding)
		{
			InitializeComponent();

			m_objSaleEntry = objSaleEntry;

			// The first column shows the part number when adding and the quantity when listing an
			// existing line.
			if (bAdding)
			{
				PartNo.Text = objSaleEntry.Part;
			}
			else
			{
                PartNo.Text = objSaleEntry.Quan.ToString();
			}

			// Every line ending becomes CRLF. CRLF and lone CR are first turned into LF, then each
			// LF becomes CRLF, so "a\rb\r\nc" ends as "a\r\nb\r\nc" without doubling the existing
			// CRLF.
			Description.Text = objSaleEntry.Description.Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", "\r\n");

			if (!string.IsNullOrEmpty(objSaleEntry.Serial))
			{
				Description.Text = Description.Text + " - Serial:" + objSaleEntry.Serial;
			}

			// When adding an entry of SalesType "D", Amount is shown with a percent sign, so 10
			// shows as "10%". Other added entries show Price as currency, and existing lines show
			// Amount as currency.
			if ((objSaleEntry.SalesType == "D") & bAdding)
			{
				Price.Text = objSaleEntry.Amount + "%";
			}
			else
			{
				if (bAdding)
				{
					Price.Text = string.Format("{0:C}", objSaleEntry.Price);
				}
				else
				{
					Price.Text = string.Format("{0:C}", objSaleEntry.Amount);
				}
			}

			// Entries not yet accepted are drawn at half opacity with the price hidden.
			if (objSaleEntry.Accepted)
			{
				this.Opacity = 1;
				Price.Visibility = Visibility.Visible;
			}
			else
			{
				this.Opacity = 0.5;
				Price.Visibility = Visibility.Hidden;
			}

			m_bAdding = bAdding;

            // If the global setting hides prices, the price is hidden even on accepted entries.
            if (!clsGlobals.ShowPrices())
            {
                Price.Visibility = Visibility.Hidden;
            }
		}

		private void Item_MouseUp(object sender, MouseButtonEventArgs e)
		{

			if (NotClickable)
			{
				return;
			}

			MobileInvoicingBase objInv;
			// The target is the current dispatch unless a quote is being entered.
			if (!clsGlobals.State.EnteringQuote)
			{
				objInv = clsGlobals.CurrentDispatches.CurrentDispatchObject;
			}
			else
			{
				objInv = clsGlobals.State.CurrentMobileQuote;
			}

			if (m_bAdding)
			{
				objInv.AddSale(m_objSaleEntry);
				// The flag records whether this click added the entry, and it is set before the
				// page changes.
				clsGlobals.State.AddingNewSalesItem = true;
			}
			else
			{
				clsGlobals.State.AddingNewSalesItem = false;
			}

			// Adding comes before the lookup, so in adding mode the entry is already in the
			// invoice when FindSale searches for its ListID.
			objInv.FindSale(m_objSaleEntry.ListID);
			clsGlobals.Navigation.CurrentPage = eNagivagtionPage.SalesItemDetail;

		}

		private void Item_MouseEnter(object sender, MouseEventArgs e)
		{
			if (NotClickable)
			{
				return;
			}

			Highlight();
		}

		private void Item_MouseLeave(object sender, MouseEventArgs e)
		{
			if (NotClickable)
			{
				return;
			}
			DeHighlight();
		}

		/// <summary>
		/// These are public so that callers can highlight a row without a mouse event.
		/// </summary>
		public void Highlight()
		{
			Storyboard std = (Storyboard)this.FindResource("StoryboardExpand");
			Item.BeginStoryboard(std);
		}

		public void DeHighlight()
		{
			Storyboard std = (Storyboard)this.FindResource("StoryboardCompress");
			Item.BeginStoryboard(std);
		}
	}
}
