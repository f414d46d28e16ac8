/*
 * Displays one name/value pair for equipment: the constructor writes the two strings into the Name
 * and Value text blocks.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctlEquipmentCustomDisplayField : UserControl
    {
        public ctlEquipmentCustomDisplayField(string szName, string szValue)
        {
            InitializeComponent();
            Name.Text = szName;
            Value.Text = szValue;
        }
        
    }
}
