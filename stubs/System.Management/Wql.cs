// Stands in for the WMI query engine: parses "SELECT * | Prop, ... FROM Class" (the queries the code makes; none
// has a WHERE clause) and answers it from the class providers (WmiClasses*.cs). A blank, malformed or unknown
// query (a WHERE clause included) fails with ManagementException.
using System.Collections.Generic;
using System.Management.Providers;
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
                if (c == ',' || c == '*') { tokens.Add(c.ToString()); i++; continue; }
                int j = i;
                while (j < text.Length && !char.IsWhiteSpace(text[j]) && text[j] != ',' && text[j] != '*') j++;
                tokens.Add(text.Substring(i, j - i));
                i = j;
            }
        }

        private static ManagementException Invalid() => new ManagementException("Invalid query");

        private string Peek => pos < tokens.Count ? tokens[pos] : null;
        private bool Is(string word) => Peek != null && string.Equals(Peek, word, StringComparison.OrdinalIgnoreCase);
        private string Next() { if (pos >= tokens.Count) throw Invalid(); return tokens[pos++]; }
        private void Expect(string word) { if (!Is(word)) throw Invalid(); pos++; }

        private static bool IsName(string t) => t != null && Regex.IsMatch(t, "^[A-Za-z_][A-Za-z0-9_]*$");

        /// <summary>
        /// Only the SELECT ... FROM form is parsed, so the ASSOCIATORS OF and REFERENCES OF
        /// statements, which the real WMI engine answers, fail here at the first Expect.
        /// </summary>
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
            if (q.Peek != null) throw Invalid();
            WmiClassProvider provider = WmiClassProvider.Find(ns, className);
            if (provider == null) throw new ManagementException("Invalid class");
            if (selected != null)
                foreach (string name in selected)
                    if (!provider.HasProperty(name)) throw Invalid();
            return provider.GetInstances(selected);
        }
    }
}
