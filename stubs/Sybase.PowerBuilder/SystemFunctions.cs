// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: PowerBuilder's system
// functions as 018 calls them, each doing what its name says in PowerBuilder (string, number, date and conversion
// functions, IsNull/IsValid, profile (INI) files and the registry). The GUI ones are plain stand-ins: the service
// shows no UI.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace Sybase.PowerBuilder
{
    public class PBSystemFunctions
    {
        protected PBSystemFunctions() { }

        // ---- runtime helpers the generated code calls -------------------------------------------------------------

        /// <summary>Passes an object reference on as it is (a null reference stays null).</summary>
        public static T PBCheckNull<T>(T o) { return o; }
        public static bool PBBool(PBBoolean b) { return !b.IsNull && b.Value; }
        public static PBLong PBLongCast(PBLong v) { return v; }
        public static object PBClone(object o)
        {
            var c = o as ICloneable;
            return c != null ? c.Clone() : o;
        }

        // ---- null and validity ----------------------------------------------------------------------------------

        public static PBBoolean IsNull(PBAny v) { return new PBBoolean(v.IsNull); }
        public static PBBoolean IsNull(object v) { return new PBBoolean(PBConvert.IsNull(v)); }
        public static PBBoolean IsValid(PBAny v) { return IsValid(v.Value); }
        public static PBBoolean IsValid(object o)
        {
            if (o is PBAny) o = ((PBAny)o).Obj;
            if (o == null) return PBBoolean.False;
            var po = o as PBPowerObject;
            return new PBBoolean(po == null || PBObjectState.IsAlive(po));
        }
        public static void SetNull(ref PBString v) { v = PBString.NullValue; }
        public static void SetNull(ref PBLong v) { v = PBLong.NullValue; }
        public static void SetNull(ref PBInt v) { v = PBInt.NullValue; }
        public static void SetNull(ref PBDouble v) { v = PBDouble.NullValue; }
        public static void SetNull(ref PBDecimal v) { v = PBDecimal.NullValue; }
        public static void SetNull(ref PBBoolean v) { v = PBBoolean.NullValue; }
        public static void SetNull(ref PBDate v) { v = PBDate.NullValue; }
        public static void SetNull(ref PBTime v) { v = PBTime.NullValue; }
        public static void SetNull(ref PBDateTime v) { v = PBDateTime.NullValue; }
        public static void SetNull(ref PBAny v) { v = PBAny.NullValue; }

        // ---- strings --------------------------------------------------------------------------------------------

        public static PBLong Len(PBString s) { return s.IsNull ? PBLong.NullValue : new PBLong(s.Value.Length); }
        public static PBLong Len(PBBlob b) { return b.IsNull ? PBLong.NullValue : new PBLong(b.Length); }

        public static PBString Left(PBString s, PBLong n)
        {
            if (s.IsNull || n.IsNull) return PBString.NullValue;
            int k = Math.Max(0, Math.Min(n.Value, s.Value.Length));
            return new PBString(s.Value.Substring(0, k));
        }
        public static PBString Right(PBString s, PBLong n)
        {
            if (s.IsNull || n.IsNull) return PBString.NullValue;
            int k = Math.Max(0, Math.Min(n.Value, s.Value.Length));
            return new PBString(s.Value.Substring(s.Value.Length - k));
        }
        public static PBString Mid(PBString s, PBLong start) { return s.IsNull || start.IsNull ? PBString.NullValue : Mid(s, start, new PBLong(int.MaxValue)); }
        public static PBString Mid(PBString s, PBLong start, PBLong length)
        {
            if (s.IsNull || start.IsNull || length.IsNull) return PBString.NullValue;
            int st = start.Value, n = length.Value, len = s.Value.Length;
            if (st < 1 || st > len || n <= 0) return new PBString("");
            n = (int)Math.Min((long)n, len - st + 1);
            return new PBString(s.Value.Substring(st - 1, n));
        }
        public static PBLong Pos(PBString s, PBString search) { return Pos(s, search, new PBLong(1)); }
        public static PBLong Pos(PBString s, PBString search, PBLong start)
        {
            if (s.IsNull || search.IsNull || start.IsNull) return PBLong.NullValue;
            int st = start.Value;
            if (st < 1 || st > s.Value.Length) return new PBLong(0);
            return new PBLong(s.Value.IndexOf(search.Value, st - 1, StringComparison.Ordinal) + 1);
        }
        public static PBLong LastPos(PBString s, PBString search) { return s.IsNull ? PBLong.NullValue : LastPos(s, search, new PBLong(s.Value.Length)); }
        public static PBLong LastPos(PBString s, PBString search, PBLong start)
        {
            if (s.IsNull || search.IsNull || start.IsNull) return PBLong.NullValue;
            if (search.Value.Length == 0) return new PBLong(0);
            int from = Math.Min(start.Value, s.Value.Length) - 1;
            if (from < 0) return new PBLong(0);
            return new PBLong(s.Value.LastIndexOf(search.Value, from, StringComparison.Ordinal) + 1);
        }
        public static PBString Trim(PBString s) { return s.IsNull ? s : new PBString(s.Value.Trim(' ')); }
        public static PBString Trim(PBString s, PBBoolean removeAllWhiteSpace) { return s.IsNull ? s : new PBString(removeAllWhiteSpace ? s.Value.Trim() : s.Value.Trim(' ')); }
        public static PBString LeftTrim(PBString s) { return s.IsNull ? s : new PBString(s.Value.TrimStart(' ')); }
        public static PBString RightTrim(PBString s) { return s.IsNull ? s : new PBString(s.Value.TrimEnd(' ')); }
        public static PBString Upper(PBString s) { return s.IsNull ? s : new PBString(s.Value.ToUpperInvariant()); }
        public static PBString Lower(PBString s) { return s.IsNull ? s : new PBString(s.Value.ToLowerInvariant()); }
        public static PBString WordCap(PBString s)
        {
            if (s.IsNull) return s;
            var sb = new StringBuilder(s.Value.Length);
            bool start = true;
            foreach (var c in s.Value)
            {
                sb.Append(start ? char.ToUpperInvariant(c) : char.ToLowerInvariant(c));
                start = !char.IsLetterOrDigit(c);
            }
            return new PBString(sb.ToString());
        }
        /// <summary>Replaces n characters from position start with the new text.</summary>
        public static PBString Replace(PBString s, PBLong start, PBLong n, PBString newText)
        {
            if (s.IsNull || start.IsNull || n.IsNull || newText.IsNull) return PBString.NullValue;
            var v = s.Value;
            int st = Math.Max(1, start.Value);
            if (st > v.Length) return new PBString(v + newText.Value);
            int k = Math.Max(0, Math.Min(n.Value, v.Length - st + 1));
            return new PBString(v.Substring(0, st - 1) + newText.Value + v.Substring(st - 1 + k));
        }
        public static PBString Fill(PBString chars, PBLong n)
        {
            if (chars.IsNull || n.IsNull) return PBString.NullValue;
            if (chars.Value.Length == 0 || n.Value <= 0) return new PBString("");
            var sb = new StringBuilder(n.Value);
            while (sb.Length < n.Value) sb.Append(chars.Value);
            return new PBString(sb.ToString(0, n.Value));
        }
        public static PBString Space(PBLong n) { return n.IsNull ? PBString.NullValue : new PBString(new string(' ', Math.Max(0, n.Value))); }
        public static PBString Char(PBAny v)
        {
            if (v.IsNull) return PBString.NullValue;
            var c = PBConvert.Clr(v);
            if (c is string) return new PBString(((string)c).Length > 0 ? ((string)c).Substring(0, 1) : "");
            if (c is char) return new PBString((char)c);
            return new PBString((char)PBConvert.ToLong(v).Value);
        }
        public static PBString CharA(PBAny v)
        {
            if (v.IsNull) return PBString.NullValue;
            var b = (byte)PBConvert.ToLong(v).Value;
            return new PBString(Encoding.GetEncoding(1252).GetString(new[] { b }));
        }
        public static PBUInt Asc(PBString s) { return s.IsNull ? PBUInt.NullValue : new PBUInt((ushort)(s.Value.Length > 0 ? s.Value[0] : 0)); }
        public static PBInt AscA(PBString s)
        {
            if (s.IsNull) return PBInt.NullValue;
            if (s.Value.Length == 0) return new PBInt((short)0);
            return new PBInt((short)Encoding.GetEncoding(1252).GetBytes(s.Value.Substring(0, 1))[0]);
        }
        /// <summary>PowerBuilder's Match: a regular expression of ^ $ . [ ] * + ? and \ (a subset of .NET's).</summary>
        public static PBBoolean Match(PBString s, PBString pattern)
        {
            if (s.IsNull || pattern.IsNull) return PBBoolean.NullValue;
            try { return new PBBoolean(Regex.IsMatch(s.Value, pattern.Value, RegexOptions.CultureInvariant)); }
            catch (ArgumentException) { return PBBoolean.False; }
        }
        /// <summary>Text of a string literal (the runtime's resource lookup): the text itself.</summary>
        public static PBString Text(PBString s) { return s; }

        // ---- numbers --------------------------------------------------------------------------------------------

        public static PBBoolean IsNumber(PBString s)
        {
            if (s.IsNull) return PBBoolean.NullValue;
            double d;
            var v = s.Value.Trim();
            return new PBBoolean(v.Length > 0 && double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, out d));
        }
        public static PBLong Long(PBAny v) { return PBConvert.ToLong(StrictNumber(v)); }
        public static PBLong Long(PBLong low, PBLong high) { return low.IsNull || high.IsNull ? PBLong.NullValue : new PBLong((int)((ushort)low.Value | ((uint)(ushort)high.Value << 16))); }
        public static PBLongLong LongLong(PBAny v) { return PBConvert.ToLongLong(StrictNumber(v)); }
        public static PBInt Integer(PBAny v) { return PBConvert.ToInt(StrictNumber(v)); }
        public static PBDouble Double(PBAny v) { return PBConvert.ToDouble(StrictNumber(v)); }
        public static PBReal Real(PBAny v) { return PBConvert.ToReal(StrictNumber(v)); }
        public static PBDecimal Dec(PBAny v) { return PBConvert.ToDecimal(StrictNumber(v)); }
        /// <summary>A string that is no number converts to 0 (PowerBuilder's Long("abc") is 0); a decimal comma reads as
        /// the German regional settings that 018 writes its numbers for ("1,50").</summary>
        private static object StrictNumber(PBAny v)
        {
            var c = PBConvert.Clr(v);
            if (c is string)
            {
                decimal d;
                var s = ((string)c).Trim();
                return decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d)
                    || decimal.TryParse(s, NumberStyles.Float, CultureInfo.GetCultureInfo("de-DE"), out d) ? (object)d : 0m;
            }
            return v;
        }
        public static PBDecimal Round(PBDecimal v, PBInt n)
        {
            if (v.IsNull || n.IsNull) return PBDecimal.NullValue;
            return new PBDecimal(Math.Round(v.Value, Math.Max(0, Math.Min(28, (int)n.Value)), MidpointRounding.AwayFromZero));
        }
        public static PBDecimal Truncate(PBDecimal v, PBInt n)
        {
            if (v.IsNull || n.IsNull) return PBDecimal.NullValue;
            decimal f = 1; for (int i = 0; i < n.Value; i++) f *= 10;
            return new PBDecimal(decimal.Truncate(v.Value * f) / f);
        }
        public static PBDecimal Ceiling(PBDecimal v) { return v.IsNull ? v : new PBDecimal(Math.Ceiling(v.Value)); }
        public static PBDouble Int(PBDouble v) { return v.IsNull ? v : new PBDouble(Math.Floor(v.Value)); }
        // One signature each (decimal, exact for every integer), so that a call with any numeric types is not ambiguous.
        public static PBDecimal Abs(PBDecimal v) { return v.IsNull ? v : new PBDecimal(Math.Abs(v.Value)); }
        public static PBDecimal Mod(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % b.Value); }
        public static PBDecimal Max(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(Math.Max(a.Value, b.Value)); }
        public static PBDecimal Min(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(Math.Min(a.Value, b.Value)); }
        public static PBDouble Pow(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(Math.Pow(a.Value, b.Value)); }
        public static PBDouble Pi(PBDouble n) { return n.IsNull ? n : new PBDouble(Math.PI * n.Value); }
        private static readonly Random Rnd = new Random();
        public static PBInt Rand(PBLong n) { return n.IsNull ? PBInt.NullValue : new PBInt((short)Rnd.Next(1, Math.Max(1, n.Value) + 1)); }
        public static PBLong RGB(PBInt r, PBInt g, PBInt b) { return new PBLong((r.Value & 255) | (g.Value & 255) << 8 | (b.Value & 255) << 16); }

        // ---- conversion to text ---------------------------------------------------------------------------------

        public static PBString String(PBAny v)
        {
            if (v.IsNull) return PBString.NullValue;
            var o = v.Obj;
            // The date comes out as dd.MM.yyyy on every machine, and a datetime on the next line
            // as dd.MM.yyyy HH:mm:ss. PowerBuilder's String of a date or datetime without a mask
            // follows the system's short date and time settings instead.
            if (o is PBDate) return new PBString(((PBDate)o).Value.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture));
            if (o is PBDateTime) return new PBString(((PBDateTime)o).Value.ToString("dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture));
            if (o is PBBlob) return new PBString(Encoding.Unicode.GetString(((PBBlob)o).Value));
            return PBConvert.ToPBString(v);
        }
        public static PBString String(PBAny v, PBString format)
        {
            if (v.IsNull || format.IsNull) return PBString.NullValue;
            var c = PBConvert.Clr(v);
            var f = format.Value;
            if (c is DateTime) return new PBString(FormatDate((DateTime)c, f, v.Value is PBDate));
            if (c is TimeSpan) return new PBString(FormatDate(new DateTime(1900, 1, 1).Add((TimeSpan)c), f, false));
            if (c is string)
            {
                if (f.Length == 0) return new PBString((string)c);
                // a string with a mask of @ and other characters: @ takes the next character
                var sb = new StringBuilder(); int k = 0; var s = (string)c;
                foreach (var ch in f) { if (ch == '@') { if (k < s.Length) sb.Append(s[k++]); } else sb.Append(ch); }
                return new PBString(sb.ToString());
            }
            if (c is bool || f.Length == 0) return String(v);
            return new PBString(FormatNumber(Convert.ToDecimal(c, CultureInfo.InvariantCulture), f));
        }

        /// <summary>Formats a date/time with a PowerBuilder mask (yyyy, yy, mm, dd, hh, mm, ss, f..., [shortdate], [time]).</summary>
        internal static string FormatDate(DateTime d, string mask, bool dateOnly)
        {
            mask = mask.Replace("[shortdate]", "dd.mm.yyyy").Replace("[time]", "hh:mm:ss").Replace("[date]", "dd.mm.yyyy")
                       .Replace("[General]", dateOnly ? "dd.mm.yyyy" : "dd.mm.yyyy hh:mm:ss");
            var sb = new StringBuilder();
            bool afterHour = false;
            int i = 0;
            while (i < mask.Length)
            {
                char c = char.ToLowerInvariant(mask[i]);
                int n = 1;
                while (i + n < mask.Length && char.ToLowerInvariant(mask[i + n]) == c) n++;
                switch (c)
                {
                    case 'y': sb.Append(n >= 4 ? d.Year.ToString("0000") : (d.Year % 100).ToString("00")); break;
                    case 'm':
                        if (afterHour) sb.Append(d.Minute.ToString(n >= 2 ? "00" : "0"));
                        else sb.Append(n >= 4 ? d.ToString("MMMM", CultureInfo.InvariantCulture) : n == 3 ? d.ToString("MMM", CultureInfo.InvariantCulture) : d.Month.ToString(n >= 2 ? "00" : "0"));
                        break;
                    case 'd': sb.Append(n >= 4 ? d.ToString("dddd", CultureInfo.InvariantCulture) : n == 3 ? d.ToString("ddd", CultureInfo.InvariantCulture) : d.Day.ToString(n >= 2 ? "00" : "0")); break;
                    case 'h': sb.Append(d.Hour.ToString(n >= 2 ? "00" : "0")); afterHour = true; break;
                    case 's': sb.Append(d.Second.ToString(n >= 2 ? "00" : "0")); break;
                    case 'f': sb.Append((d.Ticks % TimeSpan.TicksPerSecond).ToString("0000000").Substring(0, Math.Min(n, 7)).PadRight(n, '0')); break;
                    default: sb.Append(mask, i, n); break;
                }
                if (c == 'y' || c == 'd') afterHour = false;
                i += n;
            }
            return sb.ToString();
        }

        /// <summary>Formats a number with a PowerBuilder mask such as "#0.00000", "#,##0.00" or "0###".</summary>
        internal static string FormatNumber(decimal v, string mask)
        {
            var sec = mask.Split(';');
            if (v < 0 && sec.Length > 1) { mask = sec[1]; v = -v; } else mask = sec[0];
            var net = mask.Replace("\\", "\\\\");
            return v.ToString(net, CultureInfo.InvariantCulture);
        }

        // ---- dates and times ------------------------------------------------------------------------------------

        public static PBDate Today() { return new PBDate(System.DateTime.Today); }
        public static PBTime Now() { var n = System.DateTime.Now; return new PBTime(new TimeSpan(n.TimeOfDay.Ticks)); }
        public static PBDate Date(PBAny v)
        {
            var o = v.Obj is PBAny ? ((PBAny)v.Obj).Obj : v.Obj;
            if (o is PBString) return ParseDate((PBString)o);
            return PBConvert.ToDate(v);
        }
        public static PBDate Date(PBLong year, PBLong month, PBLong day)
        {
            if (year.IsNull || month.IsNull || day.IsNull) return PBDate.NullValue;
            try { return new PBDate(year.Value, month.Value, day.Value); } catch (ArgumentOutOfRangeException) { return PBDate.DefaultValue; }
        }
        private static PBDate ParseDate(PBString s)
        {
            if (s.IsNull) return PBDate.NullValue;
            System.DateTime d;
            return PBConvert.TryParseDateTime(s.Value, out d) ? new PBDate(d) : PBDate.DefaultValue;
        }
        public static PBTime Time(PBAny v) { return PBConvert.ToTime(v); }
        public static PBTime Time(PBLong hour, PBLong minute, PBLong second)
        {
            if (hour.IsNull || minute.IsNull || second.IsNull) return PBTime.NullValue;
            return new PBTime(new TimeSpan(hour.Value, minute.Value, second.Value));
        }
        public static PBTime Time(PBLong hour, PBLong minute, PBLong second, PBLong microsecond)
        {
            if (hour.IsNull || minute.IsNull || second.IsNull || microsecond.IsNull) return PBTime.NullValue;
            return new PBTime(new TimeSpan(hour.Value, minute.Value, second.Value).Add(TimeSpan.FromTicks(microsecond.Value * 10L)));
        }
        public static PBDateTime DateTime(PBAny v) { return PBConvert.ToDateTime(v); }
        public static PBDateTime DateTime(PBDate d) { return d; }
        public static PBDateTime DateTime(PBDate d, PBTime t) { return new PBDateTime(d, t); }
        public static PBDate RelativeDate(PBDate d, PBLong days) { return d.IsNull || days.IsNull ? PBDate.NullValue : new PBDate(d.Value.AddDays(days.Value)); }
        public static PBTime RelativeTime(PBTime t, PBLong seconds)
        {
            if (t.IsNull || seconds.IsNull) return PBTime.NullValue;
            var r = t.Value.Add(TimeSpan.FromSeconds(seconds.Value));
            if (r < TimeSpan.Zero) r = TimeSpan.Zero; if (r >= TimeSpan.FromDays(1)) r = new TimeSpan(23, 59, 59);
            return new PBTime(r);
        }
        public static PBLong DaysAfter(PBDate d1, PBDate d2) { return d1.IsNull || d2.IsNull ? PBLong.NullValue : new PBLong((int)(d2.Value - d1.Value).TotalDays); }
        public static PBLong SecondsAfter(PBTime t1, PBTime t2) { return t1.IsNull || t2.IsNull ? PBLong.NullValue : new PBLong((int)(t2.Value - t1.Value).TotalSeconds); }
        public static PBInt DayNumber(PBDate d) { return d.IsNull ? PBInt.NullValue : new PBInt((short)((int)d.Value.DayOfWeek + 1)); }
        public static PBInt Year(PBDate d) { return d.IsNull ? PBInt.NullValue : new PBInt((short)d.Value.Year); }
        public static PBInt Month(PBDate d) { return d.IsNull ? PBInt.NullValue : new PBInt((short)d.Value.Month); }
        public static PBInt Day(PBDate d) { return d.IsNull ? PBInt.NullValue : new PBInt((short)d.Value.Day); }
        public static PBInt Hour(PBTime t) { return t.IsNull ? PBInt.NullValue : new PBInt((short)t.Value.Hours); }
        public static PBInt Minute(PBTime t) { return t.IsNull ? PBInt.NullValue : new PBInt((short)t.Value.Minutes); }
        public static PBInt Second(PBTime t) { return t.IsNull ? PBInt.NullValue : new PBInt((short)t.Value.Seconds); }
        public static PBBoolean IsDate(PBString s)
        {
            if (s.IsNull) return PBBoolean.NullValue;
            System.DateTime d;
            return new PBBoolean(PBConvert.TryParseDateTime(s.Value, out d) && (s.Value.IndexOf('.') >= 0 || s.Value.IndexOf('-') >= 0 || s.Value.IndexOf('/') >= 0));
        }
        public static PBBoolean IsTime(PBString s)
        {
            if (s.IsNull) return PBBoolean.NullValue;
            System.DateTime d;
            return new PBBoolean(s.Value.IndexOf(':') >= 0 && PBConvert.TryParseDateTime(s.Value, out d));
        }
        public static PBLong CPU() { return new PBLong((int)(System.Diagnostics.Process.GetCurrentProcess().TotalProcessorTime.TotalMilliseconds)); }

        // ---- blobs ----------------------------------------------------------------------------------------------

        public static PBBlob Blob(PBAny v)
        {
            if (v.IsNull) return PBBlob.NullValue;
            if (v.Obj is PBBlob) return (PBBlob)v.Obj;
            return new PBBlob(Encoding.Unicode.GetBytes(PBConvert.ToPBString(v).Value));
        }

        // ---- arrays ---------------------------------------------------------------------------------------------

        public static PBLong UpperBound(PBAny a) { return UpperBound(a, new PBLong(1)); }
        public static PBLong UpperBound(PBAny a, PBLong dimension)
        {
            var arr = a.Obj as PBArray;
            return arr == null ? PBLong.NullValue : new PBLong(arr.UpperBoundOf(dimension.Value));
        }
        public static PBLong LowerBound(PBAny a) { return LowerBound(a, new PBLong(1)); }
        public static PBLong LowerBound(PBAny a, PBLong dimension)
        {
            var arr = a.Obj as PBArray;
            return arr == null ? PBLong.NullValue : new PBLong(arr.LowerBoundOf(dimension.Value));
        }

        public static PBApplication GetCurrentApplication() { return PBApplication.GetCurrentApplication(); }

        // ---- objects --------------------------------------------------------------------------------------------

        /// <summary>The PowerBuilder type name of a value: "string", "long", ... or the class name of an object.</summary>
        public static PBString ClassName(PBAny v)
        {
            var o = v.Obj;
            if (o == null) return PBString.NullValue;
            if (o is PBString) return "string";
            if (o is PBLong) return "long";
            if (o is PBInt) return "integer";
            if (o is PBUInt) return "unsignedinteger";
            if (o is PBULong) return "unsignedlong";
            if (o is PBLongLong) return "longlong";
            if (o is PBULongLong) return "unsignedlonglong";
            if (o is PBDouble) return "double";
            if (o is PBReal) return "real";
            if (o is PBDecimal) return "decimal";
            if (o is PBBoolean) return "boolean";
            if (o is PBChar) return "character";
            if (o is PBDate) return "date";
            if (o is PBTime) return "time";
            if (o is PBDateTime) return "datetime";
            if (o is PBBlob) return "blob";
            if (o is PBArray) return "any";
            return new PBString(PBObjectState.ClassName(o));
        }

        // ---- environment: profile files, registry, files --------------------------------------------------------

        /// <summary>Reads key in [section] of an INI file; the default when file, section or key is missing.</summary>
        public static PBString ProfileString(PBString file, PBString section, PBString key, PBString defaultValue)
        {
            if (file.IsNull || section.IsNull || key.IsNull) return PBString.NullValue;
            string inSection = null;
            var path = ProfilePath(file.Value);
            if (!File.Exists(path)) return defaultValue;
            foreach (var raw in File.ReadAllLines(path, Encoding.Default))
            {
                var line = raw.Trim();
                if (line.StartsWith("[") && line.EndsWith("]")) { inSection = line.Substring(1, line.Length - 2).Trim(); continue; }
                if (line.StartsWith(";") || inSection == null || !string.Equals(inSection, section.Value, StringComparison.OrdinalIgnoreCase)) continue;
                int eq = line.IndexOf('=');
                if (eq > 0 && string.Equals(line.Substring(0, eq).Trim(), key.Value, StringComparison.OrdinalIgnoreCase))
                    return new PBString(line.Substring(eq + 1).Trim());
            }
            return defaultValue;
        }
        public static PBInt ProfileInt(PBString file, PBString section, PBString key, PBInt defaultValue)
        {
            var s = ProfileString(file, section, key, PBString.NullValue);
            int i;
            return !s.IsNull && int.TryParse(s.Value, NumberStyles.Integer, CultureInfo.InvariantCulture, out i) ? new PBInt((short)i) : defaultValue;
        }
        /// <summary>Writes key=value in [section] of an INI file (creating file, section or key); 1 or -1.</summary>
        public static PBInt SetProfileString(PBString file, PBString section, PBString key, PBString value)
        {
            if (file.IsNull || section.IsNull || key.IsNull || value.IsNull) return new PBInt((short)-1);
            try
            {
                var path = ProfilePath(file.Value);
                var lines = File.Exists(path) ? new List<string>(File.ReadAllLines(path, Encoding.Default)) : new List<string>();
                int secStart = -1, secEnd = lines.Count;
                for (int i = 0; i < lines.Count; i++)
                {
                    var l = lines[i].Trim();
                    if (l.StartsWith("[") && l.EndsWith("]"))
                    {
                        if (secStart >= 0) { secEnd = i; break; }
                        if (string.Equals(l.Substring(1, l.Length - 2).Trim(), section.Value, StringComparison.OrdinalIgnoreCase)) secStart = i;
                    }
                }
                var entry = key.Value + "=" + value.Value;
                if (secStart < 0) { lines.Add("[" + section.Value + "]"); lines.Add(entry); }
                else
                {
                    int at = -1;
                    for (int i = secStart + 1; i < secEnd; i++)
                    {
                        int eq = lines[i].IndexOf('=');
                        if (eq > 0 && string.Equals(lines[i].Substring(0, eq).Trim(), key.Value, StringComparison.OrdinalIgnoreCase)) { at = i; break; }
                    }
                    if (at >= 0) lines[at] = entry; else lines.Insert(secEnd, entry);
                }
                File.WriteAllLines(path, lines.ToArray(), Encoding.Default);
                return new PBInt((short)1);
            }
            catch (IOException) { return new PBInt((short)-1); }
            catch (UnauthorizedAccessException) { return new PBInt((short)-1); }
        }
        /// <summary>A profile file without a folder is looked for in the current folder, then beside the program.</summary>
        private static string ProfilePath(string file)
        {
            if (Path.IsPathRooted(file) || File.Exists(file)) return file;
            var beside = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file);
            return File.Exists(beside) ? beside : file;
        }

        /// <summary>Reads a registry value (Mono keeps the registry in files); 1 when found, -1 otherwise.</summary>
        public static PBInt RegistryGet(PBString key, PBString valueName, ref PBString value)
        {
            var v = RegistryRead(key, valueName);
            if (v == null) return new PBInt((short)-1);
            value = new PBString(Convert.ToString(v, CultureInfo.InvariantCulture));
            return new PBInt((short)1);
        }
        public static PBInt RegistryGet(PBString key, PBString valueName, ref PBLong value)
        {
            var v = RegistryRead(key, valueName);
            if (v == null) return new PBInt((short)-1);
            value = PBConvert.ToLong(v);
            return new PBInt((short)1);
        }
        public static PBInt RegistrySet(PBString key, PBString valueName, PBString value)
        {
            try
            {
                using (var k = OpenKey(key.Value, true)) { if (k == null) return new PBInt((short)-1); k.SetValue(valueName.Value, value.Value); }
                return new PBInt((short)1);
            }
            catch (Exception) { return new PBInt((short)-1); }
        }
        public static PBInt RegistrySet(PBString key, PBString valueName, PBLong value)
        {
            try
            {
                using (var k = OpenKey(key.Value, true)) { if (k == null) return new PBInt((short)-1); k.SetValue(valueName.Value, value.Value); }
                return new PBInt((short)1);
            }
            catch (Exception) { return new PBInt((short)-1); }
        }
        private static object RegistryRead(PBString key, PBString valueName)
        {
            if (key.IsNull || valueName.IsNull) return null;
            try { using (var k = OpenKey(key.Value, false)) return k == null ? null : k.GetValue(valueName.Value); }
            catch (Exception) { return null; }
        }
        private static Microsoft.Win32.RegistryKey OpenKey(string path, bool create)
        {
            int i = path.IndexOf('\\');
            var hive = (i < 0 ? path : path.Substring(0, i)).ToUpperInvariant();
            var sub = i < 0 ? "" : path.Substring(i + 1);
            Microsoft.Win32.RegistryKey root;
            switch (hive)
            {
                case "HKEY_LOCAL_MACHINE": case "HKLM": root = Microsoft.Win32.Registry.LocalMachine; break;
                case "HKEY_CLASSES_ROOT": root = Microsoft.Win32.Registry.ClassesRoot; break;
                case "HKEY_USERS": root = Microsoft.Win32.Registry.Users; break;
                // Only the hives named above are told apart. Any other root, HKEY_CURRENT_CONFIG
                // among them, falls to HKEY_CURRENT_USER here, and so does a path without a
                // backslash, which counts as a bare hive name. PowerBuilder addresses
                // HKEY_CURRENT_CONFIG as a root of its own.
                default: root = Microsoft.Win32.Registry.CurrentUser; break;
            }
            return create ? root.CreateSubKey(sub) : root.OpenSubKey(sub);
        }

        public static PBBoolean FileExists(PBString file) { return file.IsNull ? PBBoolean.NullValue : new PBBoolean(File.Exists(file.Value)); }
        public static void Sleep(PBLong seconds) { if (!seconds.IsNull && seconds.Value > 0) System.Threading.Thread.Sleep(seconds.Value * 1000); }
        public static void Yield() { System.Threading.Thread.Yield(); }
        public static void GarbageCollect() { GC.Collect(); }

        // ---- GUI: plain stand-ins (the service shows no UI) -----------------------------------------------------

        public static void Beep(PBInt n) { }
        /// <summary>No keyboard in a service: no key is down.</summary>
        public static PBBoolean KeyDown(object key) { return PBBoolean.False; }
        /// <summary>No one can answer a message box in a service: it is written to the console and answered with 1.</summary>
        public static PBInt MessageBox(PBString title, PBString text)
        {
            Console.Error.WriteLine("MessageBox: " + title.Value + ": " + text.Value);
            return new PBInt((short)1);
        }
        /// <summary>
        /// This stub ignores the icon, the button set and the default button, and it answers 1
        /// whatever the buttons would be. PowerBuilder's MessageBox shows these buttons and returns
        /// the number of the one the user clicks.
        /// </summary>
        public static PBInt MessageBox(PBString title, PBString text, PBAny icon) { return MessageBox(title, text); }
        public static PBInt MessageBox(PBString title, PBString text, PBAny icon, PBAny button) { return MessageBox(title, text); }
        public static PBInt MessageBox(PBString title, PBString text, PBAny icon, PBAny button, PBInt defaultButton) { return MessageBox(title, text); }
        /// <summary>No dialog in a service: the user "cancels" (0).</summary>
        public static PBInt GetFileOpenName(PBString title, ref PBString pathName, ref PBString fileName, PBString extension, PBString filter) { return new PBInt((short)0); }
        public static PBInt GetFileOpenName(PBString title, ref PBString pathName, ref PBString fileName, PBString extension) { return new PBInt((short)0); }
        public static PBInt GetFileOpenName(PBString title, ref PBString pathName, ref PBString fileName, PBString extension, PBString filter, PBString initDir) { return new PBInt((short)0); }
    }
}

namespace Sybase.PowerBuilder
{
    /// <summary>What the system functions ask of an object: whether it is still alive, and its PowerBuilder class name.</summary>
    internal static class PBObjectState
    {
        internal static bool IsAlive(PBPowerObject o) { return o != null && !o.IsDestroyed; }
        internal static string ClassName(object o)
        {
            var n = o.GetType().Name;
            return (n.StartsWith("c__") ? n.Substring(3) : n).ToLowerInvariant();
        }
    }
}
