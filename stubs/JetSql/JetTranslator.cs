// Stand-in for the Jet 4.0 OLE DB engine: rewrites Jet SQL as SQLite SQL (Jet functions, text +, TOP n, [names], ? markers, saved queries read with their tables' names).
using System;
using System.Collections.Generic;
using System.Text;

namespace JetSql
{
    internal static class JetTranslator
    {
        internal enum Kind { Word, Name, Text, Number, Marker, Symbol }

        internal sealed class Token
        {
            public Kind Kind;
            public string Text;

            public Token(Kind kind, string text)
            {
                Kind = kind;
                Text = text;
            }
        }

        // Jet functions SQLite lacks or runs otherwise; they are registered as jet_<name> (JetFunctions).
        static readonly HashSet<string> Functions = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "val", "str", "len", "left", "right", "isnull", "round" };

        static readonly HashSet<string> Keywords = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "select", "distinct", "top", "from", "where", "and", "or", "not", "in", "is", "as", "on", "by", "order", "group",
            "having", "case", "when", "then", "else", "end", "like", "between", "values", "set", "into", "insert", "update",
            "delete", "limit", "exists", "join", "inner", "left", "right", "outer", "asc", "desc", "union"
        };

        /// <summary>The SQLite text for a Jet statement; markers is the number of ? it holds (bound as @p0, @p1, ...).</summary>
        internal static string Translate(string sql, Dictionary<string, List<Token>> views, out int markers)
        {
            List<Token> t = Tokenize(sql);
            InlineViews(t, views);
            for (int i = 0; i + 1 < t.Count; i++)
                if (t[i].Kind == Kind.Word && Functions.Contains(t[i].Text) && Is(t[i + 1], "("))
                    t[i] = new Token(Kind.Word, "jet_" + t[i].Text.ToLowerInvariant());
            // SQLite's LIMIT n stops at exactly n rows, whereas Jet's TOP n with ORDER BY also
            // returns every row tied with the last one, so results can differ when the sort key
            // has ties.
            TopToLimit(t);
            PlusToJetAdd(t);

            markers = 0;
            var sb = new StringBuilder();
            for (int i = 0; i < t.Count; i++)
            {
                if (i > 0 && !Is(t[i], ".") && !Is(t[i - 1], "."))
                    sb.Append(' ');
                switch (t[i].Kind)
                {
                    case Kind.Marker:
                        sb.Append("@p").Append(markers++);
                        break;
                    case Kind.Name:
                        sb.Append('"').Append(t[i].Text.Replace("\"", "\"\"")).Append('"');
                        break;
                    default:
                        sb.Append(t[i].Text);
                        break;
                }
            }
            return sb.ToString();
        }

        /// <summary>The tokens after the last FROM of a view's CREATE statement.</summary>
        internal static List<Token> FromClause(string createView)
        {
            List<Token> t = Tokenize(createView);
            int from = t.FindLastIndex(x => x.Kind == Kind.Word && x.Text.Equals("from", StringComparison.OrdinalIgnoreCase));
            return t.GetRange(from + 1, t.Count - from - 1);
        }

        static List<Token> Tokenize(string sql)
        {
            var list = new List<Token>();
            int i = 0;
            while (i < sql.Length)
            {
                char c = sql[i];
                int s = i;
                if (char.IsWhiteSpace(c))
                {
                    i++;
                    continue;
                }
                if (c == '\'')
                {
                    for (i++; i < sql.Length; i++)
                    {
                        if (sql[i] != '\'')
                            continue;
                        if (i + 1 < sql.Length && sql[i + 1] == '\'')
                            i++;
                        else
                            break;
                    }
                    i++;
                    list.Add(new Token(Kind.Text, sql.Substring(s, Math.Min(i, sql.Length) - s)));
                    continue;
                }
                if (c == '[')
                {
                    var name = new StringBuilder();
                    for (i++; i < sql.Length; i++)
                    {
                        if (sql[i] == ']')
                        {
                            if (i + 1 < sql.Length && sql[i + 1] == ']')
                                i++;
                            else
                                break;
                        }
                        name.Append(sql[i]);
                    }
                    i++;
                    list.Add(new Token(Kind.Name, name.ToString()));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < sql.Length && char.IsDigit(sql[i + 1])))
                {
                    while (i < sql.Length && (char.IsDigit(sql[i]) || sql[i] == '.'))
                        i++;
                    if (i + 1 < sql.Length && (sql[i] == 'e' || sql[i] == 'E') && (char.IsDigit(sql[i + 1]) || ((sql[i + 1] == '-' || sql[i + 1] == '+') && i + 2 < sql.Length && char.IsDigit(sql[i + 2]))))
                        for (i += 2; i < sql.Length && char.IsDigit(sql[i]); i++) { }
                    list.Add(new Token(Kind.Number, sql.Substring(s, i - s)));
                    continue;
                }
                if (char.IsLetter(c) || c == '_')
                {
                    while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_'))
                        i++;
                    list.Add(new Token(Kind.Word, sql.Substring(s, i - s)));
                    continue;
                }
                if (c == '?')
                {
                    i++;
                    list.Add(new Token(Kind.Marker, "?"));
                    continue;
                }
                // A double quote becomes a one-character symbol here, while Jet also reads "text"
                // as a string literal; & likewise stays a symbol, which SQLite reads as bitwise
                // AND where Jet joins text with it, and #date# literals are not read as dates.
                string two = i + 1 < sql.Length ? sql.Substring(i, 2) : "";
                if (two == "<>" || two == "<=" || two == ">=" || two == "!=" || two == "||")
                    i += 2;
                else
                    i++;
                list.Add(new Token(Kind.Symbol, sql.Substring(s, i - s)));
            }
            return list;
        }

        static bool Is(Token t, string symbol)
        {
            return t.Kind == Kind.Symbol && t.Text == symbol;
        }

        static bool IsWord(Token t, string word)
        {
            return t.Kind == Kind.Word && t.Text.Equals(word, StringComparison.OrdinalIgnoreCase);
        }

        // A saved query read with its tables' names (belts.name from v_Belt) is replaced by its FROM part.
        static void InlineViews(List<Token> t, Dictionary<string, List<Token>> views)
        {
            if (views == null || views.Count == 0)
                return;
            for (int i = 0; i < t.Count; i++)
            {
                List<Token> from;
                if (t[i].Kind != Kind.Word || !views.TryGetValue(t[i].Text, out from))
                    continue;
                if ((i > 0 && Is(t[i - 1], ".")) || (i + 1 < t.Count && Is(t[i + 1], ".")))
                    continue;
                bool qualified = false;
                for (int k = 0; k + 1 < t.Count && !qualified; k++)
                    qualified = t[k].Kind == Kind.Word && Is(t[k + 1], ".") && from.Exists(f => f.Kind == Kind.Word && f.Text.Equals(t[k].Text, StringComparison.OrdinalIgnoreCase));
                if (!qualified)
                    continue;
                t.RemoveAt(i);
                t.InsertRange(i, from);
                i += from.Count - 1;
            }
        }

        // SELECT TOP n ... becomes SELECT ... LIMIT n at the end of that select (also inside brackets).
        static void TopToLimit(List<Token> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!IsWord(t[i], "select"))
                    continue;
                int j = i + 1;
                if (j < t.Count && IsWord(t[j], "distinct"))
                    j++;
                if (j + 1 >= t.Count || !IsWord(t[j], "top") || t[j + 1].Kind != Kind.Number)
                    continue;
                Token n = t[j + 1];
                t.RemoveRange(j, 2);
                int end = i + 1, depth = 0;
                for (; end < t.Count; end++)
                {
                    if (Is(t[end], "("))
                        depth++;
                    else if (Is(t[end], ")") && depth-- == 0)
                        break;
                }
                t.Insert(end, new Token(Kind.Word, "limit"));
                t.Insert(end + 1, n);
            }
        }

        // a + b becomes jet_add(a, b): Jet's + joins text and adds numbers.
        static void PlusToJetAdd(List<Token> t)
        {
            for (int i = 1; i < t.Count; i++)
            {
                if (!Is(t[i], "+") || !EndsOperand(t[i - 1]))
                    continue;
                int start = LeftStart(t, i - 1);
                int end = RightEnd(t, i + 1);
                if (start < 0 || end < 0)
                    continue;
                var call = new List<Token> { new Token(Kind.Word, "jet_add"), new Token(Kind.Symbol, "(") };
                call.AddRange(t.GetRange(start, i - start));
                call.Add(new Token(Kind.Symbol, ","));
                call.AddRange(t.GetRange(i + 1, end - i));
                call.Add(new Token(Kind.Symbol, ")"));
                t.RemoveRange(start, end - start + 1);
                t.InsertRange(start, call);
                i = start;
            }
        }

        static bool EndsOperand(Token t)
        {
            return t.Kind == Kind.Name || t.Kind == Kind.Text || t.Kind == Kind.Number || t.Kind == Kind.Marker
                || (t.Kind == Kind.Word && !Keywords.Contains(t.Text)) || Is(t, ")");
        }

        // First token of the terms (joined by * / -) that end at pos.
        static int LeftStart(List<Token> t, int pos)
        {
            int s = PrimaryStart(t, pos);
            while (s > 0)
            {
                Token op = t[s - 1];
                bool binary = s >= 2 && EndsOperand(t[s - 2]);
                if (Is(op, "-") && !binary)
                    s--;
                else if ((Is(op, "*") || Is(op, "/") || Is(op, "-")) && binary && PrimaryStart(t, s - 2) >= 0)
                    s = PrimaryStart(t, s - 2);
                else
                    break;
            }
            return s;
        }

        static int PrimaryStart(List<Token> t, int pos)
        {
            Token k = t[pos];
            if (Is(k, ")"))
            {
                int depth = 0;
                for (int q = pos; q >= 0; q--)
                {
                    if (Is(t[q], ")"))
                        depth++;
                    else if (Is(t[q], "(") && --depth == 0)
                        return q > 0 && t[q - 1].Kind == Kind.Word && !Keywords.Contains(t[q - 1].Text) ? q - 1 : q;
                }
                return -1;
            }
            if (k.Kind == Kind.Word || k.Kind == Kind.Name)
            {
                int s = pos;
                while (s >= 2 && Is(t[s - 1], ".") && (t[s - 2].Kind == Kind.Word || t[s - 2].Kind == Kind.Name))
                    s -= 2;
                return s;
            }
            return k.Kind == Kind.Symbol ? -1 : pos;
        }

        // Last token of the term (factors joined by * /) that starts at pos.
        static int RightEnd(List<Token> t, int pos)
        {
            int e = PrimaryEnd(t, pos);
            while (e >= 0 && e + 2 < t.Count && (Is(t[e + 1], "*") || Is(t[e + 1], "/")))
            {
                int e2 = PrimaryEnd(t, e + 2);
                if (e2 < 0)
                    break;
                e = e2;
            }
            return e;
        }

        static int PrimaryEnd(List<Token> t, int pos)
        {
            while (pos < t.Count && (Is(t[pos], "-") || Is(t[pos], "+")))
                pos++;
            if (pos >= t.Count)
                return -1;
            Token k = t[pos];
            if (k.Kind == Kind.Word && pos + 1 < t.Count && Is(t[pos + 1], "(") && !Keywords.Contains(k.Text))
                pos++;
            if (Is(t[pos], "("))
            {
                int depth = 0;
                for (int q = pos; q < t.Count; q++)
                {
                    if (Is(t[q], "("))
                        depth++;
                    else if (Is(t[q], ")") && --depth == 0)
                        return q;
                }
                return -1;
            }
            if (k.Kind == Kind.Word || k.Kind == Kind.Name)
            {
                if (k.Kind == Kind.Word && Keywords.Contains(k.Text))
                    return -1;
                int e = pos;
                while (e + 2 < t.Count && Is(t[e + 1], ".") && (t[e + 2].Kind == Kind.Word || t[e + 2].Kind == Kind.Name))
                    e += 2;
                return e;
            }
            return k.Kind == Kind.Symbol ? -1 : pos;
        }
    }
}
