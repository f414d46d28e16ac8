// Stand-in for the formula evaluation of Infragistics.Win.UltraWinCalcManager and
// Infragistics.Win.CalcEngine: Calculate evaluates one spreadsheet-style formula (numbers,
// "text", TRUE/FALSE, + - * / ^ & % = <> < > <= >=, parentheses and the functions
// IF AND OR NOT MIN MAX SUM ABS ROUND INT) and returns its value. Numbers are decimals.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;

namespace Infragistics.Win.CalcEngine
{
    public struct UltraCalcValue
    {
        internal UltraCalcValue(object value) { Value = value; }
        /// <summary>A decimal, a string or a boolean.</summary>
        public object Value { get; }
        public override string ToString() => Convert.ToString(Value);
    }
}

namespace Infragistics.Win.UltraWinCalcManager
{
    using Infragistics.Win.CalcEngine;

    public class UltraCalcManager : Component
    {
        /// <summary>Evaluates a formula; a formula that can't be read or worked out throws.</summary>
        public UltraCalcValue Calculate(string formula)
        {
            var p = new Parser(formula ?? "");
            var f = p.Expression();
            if (p.More) throw new FormatException("Unexpected '" + p.Rest + "' in formula.");
            return new UltraCalcValue(f());
        }

        sealed class Parser
        {
            readonly string s;
            int i;
            public Parser(string text) { s = text; }

            public bool More { get { Skip(); return i < s.Length; } }
            public string Rest => s.Substring(i);
            void Skip() { while (i < s.Length && char.IsWhiteSpace(s[i])) i++; }

            bool Take(string op)
            {
                Skip();
                if (string.Compare(s, i, op, 0, op.Length, StringComparison.Ordinal) != 0) return false;
                // "<" must not take the first half of "<=" or "<>".
                if ((op == "<" || op == ">") && i + 1 < s.Length && (s[i + 1] == '=' || (op == "<" && s[i + 1] == '>'))) return false;
                i += op.Length;
                return true;
            }

            void Expect(string op) { if (!Take(op)) throw new FormatException("'" + op + "' expected at position " + (i + 1) + " of the formula."); }

            // Each rule returns the part it read as a function, so IF works out only the branch it takes.
            public Func<object> Expression()
            {
                var a = Concat();
                while (true)
                {
                    string op = new[] { "<=", ">=", "<>", "=", "<", ">" }.FirstOrDefault(Take);
                    if (op == null) return a;
                    var l = a;
                    var r = Concat();
                    a = () =>
                    {
                        int c = Compare(l(), r());
                        return op == "=" ? c == 0 : op == "<>" ? c != 0 : op == "<" ? c < 0 : op == ">" ? c > 0 : op == "<=" ? c <= 0 : c >= 0;
                    };
                }
            }

            Func<object> Concat()
            {
                var a = Sum();
                while (Take("&")) { var l = a; var r = Sum(); a = () => Text(l()) + Text(r()); }
                return a;
            }

            Func<object> Sum()
            {
                var a = Product();
                while (true)
                {
                    var l = a;
                    if (Take("+")) { var r = Product(); a = () => Num(l()) + Num(r()); }
                    else if (Take("-")) { var r = Product(); a = () => Num(l()) - Num(r()); }
                    else return a;
                }
            }

            Func<object> Product()
            {
                var a = Power();
                while (true)
                {
                    var l = a;
                    // Dividing by zero throws DivideByZeroException here, while an Excel-style
                    // engine gives a #DIV/0! error value instead.
                    if (Take("*")) { var r = Power(); a = () => Num(l()) * Num(r()); }
                    else if (Take("/")) { var r = Power(); a = () => Num(l()) / Num(r()); }
                    else return a;
                }
            }

            Func<object> Power()
            {
                var a = Unary();
                while (Take("^")) { var l = a; var r = Unary(); a = () => (decimal)Math.Pow((double)Num(l()), (double)Num(r())); }
                return a;
            }

            Func<object> Unary()
            {
                if (Take("-")) { var r = Unary(); return () => -Num(r()); }
                if (Take("+")) { var r = Unary(); return () => Num(r()); }
                var a = Primary();
                while (Take("%")) { var l = a; a = () => Num(l()) / 100; }
                return a;
            }

