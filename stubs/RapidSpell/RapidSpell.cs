// Stand-in for the RapidSpell spell checker for Windows Forms (Keyoti.RapidSpell) as 003_ObnoFen
// uses it: a dialog that walks a text box's (or the word processor's) questioned words offering
// suggestions, as-you-type checking with underlines and a suggestions menu, and the coupler that
// lets both share ignored and added words.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Keyoti.RapidSpell
{
    /// <summary>
    /// Imitates a spell-checking library's Windows Forms components by working on a text box, or on
    /// the word processor through TXTextControlAdapter; both are wrapped as ITextTarget. Each
    /// component hands its settings to its own Checker. RapidSpellDialog.Check repeatedly takes the
    /// first questioned word at or after a moving position and gets a choice from Ask or a modal
    /// form. It applies that choice, passes Ignore All and Add to the coupled as-you-type checker,
    /// then rechecks that checker and raises SpellCheckFinished. RapidSpellAsYouType recomputes
    /// underlines on each text change for an AYTTextBox to draw, and builds a suggestions menu on a
    /// right click. RapidSpellAYTDialogCoupler only sets the dialog's Coupled field, so sharing
    /// runs from the dialog to the as-you-type checker.
    /// </summary>
    public enum LanguageType { English = 0 }
    public enum OperationScope { AllText = 0, SelectedText = 1 }
    public enum SuggestionsMethodType { HashingSuggestions = 0, PhoneticSuggestions = 1, Hybrid = 2 }
    /// <summary>How misspelt words are marked (this stand-in's numbering: 4 is a plain line).</summary>
    public enum UnderlineStyle { Squiggle = 0, TripleDot = 1, Dotted = 2, Dashed = 3, Solid = 4 }

    namespace Event
    {
        public class SpellCheckEventArgs : EventArgs
        {
            public SpellCheckEventArgs(bool cancelled) { Cancelled = cancelled; }
            public bool Cancelled { get; private set; }
        }

        public class SpellContextMenuEventArgs : EventArgs
        {
            public SpellContextMenuEventArgs(ContextMenuStrip menu, string word) { Menu = menu; Word = word; }
            public ContextMenuStrip Menu { get; private set; }
            public string Word { get; private set; }
        }
    }

    namespace Options
    {
        public class UserOptions
        {
            /// <summary>Where the options file is kept: beside the program, or in the user's application data.</summary>
            public enum StorageType { AppDir = 0, UserAppData = 1 }
        }
    }

    /// <summary>The texts of the dialog and its messages.</summary>
    public class DialogTexts
    {
        public string DialogTitleText { get; set; } = "Spelling";
        public string NotInDictionaryLabelText { get; set; } = "Not in dictionary:";
        public string InDictionaryLabelText { get; set; } = "In dictionary:";
        public string SuggestionsLabelText { get; set; } = "Suggestions:";
        public string FindSuggestionsLabelText { get; set; } = "Find suggestions";
        public string FindingSuggestionsLabelText { get; set; } = "Finding suggestions...";
        public string NoSuggestionsText { get; set; } = "(no suggestions)";
        public string CheckingSpellingText { get; set; } = "Checking spelling...";
        public string IgnoreButtonText { get; set; } = "Ignore";
        public string IgnoreAllButtonText { get; set; } = "Ignore All";
        public string AddButtonText { get; set; } = "Add";
        public string ChangeButtonText { get; set; } = "Change";
        public string ChangeAllButtonText { get; set; } = "Change All";
        public string CancelButtonText { get; set; } = "Cancel";
        public string ResumeButtonText { get; set; } = "Resume";
        public string UndoButtonText { get; set; } = "Undo";
        public string OptionsButtonText { get; set; } = "Options";
        public string RemoveDuplicateWordText { get; set; } = "Remove duplicate word";
        public string CheckCompletePopUpText { get; set; } = "The spelling check is complete.";
        public string CheckCompletePopUpTitle { get; set; } = "Spelling";
        public string FinishedCheckingSelectionPopUpText { get; set; } = "Finished checking the selection.";
        public string FinishedCheckingSelectionPopUpTitle { get; set; } = "Spelling";
        public string OptionsFormTitleText { get; set; }
        public string OptionsFormBasicSettingsText { get; set; }
        public string OptionsFormAdvancedSettingsText { get; set; }
        public string OptionsFormAlwaysSuggestCorrectionsText { get; set; }
        public string OptionsFormCheckAsYouTypeText { get; set; }
        public string OptionsFormIgnoreImproperCaseText { get; set; }
        public string OptionsFormIgnoreInternetAddressesText { get; set; }
        public string OptionsFormIgnoreWordsInUppercaseText { get; set; }
        public string OptionsFormIgnoreWordsWithNumbersText { get; set; }
        public string OptionsFormRecheckTextText { get; set; }
        public string OptionsFormSuggestFromMainDictionaryOnlyText { get; set; }
        public string OptionsFormUserDictionaryEditText { get; set; }
        public string OptionsFormOKText { get; set; }
        public string OptionsFormCancelText { get; set; }
        public string UserDictionaryFormTitleText { get; set; }
        public string UserDictionaryFormDictionaryLabelText { get; set; }
        public string UserDictionaryFormWordLabelText { get; set; }
        public string UserDictionaryFormContentsText { get; set; }
        public string UserDictionaryFormAddText { get; set; }
        public string UserDictionaryFormDeleteText { get; set; }
        public string UserDictionaryFormOKText { get; set; }
        public string UserDictionaryFormCancelText { get; set; }
    }

    /// <summary>A text the checker works on: a text box, or the word processor through its adapter.</summary>
    internal interface ITextTarget
    {
        string Text { get; }
        void Select(int start, int length);
        void Replace(int start, int length, string text);
        Control Control { get; }
    }

    internal sealed class TextBoxTarget : ITextTarget
    {
        private readonly TextBoxBase _box;
        public TextBoxTarget(TextBoxBase box) { _box = box; }
        public string Text { get { return _box.Text; } }
        public void Select(int start, int length) { _box.Select(start, length); }
        public void Replace(int start, int length, string text) { _box.Select(start, length); _box.SelectedText = text; }
        public Control Control { get { return _box; } }
    }

    /// <summary>Settings both the dialog and the as-you-type checker carry, handed to their checker.</summary>
    public abstract class SpellComponent : Component
    {
        internal readonly Checker Checker = new Checker();

        protected SpellComponent() { }
        protected SpellComponent(IContainer container) { if (container != null) container.Add(this); }

        public string DictFilePath { get { return Checker.DictFilePath; } set { Checker.DictFilePath = value; } }
        public string UserDictionaryFile { get { return Checker.UserDictionaryFile; } set { Checker.UserDictionaryFile = value; } }
        public bool IgnoreCapitalizedWords { get { return Checker.IgnoreCapitalizedWords; } set { Checker.IgnoreCapitalizedWords = value; } }
        public bool IgnoreWordsWithDigits { get { return Checker.IgnoreWordsWithDigits; } set { Checker.IgnoreWordsWithDigits = value; } }
        public bool IgnoreURLsAndEmailAddresses { get { return Checker.IgnoreURLsAndEmailAddresses; } set { Checker.IgnoreURLsAndEmailAddresses = value; } }
        public bool IgnoreXML { get { return Checker.IgnoreXML; } set { Checker.IgnoreXML = value; } }
        public bool CheckCompoundWords { get { return Checker.CheckCompoundWords; } set { Checker.CheckCompoundWords = value; } }
        public bool SeparateHyphenWords { get { return Checker.SeparateHyphenWords; } set { Checker.SeparateHyphenWords = value; } }
        public bool WarnDuplicates { get { return Checker.WarnDuplicates; } set { Checker.WarnDuplicates = value; } }
        public bool FindCapitalizedSuggestions { get { return Checker.FindCapitalizedSuggestions; } set { Checker.FindCapitalizedSuggestions = value; } }
        public bool IncludeUserDictionaryInSuggestions { get { return Checker.IncludeUserDictionaryInSuggestions; } set { Checker.IncludeUserDictionaryInSuggestions = value; } }
        public bool SuggestSplitWords { get { return Checker.SuggestSplitWords; } set { Checker.SuggestSplitWords = value; } }
        /// <summary>Words are looked up without regard to case here, so these two change nothing.</summary>
        public bool AllowAnyCase { get; set; }
        public bool AllowMixedCase { get; set; }
        public bool LookIntoHyphenatedText { get; set; }
        public bool CheckDisabledTextBoxes { get; set; }
        public bool CheckReadOnlyTextBoxes { get; set; }
        /// <summary>How many listed words a suggestion search looks at (kept as set).</summary>
        public int ConsiderationRange { get; set; }
        public LanguageType GUILanguage { get; set; }
        public LanguageType LanguageParser { get; set; }
        public SuggestionsMethodType SuggestionsMethod { get; set; }
        public bool V2Parser { get; set; }
        public bool OptionsEnabled { get; set; }
        public string OptionsFileName { get; set; }
        public Options.UserOptions.StorageType OptionsStorageLocation { get; set; }
    }

    /// <summary>Checks a text box, or the word processor through its adapter, word by word in a dialog.</summary>
    public class RapidSpellDialog : SpellComponent
    {
        private readonly DialogTexts _texts = new DialogTexts();

        public RapidSpellDialog() { ShowFinishedBoxAtEnd = true; Modal = true; }
        public RapidSpellDialog(IContainer container) : base(container) { ShowFinishedBoxAtEnd = true; Modal = true; }

        public event EventHandler<Event.SpellCheckEventArgs> SpellCheckFinished;

        public DialogTexts Texts { get { return _texts; } }
        public TextBoxBase TextBoxBaseToCheck { get; set; }
        public TXTextControlAdapter ThirdPartyTextComponentToCheck { get; set; }
        public OperationScope AllOperationScope { get; set; }
        public bool AlwaysShowDialog { get; set; }
        public bool ShowFinishedBoxAtEnd { get; set; }
        public bool CheckFromStartOfTextOnMultiples { get; set; }
        public bool QueryTextBoxMultiline { get; set; }
        public bool ShowContextSentence { get; set; }
        public bool ShowOptionForCheckAsYouType { get; set; }
        public bool ShowOptionsButton { get; set; }
        public bool ShowUndoButton { get; set; }
        /// <summary>The dialog is always shown modally here.</summary>
        public bool Modal { get; set; }
        public bool ModalAutoDispose { get; set; }
        public IWin32Window ModalOwner { get; set; }
        public Form MdiParent { get; set; }
        public Color BackColor { get; set; } = SystemColors.Control;
        public Color ForeColor { get; set; } = SystemColors.ControlText;
        public bool ControlBox { get; set; } = true;
        public FormBorderStyle FormBorderStyle { get; set; } = FormBorderStyle.FixedDialog;
        public Icon Icon { get; set; }
        public Point Location { get; set; }
        public bool MinimizeBox { get; set; }
        public bool ShowInTaskbar { get; set; }
        public SizeGripStyle SizeGripStyle { get; set; }
        public FormStartPosition StartPosition { get; set; } = FormStartPosition.CenterParent;
        public bool TopLevel { get; set; } = true;
        public bool TopMost { get; set; }

        internal RapidSpellAsYouType Coupled { get; set; }

        // What the person chose for one questioned word.
        internal enum Choice { Ignore, IgnoreAll, Add, Change, ChangeAll, Cancel }

        /// <summary>Asks about one word; returns the choice and the replacement. Tests may set this.</summary>
        internal Func<Problem, List<string>, Tuple<Choice, string>> Ask;

        /// <summary>Walks the text's questioned words, then tells how it ended (SpellCheckFinished).</summary>
        public void Check()
        {
            ITextTarget target = TextBoxBaseToCheck != null ? new TextBoxTarget(TextBoxBaseToCheck) : (ITextTarget)ThirdPartyTextComponentToCheck;
            if (target == null) throw new InvalidOperationException("Nothing to check: set TextBoxBaseToCheck or ThirdPartyTextComponentToCheck.");
            if (Coupled != null) Checker.IgnoredAll.UnionWith(Coupled.Checker.IgnoredAll);
            bool cancelled = false;
            int pos = 0;
            for (Problem p = Checker.Find(target.Text, pos).FirstOrDefault(); p != null; p = Checker.Find(target.Text, pos).FirstOrDefault())
            {
                target.Select(p.Start, p.Length);
                Tuple<Choice, string> answer = (Ask ?? ShowDialog)(p, p.Duplicate ? new List<string>() : Checker.Suggest(p.Word));
                switch (answer.Item1)
                {
                    case Choice.Cancel: cancelled = true; break;
                    case Choice.Ignore: pos = p.Start + p.Length; break;
                    case Choice.IgnoreAll: Checker.IgnoredAll.Add(p.Word); Share(c => c.IgnoredAll.Add(p.Word)); break;
                    case Choice.Add: Checker.AddToUserDictionary(p.Word); Share(c => c.AddToUserDictionary(p.Word)); break;
                    case Choice.Change:
                        target.Replace(p.Start, p.Length, answer.Item2);
                        pos = p.Start + answer.Item2.Length;
                        break;
                    case Choice.ChangeAll:
                        foreach (Problem same in Checker.Find(target.Text, p.Start).Where(x => string.Equals(x.Word, p.Word, StringComparison.Ordinal)).Reverse().ToList())
                            target.Replace(same.Start, same.Length, answer.Item2);
                        pos = p.Start + answer.Item2.Length;
                        break;
                }
                if (cancelled) break;
                if (p.Duplicate && answer.Item1 == Choice.Change && answer.Item2.Length == 0 && p.Start > 0 && target.Text[p.Start - 1] == ' ')
                    target.Replace(p.Start - 1, 1, "");
            }
            if (Coupled != null) Coupled.Recheck();
            if (!cancelled && ShowFinishedBoxAtEnd && Ask == null) MessageBox.Show(Texts.CheckCompletePopUpText, Texts.CheckCompletePopUpTitle);
            if (SpellCheckFinished != null) SpellCheckFinished(this, new Event.SpellCheckEventArgs(cancelled));
        }

        private void Share(Action<Checker> a) { if (Coupled != null) a(Coupled.Checker); }

        private Tuple<Choice, string> ShowDialog(Problem p, List<string> suggestions)
        {
            Choice choice = Choice.Cancel;
            using (Form f = new Form { Text = Texts.DialogTitleText, Width = 420, Height = 300, BackColor = BackColor, ForeColor = ForeColor, ControlBox = ControlBox,
                FormBorderStyle = FormBorderStyle, MinimizeBox = MinimizeBox, MaximizeBox = false, ShowInTaskbar = ShowInTaskbar, SizeGripStyle = SizeGripStyle,
                StartPosition = StartPosition, TopMost = TopMost, Location = Location })
            {
                if (Icon != null) f.Icon = Icon;
                Label what = new Label { Text = (p.Duplicate ? Texts.RemoveDuplicateWordText : Texts.NotInDictionaryLabelText) + " " + p.Word, Left = 10, Top = 10, Width = 390 };
                TextBox change = new TextBox { Left = 10, Top = 35, Width = 250, Text = p.Duplicate ? "" : suggestions.FirstOrDefault() ?? p.Word };
                Label sl = new Label { Text = Texts.SuggestionsLabelText, Left = 10, Top = 62, Width = 250 };
                ListBox list = new ListBox { Left = 10, Top = 82, Width = 250, Height = 160 };
                if (suggestions.Count == 0) list.Items.Add(Texts.NoSuggestionsText); else list.Items.AddRange(suggestions.ToArray());
                list.SelectedIndexChanged += (s, e) => { if (suggestions.Count > 0 && list.SelectedItem != null) change.Text = (string)list.SelectedItem; };
                f.Controls.AddRange(new Control[] { what, change, sl, list });
                int top = 35;
                foreach (var b in new[] { Tuple.Create(Texts.IgnoreButtonText, Choice.Ignore), Tuple.Create(Texts.IgnoreAllButtonText, Choice.IgnoreAll),
                    Tuple.Create(Texts.AddButtonText, Choice.Add), Tuple.Create(p.Duplicate ? Texts.RemoveDuplicateWordText : Texts.ChangeButtonText, Choice.Change),
                    Tuple.Create(Texts.ChangeAllButtonText, Choice.ChangeAll), Tuple.Create(Texts.CancelButtonText, Choice.Cancel) })
                {
                    Button button = new Button { Text = b.Item1, Left = 275, Top = top, Width = 120 };
                    Choice c = b.Item2;
                    button.Click += (s, e) => { choice = c; f.Close(); };
                    if (c == Choice.ChangeAll && p.Duplicate) button.Enabled = false;
                    f.Controls.Add(button);
                    top += 32;
                }
                f.ShowDialog(ModalOwner);
                return Tuple.Create(choice, change.Text);
            }
        }
    }

    /// <summary>Marks questioned words while the person types, and offers suggestions on a right click.</summary>
    public class RapidSpellAsYouType : SpellComponent
    {
        private object _component;
        private ITextTarget _target;

        public RapidSpellAsYouType() { Init(); }
        public RapidSpellAsYouType(IContainer container) : base(container) { Init(); }

        private void Init()
        {
            CheckAsYouType = ShowSuggestionsContextMenu = ShowAddMenuOption = true;
            AddMenuText = "Add";
            IgnoreAllMenuText = "Ignore All";
            RemoveDuplicateWordText = "Remove duplicate word";
            UnderlineColor = Color.Red;
        }

        public event EventHandler<Event.SpellContextMenuEventArgs> SpellContextMenuRequest;

        public bool CheckAsYouType { get; set; }
        public bool ShowSuggestionsContextMenu { get; set; }
        public bool ShowSuggestionsWhenTextIsSelected { get; set; }
        public bool ShowAddMenuOption { get; set; }
        public bool ShowCutCopyPasteMenuOnTextBoxBase { get; set; }
        public bool ContextMenuStripEnabled { get; set; }
        public bool AutoCorrectEnabled { get; set; }
        public bool UpdateAllTextBoxes { get; set; }
        public string AddMenuText { get; set; }
        public string IgnoreAllMenuText { get; set; }
        public string RemoveDuplicateWordText { get; set; }
        public Color UnderlineColor { get; set; }
        public UnderlineStyle UnderlineStyle { get; set; }
        /// <summary>Same as TextComponent, for a plain text box.</summary>
        public TextBoxBase TextBoxBase { get { return _component as TextBoxBase; } set { TextComponent = value; } }

        /// <summary>The text box (or word processor adapter) being checked; null stops checking.</summary>
        public object TextComponent
        {
            get { return _component; }
            set
            {
                if (_target != null)
                {
                    _target.Control.TextChanged -= OnTextChanged;
                    _target.Control.MouseUp -= OnMouseUp;
                    AYTTextBox old = _target.Control as AYTTextBox;
                    if (old != null) old.Underlined = null;
                }
                _component = value;
                _target = value is TextBoxBase ? new TextBoxTarget((TextBoxBase)value) : value as ITextTarget;
                if (_target == null || _target.Control == null) { _target = null; return; }
                _target.Control.TextChanged += OnTextChanged;
                _target.Control.MouseUp += OnMouseUp;
                Recheck();
            }
        }

        private void OnTextChanged(object sender, EventArgs e) { Recheck(); }

        /// <summary>Finds the questioned words again and has the text box underline them.</summary>
        internal void Recheck()
        {
            AYTTextBox box = _target == null ? null : _target.Control as AYTTextBox;
            if (box == null) return;
            box.Underlined = CheckAsYouType ? Checker.Find(_target.Text, 0).ToList() : new List<Problem>();
            box.UnderlineColor = UnderlineColor;
            box.UnderlineStyle = UnderlineStyle;
            box.Invalidate();
        }

        private void OnMouseUp(object sender, MouseEventArgs e)
        {
            TextBoxBase box = _target.Control as TextBoxBase;
            if (e.Button != MouseButtons.Right || !ShowSuggestionsContextMenu || box == null) return;
            if (box.SelectionLength > 0 && !ShowSuggestionsWhenTextIsSelected) return;
            int at = box.GetCharIndexFromPosition(e.Location);
            Problem p = Checker.Find(_target.Text, 0).FirstOrDefault(x => at >= x.Start && at <= x.Start + x.Length);
            if (p == null) return;
            ContextMenuStrip menu = new ContextMenuStrip();
            ITextTarget target = _target;
            if (p.Duplicate)
                menu.Items.Add(RemoveDuplicateWordText, null, (s, a) => target.Replace(p.Start > 0 ? p.Start - 1 : p.Start, p.Length + (p.Start > 0 ? 1 : 0), ""));
            else
            {
                foreach (string suggestion in Checker.Suggest(p.Word))
                {
                    string word = suggestion;
                    menu.Items.Add(word, null, (s, a) => target.Replace(p.Start, p.Length, word));
                }
                menu.Items.Add(new ToolStripSeparator());
                menu.Items.Add(IgnoreAllMenuText, null, (s, a) => { Checker.IgnoredAll.Add(p.Word); Recheck(); });
                if (ShowAddMenuOption) menu.Items.Add(AddMenuText, null, (s, a) => { Checker.AddToUserDictionary(p.Word); Recheck(); });
            }
            AYTTextBox ayt = box as AYTTextBox;
            if (ShowCutCopyPasteMenuOnTextBoxBase || ayt != null && ayt.ShowCutCopyPasteContextMenuStrip)
            {
                menu.Items.Add(new ToolStripSeparator());
                menu.Items.Add("Cut", null, (s, a) => box.Cut());
                menu.Items.Add("Copy", null, (s, a) => box.Copy());
                menu.Items.Add("Paste", null, (s, a) => box.Paste());
            }
            if (SpellContextMenuRequest != null) SpellContextMenuRequest(this, new Event.SpellContextMenuEventArgs(menu, p.Word));
            if (ayt != null && ayt.GetFocusOnContextMenu) box.Focus();
            menu.Show(box, e.Location);
        }
    }

    /// <summary>Lets a dialog and an as-you-type checker share the words ignored or added in either.</summary>
    public class RapidSpellAYTDialogCoupler : Component
    {
        private RapidSpellDialog _dialog;
        private RapidSpellAsYouType _ayt;

        public RapidSpellDialog RapidSpellDialog { get { return _dialog; } set { _dialog = value; Couple(); } }
        public RapidSpellAsYouType RapidSpellAsYouType { get { return _ayt; } set { _ayt = value; Couple(); } }

        private void Couple() { if (_dialog != null) _dialog.Coupled = _ayt; }
    }

    /// <summary>A text box that underlines the words its as-you-type checker questions.</summary>
    public class AYTTextBox : TextBox
    {
        internal List<Problem> Underlined;
        internal Color UnderlineColor = Color.Red;
        internal UnderlineStyle UnderlineStyle;

        public ContextMenu ContextMenuDefault { get; set; }
        public ContextMenuStrip ContextMenuStripDefault { get; set; }
        public bool GetFocusOnContextMenu { get; set; }
        public bool ShowCutCopyPasteContextMenu { get; set; }
        public bool ShowCutCopyPasteContextMenuStrip { get; set; }
        /// <summary>Pixels to move the underline down.</summary>
        public int UnderlineYOffset { get; set; }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            if (m.Msg == 0x000F && Underlined != null && Underlined.Count > 0 && IsHandleCreated) DrawUnderlines();
        }

        private void DrawUnderlines()
        {
            using (Graphics g = CreateGraphics())
            using (Pen pen = new Pen(UnderlineColor))
            {
                if (UnderlineStyle == UnderlineStyle.Dotted || UnderlineStyle == UnderlineStyle.TripleDot) pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot;
                if (UnderlineStyle == UnderlineStyle.Dashed) pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
                int h = Font.Height;
                foreach (Problem p in Underlined.Where(x => x.Start + x.Length <= TextLength))
                {
                    Point a = GetPositionFromCharIndex(p.Start), b = GetPositionFromCharIndex(p.Start + p.Length - 1);
                    int x2 = b.X + TextRenderer.MeasureText(Text.Substring(p.Start + p.Length - 1, 1), Font).Width, y = a.Y + h + UnderlineYOffset - 2;
                    if (UnderlineStyle != UnderlineStyle.Squiggle) { g.DrawLine(pen, a.X, y, x2, y); continue; }
                    for (int x = a.X; x < x2; x += 4) g.DrawLines(pen, new[] { new Point(x, y), new Point(x + 2, y - 2), new Point(x + 4, y) });
                }
            }
        }
    }

    /// <summary>Hands the word processor's text (the main text, or a header or footer) to the checkers.</summary>
    public class TXTextControlAdapter : ITextTarget
    {
        private TXTextControl.TextControl _tx;
        private TXTextControl.HeaderFooter _active;

        public TXTextControl.TextControl TextControl
        {
            get { return _tx; }
            set
            {
                _tx = value;
                if (value == null) return;
                value.HeaderFooterActivated += (s, e) => _active = e.HeaderFooter;
                value.HeaderFooterDeactivated += (s, e) => _active = null;
            }
        }

        public TXTextControl.HeaderFooter HeaderFooter { get; set; }
        /// <summary>Frames hold no text of their own here.</summary>
        public TXTextControl.TextFrame TextFrame { get; set; }
        /// <summary>Check the header or footer being edited instead of the main text.</summary>
        public bool WorkWithCurrentlyActiveElementOnly { get; set; }
        public ContextMenu ContextMenuDefault { get; set; }

        private TXTextControl.Selection Selection
        {
            get
            {
                TXTextControl.HeaderFooter hf = HeaderFooter ?? (WorkWithCurrentlyActiveElementOnly ? _active : null);
                return hf != null ? hf.Selection : _tx.Selection;
            }
        }

        string ITextTarget.Text
        {
            get
            {
                TXTextControl.Selection s = Selection;
                int start = s.Start, length = s.Length;
                s.Length = 0;
                string text = s.Text;
                s.Start = start;
                s.Length = length;
                return text;
            }
        }

        void ITextTarget.Select(int start, int length) { Selection.Start = start; Selection.Length = length; }
        void ITextTarget.Replace(int start, int length, string text) { Selection.Start = start; Selection.Length = length; Selection.Text = text; }
        Control ITextTarget.Control { get { return _tx; } }
    }
}
