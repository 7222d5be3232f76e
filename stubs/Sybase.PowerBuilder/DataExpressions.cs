// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the DataWindow
// expressions as 018 writes them for Find, SetFilter, SetSort and computed columns (column names or #n,
// literals, = <> != < > <= >=, AND OR NOT, + - * /, IN (...), LIKE, the common functions, sum(x for group n)).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace Sybase.PowerBuilder
{
    /// <summary>A parsed DataWindow expression, evaluated against one row.</summary>
    internal sealed class DWExpression
    {
        private abstract class Node { public abstract object Eval(Func<string, object> column, int row); }

        private sealed class Literal : Node
        {
            public object Value;
            public override object Eval(Func<string, object> column, int row) { return Value; }
        }

        private sealed class ColumnRef : Node
        {
            public string Name;
            public override object Eval(Func<string, object> column, int row) { return column(Name); }
        }

        private sealed class Unary : Node
        {
            public string Op; public Node Operand;
            public override object Eval(Func<string, object> column, int row)
            {
                object v = Operand.Eval(column, row);
                if (Op == "NOT") { bool? b = ToBool(v); return b.HasValue ? (object)!b.Value : null; }
                decimal? d = ToNumber(v);
                return d.HasValue ? (object)(-d.Value) : null;
            }
        }

        private sealed class Binary : Node
        {
            public string Op; public Node Left, Right;
            public override object Eval(Func<string, object> column, int row)
            {
                if (Op == "AND" || Op == "OR")
                {
                    bool? l = ToBool(Left.Eval(column, row));
                    if (Op == "AND" && l == false) return false;
                    if (Op == "OR" && l == true) return true;
                    bool? r = ToBool(Right.Eval(column, row));
                    if (Op == "AND") return l == true && r == true ? (object)true : (r == false ? (object)false : null);
                    return l == true || r == true ? (object)true : (l == false && r == false ? (object)false : null);
                }
                object a = Left.Eval(column, row), b = Right.Eval(column, row);
                switch (Op)
                {
                    case "+":
                        if (a is string || b is string) return a == null || b == null ? null : Convert.ToString(a, CultureInfo.InvariantCulture) + Convert.ToString(b, CultureInfo.InvariantCulture);
                        return Arith(a, b, (x, y) => x + y);
                    case "-": return Arith(a, b, (x, y) => x - y);
                    case "*": return Arith(a, b, (x, y) => x * y);
                    case "/": return Arith(a, b, (x, y) => y == 0 ? (decimal?)null : x / y);
                    case "LIKE":
                        if (a == null || b == null) return null;
                        string pattern = "^" + Regex.Escape(b.ToString()).Replace("%", ".*").Replace("_", ".") + "$";
                        return Regex.IsMatch(a.ToString(), pattern);
                    default:
                        int? c = Compare(a, b);
                        if (!c.HasValue) return null;
                        switch (Op)
                        {
                            case "=": return c == 0;
                            case "<>": return c != 0;
                            case "<": return c < 0;
                            case ">": return c > 0;
                            case "<=": return c <= 0;
                            case ">=": return c >= 0;
                        }
                        return null;
                }
            }

            private static object Arith(object a, object b, Func<decimal, decimal, decimal?> f)
            {
                decimal? x = ToNumber(a), y = ToNumber(b);
                return x.HasValue && y.HasValue ? (object)f(x.Value, y.Value) : null;
            }
        }

        private sealed class InList : Node
        {
            public Node Value; public List<Node> Items; public bool Negated;
            public override object Eval(Func<string, object> column, int row)
            {
                object v = Value.Eval(column, row);
                if (v == null) return null;
                bool found = Items.Any(i => Compare(v, i.Eval(column, row)) == 0);
                return Negated ? !found : found;
            }
        }

        private sealed class Call : Node
        {
            public string Name; public List<Node> Args;
            public override object Eval(Func<string, object> column, int row)
            {
                if (Name == "if")
                {
                    bool? c = ToBool(Args[0].Eval(column, row));
                    return c == true ? Args[1].Eval(column, row) : Args[2].Eval(column, row);
                }
                object[] a = Args.Select(x => x.Eval(column, row)).ToArray();
                Func<int, string> s = i => a[i] == null ? null : ToText(a[i]);
                Func<int, int> n = i => (int)(ToNumber(a[i]) ?? 0);
                switch (Name)
                {
                    case "isnull": return a[0] == null;
                    case "upper": return s(0) == null ? null : s(0).ToUpperInvariant();
                    case "lower": return s(0) == null ? null : s(0).ToLowerInvariant();
                    case "trim": return s(0) == null ? null : s(0).Trim(' ');
                    case "lefttrim": return s(0) == null ? null : s(0).TrimStart(' ');
                    case "righttrim": return s(0) == null ? null : s(0).TrimEnd(' ');
                    case "len": return s(0) == null ? null : (object)(decimal)s(0).Length;
                    case "left": return s(0) == null ? null : s(0).Substring(0, Math.Max(0, Math.Min(n(1), s(0).Length)));
                    case "right": return s(0) == null ? null : s(0).Substring(Math.Max(0, s(0).Length - n(1)));
                    case "mid":
                        {
                            string t = s(0); if (t == null) return null;
                            int start = Math.Max(1, n(1)) - 1; if (start >= t.Length) return "";
                            int len = a.Length > 2 ? n(2) : t.Length - start;
                            return t.Substring(start, Math.Max(0, Math.Min(len, t.Length - start)));
                        }
                    case "pos":
                        {
                            if (s(0) == null || s(1) == null) return null;
                            int from = a.Length > 2 ? Math.Max(1, n(2)) - 1 : 0;
                            return from > s(0).Length ? 0m : (decimal)(s(0).IndexOf(s(1), from, StringComparison.Ordinal) + 1);
                        }
                    case "string": return a[0] == null ? null : ToText(a[0]);
                    case "number": case "real": case "double": case "dec": return ToNumber(a[0]);
                    case "long": case "integer": { decimal? d = ToNumber(a[0]); return d.HasValue ? (object)Math.Truncate(d.Value) : null; }
                    case "abs": { decimal? d = ToNumber(a[0]); return d.HasValue ? (object)Math.Abs(d.Value) : null; }
                    case "date": { DateTime? d = ToDate(a[0]); return d.HasValue ? (object)d.Value.Date : null; }
                    case "datetime": { DateTime? d = ToDate(a[0]); return d.HasValue ? (object)d.Value : null; }
                    case "year": { DateTime? d = ToDate(a[0]); return d.HasValue ? (object)(decimal)d.Value.Year : null; }
                    case "month": { DateTime? d = ToDate(a[0]); return d.HasValue ? (object)(decimal)d.Value.Month : null; }
                    case "day": { DateTime? d = ToDate(a[0]); return d.HasValue ? (object)(decimal)d.Value.Day : null; }
                    case "today": return DateTime.Today;
                    // now() returns the full current date and time in this stub, unlike
                    // PowerBuilder, whose Now returns only the time of day, so comparisons and
                    // string() of its result differ.
                    case "now": return DateTime.Now;
                    case "getrow": return (decimal)row;
                    // The pattern goes straight to .NET Regex in this stub, so it accepts the
                    // whole .NET syntax (groups, alternation, {n} counts). PowerBuilder's Match
                    // knows only a smaller set of pattern characters.
                    case "match": return s(0) == null || s(1) == null ? null : (object)Regex.IsMatch(s(0), s(1));
                }
                // Any function name not handled above still parses, and fails only when the
                // expression is evaluated, with a FormatException. PowerBuilder's DataWindow
                // expressions offer many more functions, such as Case, IsNumber, Replace and Fill.
                throw new FormatException("Unknown function " + Name);
            }
        }

        /// <summary>sum(x for group n): the rows of row's group come from column("for group n").</summary>
        private sealed class Aggregate : Node
        {
            public Node Arg; public int Level;
            public override object Eval(Func<string, object> column, int row)
            {
                decimal sum = 0;
                foreach (KeyValuePair<Func<string, object>, int> r in (IEnumerable<KeyValuePair<Func<string, object>, int>>)column("for group " + Level))
                    sum += ToNumber(Arg.Eval(r.Key, r.Value)) ?? 0;
                return sum;
            }
        }

        private readonly Node root;

        private DWExpression(Node root) { this.root = root; }

        /// <summary>Parses an expression; throws FormatException where it is not one.</summary>
        public static DWExpression Parse(string text)
        {
            Parser p = new Parser(text);
            Node n = p.ParseOr();
            if (!p.AtEnd) throw new FormatException("Unexpected text in expression: " + text);
            return new DWExpression(n);
        }

        public object Evaluate(Func<string, object> column, int row) { return root.Eval(column, row); }

        public bool IsTrue(Func<string, object> column, int row) { return ToBool(Evaluate(column, row)) == true; }

        // ---- conversions ------------------------------------------------------------------------------------------

        internal static bool? ToBool(object v)
        {
            if (v == null) return null;
            if (v is bool) return (bool)v;
            decimal? d = ToNumber(v);
            return d.HasValue ? d.Value != 0 : (bool?)null;
        }

        internal static decimal? ToNumber(object v)
        {
            if (v == null) return null;
            if (v is decimal) return (decimal)v;
            if (v is bool) return (bool)v ? 1 : 0;
            if (v is string)
            {
                decimal d;
                return decimal.TryParse(((string)v).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : (decimal?)null;
            }
            if (v is DateTime || v is TimeSpan) return null;
            try { return Convert.ToDecimal(v, CultureInfo.InvariantCulture); } catch { return null; }
        }

        internal static DateTime? ToDate(object v)
        {
            if (v == null) return null;
            if (v is DateTime) return (DateTime)v;
            DateTime d;
            return DateTime.TryParse(v.ToString(), CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : (DateTime?)null;
        }

        internal static string ToText(object v)
        {
            if (v == null) return null;
            if (v is decimal) return ((decimal)v).ToString("0.############################", CultureInfo.InvariantCulture);
            if (v is DateTime) return ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (v is bool) return (bool)v ? "true" : "false";
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        /// <summary>Compares two values (numbers as numbers, dates as dates, else as text); null where either is null.</summary>
        internal static int? Compare(object a, object b)
        {
            if (a == null || b == null) return null;
            if (a is string && b is string) return string.CompareOrdinal((string)a, (string)b) < 0 ? -1 : (string.CompareOrdinal((string)a, (string)b) > 0 ? 1 : 0);
            if (a is DateTime || b is DateTime)
            {
                DateTime? x = ToDate(a), y = ToDate(b);
                if (x.HasValue && y.HasValue) return x.Value.CompareTo(y.Value);
            }
            if (a is TimeSpan && b is TimeSpan) return ((TimeSpan)a).CompareTo((TimeSpan)b);
            if (!(a is string) || !(b is string))
            {
                decimal? x = ToNumber(a), y = ToNumber(b);
                if (x.HasValue && y.HasValue) return x.Value.CompareTo(y.Value);
            }
            return string.CompareOrdinal(ToText(a), ToText(b)) < 0 ? -1 : (string.CompareOrdinal(ToText(a), ToText(b)) > 0 ? 1 : 0);
        }

        // ---- parser -----------------------------------------------------------------------------------------------

        private sealed class Parser
        {
            private readonly string s;
            private int i;

            public Parser(string text) { s = text ?? ""; }

            public bool AtEnd { get { Skip(); return i >= s.Length; } }

            private void Skip() { while (i < s.Length && char.IsWhiteSpace(s[i])) i++; }

            private bool Word(string w)
            {
                Skip();
                if (i + w.Length > s.Length || string.Compare(s, i, w, 0, w.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
                if (i + w.Length < s.Length && (char.IsLetterOrDigit(s[i + w.Length]) || s[i + w.Length] == '_')) return false;
                i += w.Length;
                return true;
            }

            private bool Sym(string sym)
            {
                Skip();
                if (string.CompareOrdinal(s, i, sym, 0, sym.Length) != 0) return false;
                i += sym.Length;
                return true;
            }

            public Node ParseOr()
            {
                Node n = ParseAnd();
                while (Word("or")) n = new Binary { Op = "OR", Left = n, Right = ParseAnd() };
                return n;
            }

            private Node ParseAnd()
            {
                Node n = ParseNot();
                while (Word("and")) n = new Binary { Op = "AND", Left = n, Right = ParseNot() };
                return n;
            }

            private Node ParseNot()
            {
                if (Word("not")) return new Unary { Op = "NOT", Operand = ParseNot() };
                return ParseComparison();
            }

            private Node ParseComparison()
            {
                Node n = ParseAdd();
                foreach (string op in new[] { "<>", "!=", "<=", ">=", "=", "<", ">" })
                    if (Sym(op)) return new Binary { Op = op == "!=" ? "<>" : op, Left = n, Right = ParseAdd() };
                int save = i;
                bool negated = Word("not");
                if (Word("in"))
                {
                    if (!Sym("(")) throw new FormatException("( expected after IN");
                    List<Node> items = new List<Node>();
                    if (!Sym(")"))
                    {
                        do items.Add(ParseAdd()); while (Sym(","));
                        if (!Sym(")")) throw new FormatException(") expected");
                    }
                    return new InList { Value = n, Items = items, Negated = negated };
                }
                if (Word("like"))
                {
                    Node like = new Binary { Op = "LIKE", Left = n, Right = ParseAdd() };
                    return negated ? new Unary { Op = "NOT", Operand = like } : like;
                }
                i = save;
                return n;
            }

            private Node ParseAdd()
            {
                Node n = ParseMul();
                while (true)
                {
                    if (Sym("+")) n = new Binary { Op = "+", Left = n, Right = ParseMul() };
                    else if (Sym("-")) n = new Binary { Op = "-", Left = n, Right = ParseMul() };
                    else return n;
                }
            }

            private Node ParseMul()
            {
                Node n = ParseUnary();
                while (true)
                {
                    if (Sym("*")) n = new Binary { Op = "*", Left = n, Right = ParseUnary() };
                    else if (Sym("/")) n = new Binary { Op = "/", Left = n, Right = ParseUnary() };
                    else return n;
                }
            }

            private Node ParseUnary()
            {
                if (Sym("-")) return new Unary { Op = "-", Operand = ParseUnary() };
                if (Sym("+")) return ParseUnary();
                return ParsePrimary();
            }

            private Node ParsePrimary()
            {
                Skip();
                if (i >= s.Length) throw new FormatException("Unexpected end of expression");
                char c = s[i];
                if (c == '(')
                {
                    i++;
                    Node n = ParseOr();
                    if (!Sym(")")) throw new FormatException(") expected");
                    return n;
                }
                if (c == '\'' || c == '"')
                {
                    StringBuilder sb = new StringBuilder();
                    i++;
                    while (i < s.Length)
                    {
                        // A tilde in this stub adds the next character exactly as it stands, so ~n
                        // and ~t become the letters n and t. In PowerBuilder they stand for a
                        // newline and a tab.
                        if (s[i] == '~' && i + 1 < s.Length) { sb.Append(s[i + 1]); i += 2; continue; }
                        if (s[i] == c) { if (i + 1 < s.Length && s[i + 1] == c) { sb.Append(c); i += 2; continue; } break; }
                        sb.Append(s[i++]);
                    }
                    if (i >= s.Length) throw new FormatException("Unterminated string");
                    i++;
                    return new Literal { Value = sb.ToString() };
                }
                Match dt = Regex.Match(s.Substring(i), @"^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2}(\.\d+)?)?)?");
                if (dt.Success) { i += dt.Length; return new Literal { Value = DateTime.Parse(dt.Value, CultureInfo.InvariantCulture) }; }
                if (char.IsDigit(c) || (c == '.' && i + 1 < s.Length && char.IsDigit(s[i + 1])))
                {
                    int start = i;
                    while (i < s.Length && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    return new Literal { Value = decimal.Parse(s.Substring(start, i - start), CultureInfo.InvariantCulture) };
                }
                if (c == '#')
                {
                    int start = ++i;
                    while (i < s.Length && char.IsDigit(s[i])) i++;
                    return new ColumnRef { Name = "#" + s.Substring(start, i - start) };
                }
                if (char.IsLetter(c) || c == '_')
                {
                    int start = i;
                    while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '.')) i++;
                    string name = s.Substring(start, i - start);
                    if (Sym("("))
                    {
                        List<Node> args = new List<Node>();
                        if (!Sym(")"))
                        {
                            do args.Add(ParseOr()); while (Sym(","));
                            // Only sum with "for group n" is taken as an aggregate in this stub.
                            // PowerBuilder also has avg, count, max and min, and the ranges for
                            // all, for page and for crosstab. Here any of those either throws
                            // FormatException when parsed or becomes a plain call to an unknown
                            // function.
                            if (args.Count == 1 && name.ToLowerInvariant() == "sum" && Word("for") && Word("group"))
                            {
                                Node level = ParsePrimary();
                                if (!Sym(")") || !(level is Literal)) throw new FormatException("sum(x for group n) expected");
                                return new Aggregate { Arg = args[0], Level = (int)(ToNumber(((Literal)level).Value) ?? 0) };
                            }
                            if (!Sym(")")) throw new FormatException(") expected");
                        }
                        return new Call { Name = name.ToLowerInvariant(), Args = args };
                    }
                    string lower = name.ToLowerInvariant();
                    if (lower == "true") return new Literal { Value = true };
                    if (lower == "false") return new Literal { Value = false };
                    return new ColumnRef { Name = name };
                }
                throw new FormatException("Unexpected character '" + c + "' in expression");
            }
        }
    }
}