            Func<object> Primary()
            {
                Skip();
                if (i >= s.Length) throw new FormatException("The formula ends too early.");
                char ch = s[i];
                if (Take("(")) { var v = Expression(); Expect(")"); return v; }
                if (ch == '"')
                {
                    // Text ends at the next quote mark, so a doubled quote, which spreadsheet
                    // formulas use for a literal quote, is not read as one. For "a""b", the text
                    // is a, and Calculate then throws on the unexpected "b".
                    int end = s.IndexOf('"', i + 1);
                    if (end < 0) throw new FormatException("Unclosed text in formula.");
                    string t = s.Substring(i + 1, end - i - 1);
                    i = end + 1;
                    return () => t;
                }
                if (char.IsDigit(ch) || ch == '.')
                {
                    int start = i;
                    while (i < s.Length && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    if (i < s.Length && (s[i] == 'E' || s[i] == 'e') && i + 1 < s.Length && (char.IsDigit(s[i + 1]) || s[i + 1] == '-' || s[i + 1] == '+'))
                        for (i += 2; i < s.Length && char.IsDigit(s[i]); i++) { }
                    object d = decimal.Parse(s.Substring(start, i - start), NumberStyles.Float, CultureInfo.InvariantCulture);
                    return () => d;
                }
                if (char.IsLetter(ch))
                {
                    int start = i;
                    while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_')) i++;
                    string name = s.Substring(start, i - start).ToUpperInvariant();
                    if (Take("(")) return Call(name);
                    if (name == "TRUE" || name == "FALSE") { object b = name == "TRUE"; return () => b; }
                    throw new FormatException("Unknown name '" + name + "' in formula.");
                }
                throw new FormatException("Unexpected '" + ch + "' in formula.");
            }

            Func<object> Call(string name)
            {
                var args = new List<Func<object>>();
                if (!Take(")"))
                {
                    do args.Add(Expression()); while (Take(","));
                    Expect(")");
                }
                int count = args.Count;
                if (name == "IF" && (count == 2 || count == 3))
                    return () => Bool(args[0]()) ? args[1]() : count == 3 ? args[2]() : false;
                Func<IEnumerable<decimal>> n = () => args.Select(a => Num(a()));
                Func<decimal> one = () => count == 1 ? Num(args[0]()) : throw new FormatException(name + " takes one value.");
                switch (name)
                {
                    case "AND": return () => args.All(a => Bool(a()));
                    case "OR": return () => args.Any(a => Bool(a()));
                    case "NOT": return () => !Bool(count == 1 ? args[0]() : throw new FormatException("NOT takes one value."));
                    case "MIN": return () => n().Min();
                    case "MAX": return () => n().Max();
                    case "SUM": return () => n().Sum();
                    case "ABS": return () => Math.Abs(one());
                    case "INT": return () => Math.Floor(one());
                    // A negative digit count makes Math.Round throw ArgumentOutOfRangeException,
                    // so ROUND(1234,-2) fails here, while spreadsheet ROUND gives 1200.
                    case "ROUND": return () => Math.Round(Num(args[0]()), count > 1 ? (int)Num(args[1]()) : 0, MidpointRounding.AwayFromZero);
                    default: throw new FormatException("Unknown function '" + name + "' in formula.");
                }
            }

            static decimal Num(object v) =>
                v is decimal d ? d : v is bool b ? (b ? 1 : 0)
                : decimal.TryParse((string)v, NumberStyles.Float, CultureInfo.InvariantCulture, out var p) ? p
                : throw new FormatException("'" + v + "' is not a number.");

            static bool Bool(object v) => v is bool b ? b : Num(v) != 0;
            static string Text(object v) => v is bool b ? (b ? "TRUE" : "FALSE") : Convert.ToString(v, CultureInfo.InvariantCulture);

            static int Compare(object a, object b) =>
                a is string || b is string ? string.Compare(Text(a), Text(b), StringComparison.OrdinalIgnoreCase) : Num(a).CompareTo(Num(b));
        }
    }
}
