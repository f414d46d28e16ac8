// Stand-in for the RapidSpell spell checker: the checking itself, shared by the Windows Forms and
// WPF stand-ins. Words are looked up in the English word list that ships as words.txt (or a word
// list file named by DictFilePath) and in the user's dictionary file; suggestions are the listed
// words one or two edits away.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace Keyoti.RapidSpell
{
    /// <summary>A word the checker questions: misspelt, or a repeat of the word before it.</summary>
    internal sealed class Problem
    {
        public int Start, Length;
        public string Word;
        public bool Duplicate;
    }

    internal sealed class Checker
    {
        private static HashSet<string> _builtIn;
        private static readonly Dictionary<string, HashSet<string>> Files = new Dictionary<string, HashSet<string>>(StringComparer.OrdinalIgnoreCase);
        private HashSet<string> _user = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        private string _userFile;

        public readonly HashSet<string> IgnoredAll = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        public string DictFilePath;
        public bool IgnoreCapitalizedWords, IgnoreWordsWithDigits = true, IgnoreURLsAndEmailAddresses = true, IgnoreXML, CheckCompoundWords,
            SeparateHyphenWords = true, WarnDuplicates = true, FindCapitalizedSuggestions = true, IncludeUserDictionaryInSuggestions = true, SuggestSplitWords = true;

        private static HashSet<string> Read(TextReader r)
        {
            HashSet<string> words = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            for (string l = r.ReadLine(); l != null; l = r.ReadLine()) if (l.Trim().Length > 0) words.Add(l.Trim());
            return words;
        }

        private HashSet<string> Main
        {
            get
            {
                if (!string.IsNullOrEmpty(DictFilePath) && File.Exists(DictFilePath))
                {
                    HashSet<string> w;
                    if (!Files.TryGetValue(DictFilePath, out w)) using (StreamReader r = new StreamReader(DictFilePath)) Files[DictFilePath] = w = Read(r);
                    return w;
                }
                if (_builtIn == null)
                    using (StreamReader r = new StreamReader(typeof(Checker).Assembly.GetManifestResourceStream("words.txt"), Encoding.ASCII)) _builtIn = Read(r);
                return _builtIn;
            }
        }

        /// <summary>The user's own words, kept one a line in this file (null: in the application data folder).</summary>
        public string UserDictionaryFile
        {
            get { return _userFile ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RapidSpell", "userdict.txt"); }
            set { _userFile = string.IsNullOrEmpty(value) ? null : value; _user = null; }
        }

        private HashSet<string> User
        {
            get
            {
                if (_user == null)
                {
                    if (File.Exists(UserDictionaryFile)) using (StreamReader r = new StreamReader(UserDictionaryFile)) _user = Read(r);
                    else _user = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                }
                return _user;
            }
        }

        public void AddToUserDictionary(string word)
        {
            if (!User.Add(word)) return;
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(UserDictionaryFile)));
            File.AppendAllText(UserDictionaryFile, word + Environment.NewLine);
        }

        private bool Known(string w) { return Main.Contains(w) || User.Contains(w); }

        public bool IsCorrect(string word)
        {
            string w = word.Trim('\'');
            if (w.Length == 0 || IgnoredAll.Contains(w) || Known(w)) return true;
            if (w.EndsWith("'s", StringComparison.OrdinalIgnoreCase) && Known(w.Substring(0, w.Length - 2))) return true;
            if (IgnoreWordsWithDigits && w.Any(char.IsDigit)) return true;
            if (IgnoreCapitalizedWords && w.Length > 1 && w.All(c => !char.IsLetter(c) || char.IsUpper(c))) return true;
            if (w.Contains('-') && SeparateHyphenWords) return w.Split('-').All(p => p.Length == 0 || IsCorrect(p));
            if (CheckCompoundWords)
                for (int i = 2; i <= w.Length - 2; i++) if (Known(w.Substring(0, i)) && Known(w.Substring(i))) return true;
            return false;
        }

        private static readonly Regex Token = new Regex(@"(https?://|www\.)[^\s<>]*[^\s<>.,;:!?)]|[\w.+\-]+@[\w\-]+(\.[\w\-]+)+|<[^>]*>|[\p{L}\p{N}][\p{L}\p{N}'\-]*", RegexOptions.Compiled | RegexOptions.IgnoreCase);

        /// <summary>The questioned words of the text from a position on, in order.</summary>
        public IEnumerable<Problem> Find(string text, int from)
        {
            string last = null;
            foreach (Match m in Token.Matches(text))
            {
                string w = m.Value;
                if (w.StartsWith("<")) { if (!IgnoreXML) last = null; continue; }
                if (w.Contains("@") || w.Contains("://") || w.StartsWith("www.", StringComparison.OrdinalIgnoreCase))
                {
                    if (!IgnoreURLsAndEmailAddresses && m.Index >= from) yield return new Problem { Start = m.Index, Length = w.Length, Word = w };
                    continue;
                }
                w = w.TrimEnd('\'', '-');
                bool dup = WarnDuplicates && last != null && string.Equals(last, w, StringComparison.OrdinalIgnoreCase) && w.Any(char.IsLetter);
                last = w;
                if (m.Index < from) continue;
                if (dup) yield return new Problem { Start = m.Index, Length = w.Length, Word = w, Duplicate = true };
                else if (!IsCorrect(w)) yield return new Problem { Start = m.Index, Length = w.Length, Word = w };
            }
        }

        private const string Letters = "abcdefghijklmnopqrstuvwxyz'";

        // Swapped letters come first: they are the likeliest slip.
        private static IEnumerable<string> Edits(string w)
        {
            for (int i = 0; i < w.Length - 1; i++) yield return w.Substring(0, i) + w[i + 1] + w[i] + w.Substring(i + 2);
            for (int i = 0; i <= w.Length; i++)
            {
                if (i < w.Length) yield return w.Remove(i, 1);
                foreach (char c in Letters)
                {
                    if (i < w.Length) yield return w.Substring(0, i) + c + w.Substring(i + 1);
                    yield return w.Insert(i, c.ToString());
                }
            }
        }

        /// <summary>Listed words one edit away, else two; word splits; cased like the word when it starts with a capital.</summary>
        public List<string> Suggest(string word, int max = 8)
        {
            string w = word.ToLowerInvariant();
            Func<string, bool> known = s => Main.Contains(s) || IncludeUserDictionaryInSuggestions && User.Contains(s);
            List<string> found = Edits(w).Where(known).Distinct().ToList();
            if (found.Count == 0 && w.Length < 15)
                found = Edits(w).Distinct().SelectMany(Edits).Where(known).Distinct().ToList();
            // The order of finding (swaps first) is kept; words that keep the first letter go before the rest.
            found = found.Where(s => s[0] == w[0]).Concat(found.Where(s => s[0] != w[0])).ToList();
            if (SuggestSplitWords)
                for (int i = 1; i < w.Length; i++)
                    if (known(w.Substring(0, i)) && known(w.Substring(i)) && (i > 1 || w[0] == 'a' || w[0] == 'i')) found.Insert(0, w.Substring(0, i) + " " + w.Substring(i));
            if (FindCapitalizedSuggestions && word.Length > 0 && char.IsUpper(word[0]))
                found = found.Select(s => char.ToUpperInvariant(s[0]) + s.Substring(1)).ToList();
            return found.Distinct().Take(max).ToList();
        }
    }
}
