// Stand-in for the RapidSpell spell checker for WPF (Keyoti.RapidSpell.Wpf) as 001_CaldeLix's
// pages place it: an invisible element whose Check walks the questioned words of the page's text
// boxes in a dialog, and one that turns on checking as the person types.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Keyoti.RapidSpell.Wpf
{
    internal static class Page
    {
        // The editable text boxes of the window or page the element sits in.
        public static IEnumerable<TextBox> TextBoxes(FrameworkElement element)
        {
            DependencyObject root = element;
            while (LogicalTreeHelper.GetParent(root) != null) root = LogicalTreeHelper.GetParent(root);
            return Walk(root).OfType<TextBox>().Where(t => t.IsEnabled && !t.IsReadOnly && t.IsVisible);
        }

        private static IEnumerable<DependencyObject> Walk(DependencyObject d)
        {
            yield return d;
            foreach (object child in LogicalTreeHelper.GetChildren(d))
                if (child is DependencyObject)
                    foreach (DependencyObject x in Walk((DependencyObject)child)) yield return x;
        }
    }

    /// <summary>Turns on spelling marks as the person types in the page's text boxes.</summary>
    public class RapidSpellAsYouType : FrameworkElement
    {
        public RapidSpellAsYouType()
        {
            Visibility = Visibility.Collapsed;
            // Turns on WPF's built-in SpellCheck for the text boxes found when the element loads,
            // so underlining comes from WPF's own checker and dictionaries, not from RapidSpell's
            // engine.
            Loaded += (s, e) => { foreach (TextBox t in Page.TextBoxes(this)) SpellCheck.SetIsEnabled(t, true); };
        }
    }

    /// <summary>Checks the page's text boxes word by word in a dialog.</summary>
    public class RapidSpellDialog : FrameworkElement
    {
        private readonly Checker _checker = new Checker();

        public RapidSpellDialog() { Visibility = Visibility.Collapsed; }

        public void Check()
        {
            foreach (TextBox box in Page.TextBoxes(this).ToList())
            {
                int pos = 0;
                for (Problem p = _checker.Find(box.Text, pos).FirstOrDefault(); p != null; p = _checker.Find(box.Text, pos).FirstOrDefault())
                {
                    box.Focus();
                    box.Select(p.Start, p.Length);
                    string change;
                    switch (Ask(p, out change))
                    {
                        case "Cancel": return;
                        case "Ignore All": _checker.IgnoredAll.Add(p.Word); break;
                        case "Add": _checker.AddToUserDictionary(p.Word); break;
                        case "Change":
                            box.Select(p.Start, p.Length);
                            box.SelectedText = change;
                            pos = p.Start + change.Length;
                            break;
                        default: pos = p.Start + p.Length; break;
                    }
                }
            }
            MessageBox.Show(Window.GetWindow(this), "The spelling check is complete.", "Spelling");
        }

        private string Ask(Problem p, out string change)
        {
            List<string> suggestions = p.Duplicate ? new List<string>() : _checker.Suggest(p.Word);
            string choice = "Cancel";
            TextBox edit = new TextBox { Text = p.Duplicate ? "" : suggestions.FirstOrDefault() ?? p.Word, Margin = new Thickness(4) };
            ListBox list = new ListBox { ItemsSource = suggestions, Height = 140, Margin = new Thickness(4) };
            list.SelectionChanged += (s, e) => { if (list.SelectedItem != null) edit.Text = (string)list.SelectedItem; };
            StackPanel buttons = new StackPanel { Margin = new Thickness(4) };
            Window w = new Window { Title = "Spelling", Width = 420, Height = 300, WindowStartupLocation = WindowStartupLocation.CenterOwner, Owner = Window.GetWindow(this) };
            foreach (string b in new[] { "Ignore", "Ignore All", "Add", "Change", "Cancel" })
            {
                Button button = new Button { Content = p.Duplicate && b == "Change" ? "Remove duplicate word" : b, Margin = new Thickness(2) };
                string name = b;
                button.Click += (s, e) => { choice = name; w.Close(); };
                buttons.Children.Add(button);
            }
            StackPanel left = new StackPanel { Width = 260 };
            left.Children.Add(new TextBlock { Text = (p.Duplicate ? "Repeated word: " : "Not in dictionary: ") + p.Word, Margin = new Thickness(4) });
            left.Children.Add(edit);
            left.Children.Add(list);
            DockPanel panel = new DockPanel();
            DockPanel.SetDock(buttons, Dock.Right);
            panel.Children.Add(buttons);
            panel.Children.Add(left);
            w.Content = panel;
            w.ShowDialog();
            change = edit.Text;
            return choice;
        }
    }
}
