/*
 * Shows the shared part search results as clickable item controls, built once when the page is
 * constructed from clsGlobals.State.PartSearchResults. When it is loaded while the app is
 * unwinding to dispatch details or back to item search, it steps back at once instead.
 */
namespace CaldeLix
{
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Ink;
    using System.Windows.Media.Animation;
    using System.Windows.Navigation;
    using VelviTix;

    public partial class SalesItemSearchResults : Page
    {
        public SalesItemSearchResults()
        {
            this.InitializeComponent();
            // Built in the constructor, so the page shows the entries present when it was created;
            // later changes to the shared list do not appear here.
            LoadParts();
            App.RootFrame.Tag = "search results";
        }

        /* this event is also handled in the search parts area */
        public void LoadParts()
        {
            foreach (SolveTia.SaleEntry objSale in clsGlobals.State.PartSearchResults)
            {
                ctlInventoryItem objNewItem = new ctlInventoryItem(objSale, true);
                ResultsList.Children.Add(objNewItem);
            }
        }


        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            if (clsGlobals.State.GoingToDispatchDetails || clsGlobals.State.GoingToItemSearch)
            {
                NavigationService.GoBack();
                return;
            }
        }
    }
}
