/*
 * A panel that summarises the current invoice: its sale rows, tax and total, the chosen invoice
 * form and, for dispatches, the labor hours. The constructor fills the form list only for a live
 * dispatch. LoadInvoice chooses the source in this order: history invoice, then current dispatch,
 * then current quote. It stores that source in m_objSource, builds the rows, computes the totals
 * and selects the form. Changing the form writes the choice back to m_objSource and saves the
 * dispatches unless a quote is being entered.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

using VelviTix;
using SolveTia;

namespace CaldeLix
{
	public partial class ctlInvoiceForm : UserControl
	{

		/// <summary>
		/// The InvType value that marks a form record in Forms.xml as a quote form.
		/// </summary>
		private const int QuoteInvoiceType = 2;

		/// <summary>
		/// Set by LoadInvoice and then read by cbInvoiceForm_SelectionChanged.
		/// </summary>
		private MobileInvoicingBase m_objSource;

		public bool ReadOnly { get; set; }

		public ctlInvoiceForm()
		{
			InitializeComponent();

			// Any error while loading forms is ignored and leaves the combo as it was.
			try
			{
				if (!clsGlobals.State.EnteringQuote && clsGlobals.State.CurrentHistoryMobileInvoice == null)
				{
					LoadForms(this.cbInvoiceForm);
				}
				else
				{
					this.cbInvoiceForm.Visibility = Visibility.Hidden;
					this.rectInvoiceSeperator.Visibility = Visibility.Hidden;
				}
			}
			catch
			{
			}

            if(!clsGlobals.ShowPrices())
            {
                this.txtTaxLabel.Visibility = Visibility.Hidden;
                this.txtTax.Visibility = Visibility.Hidden;
                this.txtTotal.Visibility = Visibility.Hidden;
                this.txtTotalLabel.Visibility = Visibility.Hidden;
                this.rectTotalSeperator.Visibility = Visibility.Hidden;
            }

		}

		/// <summary>
		/// Walks Forms.xml with MoveFirst and MoveNext until MoveNext returns false. In dispatch
		/// mode it adds every form except quote forms; in quote mode it adds only quote forms. If
		/// the file has no records, the combo stays empty.
		/// </summary>
		public void LoadForms(ComboBox cbForms)
		{

			cbForms.Items.Clear();

			clsMobileFormsDB objForms = new clsMobileFormsDB();
			objForms.Filename = clsGlobals.DataDirectory + @"\Forms.xml";
			objForms.Load();

			if (objForms.MoveFirst())
			{
				for (; ; )
				{
					if (!clsGlobals.State.EnteringQuote)
					{
						if (objForms.InvType != QuoteInvoiceType)
						{
							cbForms.Items.Add(objForms.FormName);
						}
					}
                    else if (objForms.InvType == QuoteInvoiceType)
					{
						cbForms.Items.Add(objForms.FormName);
					}
					if (!objForms.MoveNext())
					{
						break;
					}
				}
			}
			objForms.Dispose();
		}

		public void LoadInvoice()
		{
			SaleEntry objSaleEntry;

			InvoiceList.Children.Clear();

			// A history invoice takes priority over both the live dispatch and the quote.
			if (clsGlobals.State.CurrentHistoryMobileInvoice != null)
			{
				m_objSource = clsGlobals.State.CurrentHistoryMobileInvoice;
			}
			else if (!clsGlobals.State.EnteringQuote)
			{
				m_objSource = clsGlobals.CurrentDispatches.CurrentDispatchObject;
			}
			else
			{
				m_objSource = clsGlobals.State.CurrentMobileQuote;
			}
			if (m_objSource.Sales.Count > 0)
			{
				foreach (SaleEntry objSaleEntry_loopVariable in m_objSource.Sales)
				{
					objSaleEntry = objSaleEntry_loopVariable;
					ctlInventoryItem Item = new ctlInventoryItem(objSaleEntry, false);
					// In read-only mode the rows ignore clicks and hover.
					Item.NotClickable = ReadOnly;
					InvoiceList.Children.Add(Item);
				}
			}
			else
			{
				// The empty-list message names whichever source was chosen above.
				if (clsGlobals.State.CurrentHistoryMobileInvoice != null)
				{
					ctlMessageItem Item = new ctlMessageItem("No Invoice Items associated with this Invoice");
					InvoiceList.Children.Add(Item);
				}
				else if (!clsGlobals.State.EnteringQuote)
				{
					ctlMessageItem Item = new ctlMessageItem("No Invoice Items associated with this Dispatch");
					InvoiceList.Children.Add(Item);
				}
				else
				{
					ctlMessageItem Item = new ctlMessageItem("No items added to quote");
					InvoiceList.Children.Add(Item);
				}
			}

			// The warehouse is set from the global properties before the totals are calculated.
			m_objSource.Warehouse = clsGlobals.Properties.Warehouse;

			m_objSource.CalculateSalesTotals();

			this.txtTax.Text = string.Format("{0:C}", m_objSource.SalesTotalTax);
			// The total includes tax: a SalesTotal of 100 with tax of 8 is shown as 108 in the
			// current culture's currency format.
			this.txtTotal.Text = string.Format("{0:C}", m_objSource.SalesTotal + m_objSource.SalesTotalTax);

			try
			{
				// m_objSource is already assigned, so a SelectionChanged raised here writes to the
				// right invoice. The form chosen is the invoice's saved type, else the default
				// form, else the first entry in the list.
				if (!string.IsNullOrEmpty(m_objSource.InvoiceType))
				{
					this.cbInvoiceForm.Text = m_objSource.InvoiceType;
				}
				else
				{
					if (string.IsNullOrEmpty(clsGlobals.Properties.DefaultForm))
					{
						this.cbInvoiceForm.SelectedIndex = 0;
					}
					else
					{
						this.cbInvoiceForm.Text = clsGlobals.Properties.DefaultForm;
					}
				}
			}
			catch
			{
			}

			if (!clsGlobals.State.EnteringQuote && clsGlobals.State.CurrentHistoryMobileInvoice == null)
			{
				if (clsGlobals.CurrentDispatches.CurrentDispatchObject.Complete)
				{
					// Labor and overtime hours are added together, so 6.5 plus 1.5 shows as
					// "8.00".
					double decHours = clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalLaborHours + clsGlobals.CurrentDispatches.CurrentDispatchObject.TotalOTHours;
					this.txtHours.Text = string.Format("{0:n}", decHours);

					// A header row comes first, then one row per tech with regular and overtime
					// hours summed.
					this.TechHoursItems.Children.Clear();
					this.TechHoursItems.Children.Add(new ctl2ColumnEntryDisplay("Tech", "Labor Hours", TextAlignment.Center, TextAlignment.Center));

					foreach (var TechHours in clsGlobals.CurrentDispatches.CurrentDispatchObject.TechInvoiceHours)
					{
						this.TechHoursItems.Children.Add(new ctl2ColumnEntryDisplay(TechHours.Name, string.Format("{0:n}", TechHours.Hours + TechHours.Overtime), TextAlignment.Left, TextAlignment.Center));
					}

					// The toggle image appears only when more than one tech has hours.
					if (clsGlobals.CurrentDispatches.CurrentDispatchObject.TechInvoiceHours.Count > 1)
					{
						imgOverflow.Visibility = Visibility.Visible;
					}
					else
					{
						imgOverflow.Visibility = Visibility.Hidden;
					}
				}
				else
				{
					this.txtHours.Text = "Incomplete";
					imgOverflow.Visibility = Visibility.Hidden;
				}
			}
			else
			{
				// The hours panel is hidden for history invoices and quotes.
				this.HoursPanel.Visibility = Visibility.Hidden;
			}
		}

		private void imgOverflow_MouseDown(object sender, MouseButtonEventArgs e)
		{
			// Any state other than Collapsed, including Hidden, switches to Collapsed.
			if (this.TechHoursItems.Visibility == Visibility.Collapsed)
			{
				this.TechHoursItems.Visibility = Visibility.Visible;
			}
			else
			{
				this.TechHoursItems.Visibility = Visibility.Collapsed;
			}
		}

		private void cbInvoiceForm_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			try
			{
				// If there is no selection or no source yet, the exception is swallowed and
				// InvoiceType stays unchanged, but the save below still runs.
				m_objSource.InvoiceType = this.cbInvoiceForm.SelectedValue.ToString();
			}
			catch
			{
			}

			// Dispatches are saved on every form change, and a failed save shows the stored error
			// description. Quotes are not saved here.
			if (!clsGlobals.State.EnteringQuote)
			{
				if (!clsGlobals.SaveDispatches())
				{
					MessageBox.Show(clsGlobals.State.ErrorDescription, "Error Saving");
				}
			}

		}
	}
}
