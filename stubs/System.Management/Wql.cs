// Stands in for the WMI query engine: parses "SELECT * | Prop, ... FROM Class [WHERE condition]" and answers it
// from the class providers (WmiClasses*.cs). The condition takes = <> != < > <= >=, LIKE, IS [NOT] NULL, AND, OR,
// NOT and parentheses; strings in '...' or "...". A blank, malformed or unknown query fails with ManagementException.
using System.Collections.Generic;
using System.Globalization;
using System.Management.Providers;
using System.Text;
using System.Text.RegularExpressions;

namespace System.Management
{
    internal sealed class Wql
    {
        private readonly List<string> tokens = new List<string>();
        private int pos;

        private Wql(string text)
        {
            int i = 0;
            while (i < text.Length)
            {
                char c = text[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '\'' || c == '"')
                {
                    var sb = new StringBuilder("'");
                    int j = i + 1;
                    for (; ; j++)
                    {
                        if (j >= text.Length) throw Invalid();
                        if (text[j] == '\\' && j + 1 < text.Length) { sb.Append(text[++j]); continue; }
                        if (text[j] == c) break;
                        sb.Append(text[j]);
                    }
                    tokens.Add(sb.ToString());
                    i = j + 1;
                }
                else if ("<>!=".IndexOf(c) >= 0)
                {
                    string two = i + 1 < text.Length ? text.Substring(i, 2) : "";
                    if (two == "<>" || two == "!=" || two == "<=" || two == ">=") { tokens.Add(two); i += 2; }
                    else if (c == '!') throw Invalid();
                    else { tokens.Add(c.ToString()); i++; }
                }
                else if ("(),*".IndexOf(c) >= 0) { tokens.Add(c.ToString()); i++; }
                else
                {
                    int j = i;
                    while (j < text.Length && !char.IsWhiteSpace(text[j]) && "'\"<>!=(),*".IndexOf(text[j]) < 0) j++;
                    tokens.Add(text.Substring(i, j - i));
                    i = j;
                }
            }
        }

        private static ManagementException Invalid() => new ManagementException(ManagementStatus.InvalidQuery, "Invalid query");

        private string Peek => pos < tokens.Count ? tokens[pos] : null;
        private bool Is(string word) => Peek != null && !Peek.StartsWith("'") && string.Equals(Peek, word, StringComparison.OrdinalIgnoreCase);
        private string Next() { if (pos >= tokens.Count) throw Invalid(); return tokens[pos++]; }
        private void Expect(string word) { if (!Is(word)) throw Invalid(); pos++; }

        private static bool IsName(string t) => t != null && Regex.IsMatch(t, "^[A-Za-z_][A-Za-z0-9_]*$");

        internal static List<ManagementObject> Run(string ns, string text)
        {
            var q = new Wql(text ?? "");
            q.Expect("SELECT");
            List<string> selected = null;
            if (q.Is("*")) q.pos++;
            else
            {
                selected = new List<string>();
                do
                {
                    string name = q.Next();
                    if (!IsName(name)) throw Invalid();
                    selected.Add(name);
                } while (q.Is(",") && q.pos++ >= 0);
            }
            q.Expect("FROM");
            string className = q.Next();
            if (!IsName(className)) throw Invalid();
            Func<ManagementBaseObject, bool> where = null;
            if (q.Is("WHERE")) { q.pos++; where = q.ParseOr(); }
            if (q.Peek != null) throw Invalid();
            WmiClassProvider provider = WmiClassProvider.Find(ns, className);
            if (provider == null) throw new ManagementException(ManagementStatus.InvalidClass, "Invalid class");
            if (selected != null)
                foreach (string name in selected)
                    if (!provider.HasProperty(name)) throw Invalid();
            return provider.GetInstances(where, selected);
        }

        private Func<ManagementBaseObject, bool> ParseOr()
        {
            var left = ParseAnd();
            while (Is("OR")) { pos++; var l = left; var r = ParseAnd(); left = o => l(o) || r(o); }
            return left;
        }

