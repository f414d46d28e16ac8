/*
 * A small two-column display: the constructor copies two strings into the Value1 and Value2 text
 * blocks and applies a separate alignment to each.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Ink;
using System.Windows.Media.Animation;

namespace CaldeLix
{
    public partial class ctl2ColumnEntryDisplay : UserControl
    {
        public ctl2ColumnEntryDisplay(string szValue1, string szValue2, TextAlignment align1, TextAlignment align2)
        {
            InitializeComponent();
            Value1.Text = szValue1;
            Value2.Text = szValue2;
            Value1.TextAlignment = align1;
            Value2.TextAlignment = align2;
        }
    }
}
