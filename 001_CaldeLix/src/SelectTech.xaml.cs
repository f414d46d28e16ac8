/*
 * Lists every technician from the stored settings as a selectable item. When one is chosen, it
 * records that technician's number and name in shared state and switches the current page to the
 * technician's dispatch list.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;
using System.Windows.Markup;
using VelviTix;
using SolveTia;
using CaldeLix.MiddleTierWebService;
using System.Xml.Serialization;


namespace CaldeLix
{
    public partial class SelectTech : Page
    {
        public SelectTech()
        {
            InitializeComponent();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            App.RootFrame.Tag = "select technician";
            // Clearing the flag here stops pages that check GoingToManagementHome on load from
            // going back automatically after the user returns to this page.
            clsGlobals.State.GoingToManagementHome = false;
            LoadScreen();
        }

        private void LoadScreen()
        {
            // add all technicians
            TechList.Children.Clear();

            // The list is cleared first so reloading does not duplicate items. Each item gets its
            // own selection handler.
            foreach (Tech objTech in clsGlobals.Properties.Settings.Technicians)
            {
                ctlTechListItem objNewItem = new ctlTechListItem(objTech.Name, objTech.Number);
                objNewItem.TechListItemSelected += new ctlTechListItem.TechListItemSelectedDelegate(objNewItem_TechListItemSelected);
                TechList.Children.Add(objNewItem);
            }
        }

        void objNewItem_TechListItemSelected(object sender, TechListItemSelectedEventArgs e)
        {
            clsGlobals.State.CurrentTechNo = e.Number;
            clsGlobals.State.CurrentTechName = e.Name;

            clsGlobals.Navigation.CurrentPage = eNagivagtionPage.DispatchListForTech;
        }
    }
}