        private Func<ManagementBaseObject, bool> ParseAnd()
        {
            var left = ParseNot();
            while (Is("AND")) { pos++; var l = left; var r = ParseNot(); left = o => l(o) && r(o); }
            return left;
        }

        private Func<ManagementBaseObject, bool> ParseNot()
        {
            if (Is("NOT")) { pos++; var inner = ParseNot(); return o => !inner(o); }
            if (Is("(")) { pos++; var inner = ParseOr(); Expect(")"); return inner; }
            return ParseComparison();
        }

        private Func<ManagementBaseObject, bool> ParseComparison()
        {
            string name = Next();
            if (!IsName(name)) throw Invalid();
            if (Is("IS"))
            {
                pos++;
                bool not = Is("NOT");
                if (not) pos++;
                Expect("NULL");
                return o => (Value(o, name) == null) != not;
            }
            if (Is("NOT") || Is("LIKE"))
            {
                bool not = Is("NOT");
                if (not) { pos++; Expect("LIKE"); } else pos++;
                string pattern = Next();
                if (!pattern.StartsWith("'")) throw Invalid();
                var regex = LikeToRegex(pattern.Substring(1));
                return o => { object v = Value(o, name); return v != null && regex.IsMatch(Text(v)) != not; };
            }
            string op = Next();
            if (op != "=" && op != "<>" && op != "!=" && op != "<" && op != ">" && op != "<=" && op != ">=") throw Invalid();
            string literal = Next();
            object constant;
            if (literal.StartsWith("'")) constant = literal.Substring(1);
            else if (literal.Equals("NULL", StringComparison.OrdinalIgnoreCase)) constant = null;
            else if (literal.Equals("TRUE", StringComparison.OrdinalIgnoreCase)) constant = true;
            else if (literal.Equals("FALSE", StringComparison.OrdinalIgnoreCase)) constant = false;
            else if (decimal.TryParse(literal, NumberStyles.Float, CultureInfo.InvariantCulture, out decimal d)) constant = d;
            else throw Invalid();
            return o =>
            {
                object v = Value(o, name);
                if (v == null || constant == null) return false;
                int cmp = Compare(v, constant);
                switch (op)
                {
                    case "=": return cmp == 0;
                    case "<": return cmp < 0;
                    case ">": return cmp > 0;
                    case "<=": return cmp <= 0;
                    case ">=": return cmp >= 0;
                    default: return cmp != 0;
                }
            };
        }

        private static object Value(ManagementBaseObject o, string name)
        {
            if (!o.properties.TryGetValue(name, out object v)) throw Invalid();
            return v;
        }

        private static string Text(object v) => Convert.ToString(v, CultureInfo.InvariantCulture);

        private static int Compare(object value, object constant)
        {
            if (value is bool || constant is bool)
                return (Text(value).Equals(Text(constant), StringComparison.OrdinalIgnoreCase) || (Text(value) == "1" && Text(constant) == "True")) ? 0 : 1;
            if (decimal.TryParse(Text(value), NumberStyles.Float, CultureInfo.InvariantCulture, out decimal a)
                && decimal.TryParse(Text(constant), NumberStyles.Float, CultureInfo.InvariantCulture, out decimal b))
                return a.CompareTo(b);
            return string.Compare(Text(value), Text(constant), StringComparison.OrdinalIgnoreCase);
        }

        private static Regex LikeToRegex(string pattern)
        {
            var sb = new StringBuilder("^");
            for (int i = 0; i < pattern.Length; i++)
            {
                char c = pattern[i];
                if (c == '%') sb.Append(".*");
                else if (c == '_') sb.Append('.');
                else if (c == '[')
                {
                    int end = pattern.IndexOf(']', i + 1);
                    if (end < 0) throw Invalid();
                    string set = pattern.Substring(i + 1, end - i - 1);
                    sb.Append('[').Append(set.StartsWith("^") ? "^" + Regex.Escape(set.Substring(1)) : Regex.Escape(set)).Append(']');
                    i = end;
                }
                else sb.Append(Regex.Escape(c.ToString()));
            }
            return new Regex(sb.Append('$').ToString(), RegexOptions.IgnoreCase | RegexOptions.Singleline);
        }
    }
}
