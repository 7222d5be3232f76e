// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the value types boolean,
// string, char, date, time, datetime, blob and any, with PowerBuilder's null semantics (an operation with a null
// operand gives null) and the conversions that 018's files use. The numeric types are in Values.Numeric.cs.
using System;
using System.Globalization;
using System.Text;

namespace Sybase.PowerBuilder
{
    /// <summary>A PowerBuilder value that can be null; ClrValue is the plain .NET value (null when null).</summary>
    public interface IPBValue
    {
        bool IsNull { get; }
        object ClrValue { get; }
    }

    /// <summary>IsNull also as a method, as some files call it (x.IsNull()); the property serves x.IsNull.</summary>
    public static class PBValueExtensions
    {
        public static bool IsNull<T>(this T v) where T : struct, IPBValue { return v.IsNull; }
    }

    [Serializable]
    public struct PBBoolean : IPBValue
    {
        private readonly bool _v;
        private readonly bool _null;
        public PBBoolean(bool v) { _v = v; _null = false; }
        public PBBoolean(PBBoolean v) { this = v; }
        private PBBoolean(bool v, bool isNull) { _v = v; _null = isNull; }
        public static readonly PBBoolean DefaultValue = new PBBoolean(false);
        public static readonly PBBoolean NullValue = new PBBoolean(false, true);
        public static readonly PBBoolean True = new PBBoolean(true);
        public static readonly PBBoolean False = new PBBoolean(false);
        public bool Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBBoolean Assign() { return this; }
        public PBBoolean Unref() { return this; }
        public PBBoolean Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBBoolean v) { this = v; }
        public bool Null { get { return IsNull; } }
        /// <summary>True only for a non-null true (a null condition counts as false).</summary>
        public static bool op_True(PBBoolean b) { return !b._null && b._v; }
        public static implicit operator PBBoolean(bool v) { return new PBBoolean(v); }
        public static implicit operator bool(PBBoolean v) { return !v._null && v._v; }
        public static explicit operator PBBoolean(PBAny v) { return PBConvert.ToBoolean(v); }
        public static PBBoolean operator !(PBBoolean a) { return a._null ? NullValue : new PBBoolean(!a._v); }
        public static PBBoolean operator ==(PBBoolean a, PBBoolean b) { return a._null || b._null ? NullValue : new PBBoolean(a._v == b._v); }
        public static PBBoolean operator !=(PBBoolean a, PBBoolean b) { return a._null || b._null ? NullValue : new PBBoolean(a._v != b._v); }
        public override bool Equals(object o) { return o is PBBoolean && ((PBBoolean)o)._null == _null && ((PBBoolean)o)._v == _v; }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public override string ToString() { return _null ? null : (_v ? "true" : "false"); }
    }

    [Serializable]
    public struct PBString : IPBValue, IComparable
    {
        private readonly string _v;
        private readonly bool _null;
        public PBString(string v) { _v = v; _null = v == null; }
        public PBString(char v) { _v = v.ToString(); _null = false; }
        public PBString(char[] v) { _v = v == null ? null : new string(v); _null = v == null; }
        public PBString(PBString v) { this = v; }
        public PBString(IPBValue v) { this = PBConvert.ToPBString(v); }
        public static readonly PBString DefaultValue = new PBString("");
        public static readonly PBString NullValue = new PBString((string)null);
        /// <summary>The text; "" for the default and null for a null string.</summary>
        public string Value { get { return _null ? null : (_v ?? ""); } }
        public bool IsNull { get { return _null; } }
        public int Length { get { return Value == null ? 0 : Value.Length; } }
        object IPBValue.ClrValue { get { return Value; } }
        public PBString Assign() { return this; }
        public PBString Unref() { return this; }
        public PBString Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBString v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBString(string v) { return new PBString(v); }
        public static implicit operator PBString(PBChar v) { return v.IsNull ? NullValue : new PBString(v.Value); }
        public static implicit operator string(PBString v) { return v.Value; }
        public static implicit operator PBChar(PBString v) { return v.IsNull ? PBChar.NullValue : new PBChar(v.Value.Length > 0 ? v.Value[0] : '\0'); }
        public static implicit operator PBString(PBAny v) { return PBConvert.ToPBString(v); }
        /// <summary>A char array as a string.</summary>
        public static explicit operator PBString(PBArray v)
        {
            if (v == null) return NullValue;
            var sb = new StringBuilder();
            foreach (PBAny c in v) { if (c.IsNull) break; var ch = PBConvert.ToChar(c).Value; if (ch == '\0') break; sb.Append(ch); }
            return new PBString(sb.ToString());
        }
        public static explicit operator PBString(char v) { return new PBString(v); }
        public static explicit operator PBString(PBDate v) { return PBConvert.ToPBString(v); }
        public static explicit operator PBString(PBTime v) { return PBConvert.ToPBString(v); }
        public static explicit operator PBString(PBDateTime v) { return PBConvert.ToPBString(v); }
        public static explicit operator PBString(PBBlob v) { return v.IsNull ? NullValue : new PBString(Encoding.Unicode.GetString(v.Value)); }
        public static PBString operator +(PBString a, PBString b) { return a._null || b._null ? NullValue : new PBString(a.Value + b.Value); }
        public static PBString operator +(PBString a, PBChar b) { return a + (PBString)b; }
        public static PBString operator +(PBChar a, PBString b) { return (PBString)a + b; }
        public static PBBoolean operator ==(PBString a, PBChar b) { return a == (PBString)b; }
        public static PBBoolean operator !=(PBString a, PBChar b) { return a != (PBString)b; }
        public static PBBoolean operator ==(PBChar a, PBString b) { return (PBString)a == b; }
        public static PBBoolean operator !=(PBChar a, PBString b) { return (PBString)a != b; }
        public static PBBoolean operator ==(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(string.CompareOrdinal(a.Value, b.Value) < 0); }
        public static PBBoolean operator >(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(string.CompareOrdinal(a.Value, b.Value) > 0); }
        public static PBBoolean operator <=(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(string.CompareOrdinal(a.Value, b.Value) <= 0); }
        public static PBBoolean operator >=(PBString a, PBString b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(string.CompareOrdinal(a.Value, b.Value) >= 0); }
        public override bool Equals(object o) { return o is PBString && ((PBString)o)._null == _null && ((PBString)o).Value == Value; }
        public override int GetHashCode() { return Value == null ? 0 : Value.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return Value; }
    }

    [Serializable]
    public struct PBChar : IPBValue, IComparable
    {
        private readonly char _v;
        private readonly bool _null;
        public PBChar(char v) { _v = v; _null = false; }
        private PBChar(bool isNull) { _v = '\0'; _null = isNull; }
        public static readonly PBChar DefaultValue = new PBChar('\0');
        public static readonly PBChar NullValue = new PBChar(true);
        public char Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBChar Assign() { return this; }
        public PBChar Unref() { return this; }
        public PBChar Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBChar v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBChar(char v) { return new PBChar(v); }
        public static explicit operator char(PBChar v) { return v._v; }
        public static explicit operator PBChar(PBAny v) { return PBConvert.ToChar(v); }
        public static explicit operator PBChar(PBInt v) { return v.IsNull ? NullValue : new PBChar((char)v.Value); }
        public static explicit operator PBChar(PBLong v) { return v.IsNull ? NullValue : new PBChar((char)v.Value); }
        public static PBString operator +(PBChar a, PBChar b) { return (PBString)a + (PBString)b; }
        public static PBBoolean operator ==(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v == b._v); }
        public static PBBoolean operator !=(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v != b._v); }
        public static PBBoolean operator <(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v < b._v); }
        public static PBBoolean operator >(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v > b._v); }
        public static PBBoolean operator <=(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v <= b._v); }
        public static PBBoolean operator >=(PBChar a, PBChar b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v >= b._v); }
        public override bool Equals(object o) { return o is PBChar && ((PBChar)o)._null == _null && ((PBChar)o)._v == _v; }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(); }
    }

    /// <summary>A date; the default (also of a fresh struct) is 1900-01-01 as in PowerBuilder.</summary>
    [Serializable]
    public struct PBDate : IPBValue, IComparable
    {
        private readonly DateTime _v;
        private readonly bool _set;
        private readonly bool _null;
        public PBDate(DateTime v) { _v = v.Date; _set = true; _null = false; }
        public PBDate(int year, int month, int day) : this(new DateTime(year, month, day)) { }
        public PBDate(string s) { this = PBConvert.ToDate(new PBString(s)); }
        public PBDate(PBString s) { this = PBConvert.ToDate(s); }
        private PBDate(bool isNull) { _v = DateTime.MinValue; _set = false; _null = isNull; }
        public static readonly PBDate DefaultValue = new PBDate(new DateTime(1900, 1, 1));
        public static readonly PBDate NullValue = new PBDate(true);
        public DateTime Value { get { return _set ? _v : new DateTime(1900, 1, 1); } }
        public bool IsNull { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)Value; } }
        public PBDate Assign() { return this; }
        public PBDate Unref() { return this; }
        public PBDate Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBDate v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBDate(DateTime v) { return new PBDate(v); }
        public static explicit operator DateTime(PBDate v) { return v.Value; }
        public static explicit operator PBDate(PBDateTime v) { return v.IsNull ? NullValue : new PBDate(v.Value); }
        public static explicit operator PBDate(PBAny v) { return PBConvert.ToDate(v); }
        public static explicit operator PBDate(PBString v) { return PBConvert.ToDate(v); }
        public static PBBoolean operator ==(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBDate a, PBDate b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public override bool Equals(object o) { return o is PBDate && ((PBDate)o)._null == _null && ((PBDate)o).Value == Value; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        /// <summary>
        /// This stub always writes a date as yyyy-MM-dd in the invariant culture, unlike
        /// PowerBuilder's String of a date without a format, which follows the system's short date
        /// setting.
        /// </summary>
        public override string ToString() { return _null ? null : Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
    }

    /// <summary>A time of day (TimeSpan from midnight, with fractions of a second).</summary>
    [Serializable]
    public struct PBTime : IPBValue, IComparable
    {
        private readonly TimeSpan _v;
        private readonly bool _null;
        public PBTime(TimeSpan v) { _v = v; _null = false; }
        public PBTime(DateTime v) { _v = v.TimeOfDay; _null = false; }
        public PBTime(int hour, int minute, int second) { _v = new TimeSpan(hour, minute, second); _null = false; }
        public PBTime(string s) { this = PBConvert.ToTime(new PBString(s)); }
        public PBTime(PBString s) { this = PBConvert.ToTime(s); }
        private PBTime(bool isNull) { _v = TimeSpan.Zero; _null = isNull; }
        public static readonly PBTime DefaultValue = new PBTime(TimeSpan.Zero);
        public static readonly PBTime NullValue = new PBTime(true);
        public TimeSpan Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBTime Assign() { return this; }
        public PBTime Unref() { return this; }
        public PBTime Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBTime v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBTime(TimeSpan v) { return new PBTime(v); }
        public static explicit operator TimeSpan(PBTime v) { return v._v; }
        public static explicit operator DateTime(PBTime v) { return new DateTime(1900, 1, 1).Add(v._v); }
        public static explicit operator PBTime(PBDateTime v) { return v.IsNull ? NullValue : new PBTime(v.Value.TimeOfDay); }
        public static explicit operator PBTime(PBAny v) { return PBConvert.ToTime(v); }
        public static explicit operator PBTime(PBString v) { return PBConvert.ToTime(v); }
        public static PBBoolean operator ==(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v == b._v); }
        public static PBBoolean operator !=(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v != b._v); }
        public static PBBoolean operator <(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v < b._v); }
        public static PBBoolean operator >(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v > b._v); }
        public static PBBoolean operator <=(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v <= b._v); }
        public static PBBoolean operator >=(PBTime a, PBTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a._v >= b._v); }
        public override bool Equals(object o) { return o is PBTime && ((PBTime)o)._null == _null && ((PBTime)o)._v == _v; }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : new DateTime(_v.Ticks).ToString("HH:mm:ss", CultureInfo.InvariantCulture); }
    }

    /// <summary>A date and time; the default (also of a fresh struct) is 1900-01-01 00:00:00.</summary>
    [Serializable]
    public struct PBDateTime : IPBValue, IComparable
    {
        private readonly DateTime _v;
        private readonly bool _set;
        private readonly bool _null;
        public PBDateTime(DateTime v) { _v = v; _set = true; _null = false; }
        public PBDateTime(string s) { this = PBConvert.ToDateTime(new PBString(s)); }
        public PBDateTime(PBString s) { this = PBConvert.ToDateTime(s); }
        public PBDateTime(PBDate d, PBTime t) { this = d.IsNull || t.IsNull ? NullValue : new PBDateTime(d.Value.Add(t.Value)); }
        private PBDateTime(bool isNull) { _v = DateTime.MinValue; _set = false; _null = isNull; }
        public static readonly PBDateTime DefaultValue = new PBDateTime(new DateTime(1900, 1, 1));
        public static readonly PBDateTime NullValue = new PBDateTime(true);
        public DateTime Value { get { return _set ? _v : new DateTime(1900, 1, 1); } }
        public bool IsNull { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)Value; } }
        public PBDateTime Assign() { return this; }
        public PBDateTime Unref() { return this; }
        public PBDateTime Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBDateTime v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBDateTime(DateTime v) { return new PBDateTime(v); }
        public static implicit operator PBDateTime(PBDate v) { return v.IsNull ? NullValue : new PBDateTime(v.Value); }
        public static explicit operator DateTime(PBDateTime v) { return v.Value; }
        public static explicit operator PBDateTime(PBAny v) { return PBConvert.ToDateTime(v); }
        public static explicit operator PBDateTime(PBString v) { return PBConvert.ToDateTime(v); }
        public static explicit operator PBDateTime(PBTime v) { return v.IsNull ? NullValue : new PBDateTime(new DateTime(1900, 1, 1).Add(v.Value)); }
        public static PBBoolean operator ==(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBDateTime a, PBDateTime b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public override bool Equals(object o) { return o is PBDateTime && ((PBDateTime)o)._null == _null && ((PBDateTime)o).Value == Value; }
        public override int GetHashCode() { return Value.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : Value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBBlob : IPBValue
    {
        private readonly byte[] _v;
        private readonly bool _null;
        public PBBlob(byte[] v) { _v = v; _null = v == null; }
        public static readonly PBBlob DefaultValue = new PBBlob(new byte[0]);
        public static readonly PBBlob NullValue = new PBBlob(null);
        public byte[] Value { get { return _null ? null : (_v ?? new byte[0]); } }
        public bool IsNull { get { return _null; } }
        public int Length { get { return Value == null ? 0 : Value.Length; } }
        object IPBValue.ClrValue { get { return Value; } }
        public PBBlob Assign() { return this; }
        public PBBlob Unref() { return this; }
        public PBBlob Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBBlob v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBBlob(byte[] v) { return new PBBlob(v); }
        public static explicit operator byte[](PBBlob v) { return v.Value; }
        public static explicit operator PBBlob(PBAny v) { return v.Obj is PBBlob ? (PBBlob)v.Obj : v.Obj is byte[] ? new PBBlob((byte[])v.Obj) : NullValue; }
        public static explicit operator PBBlob(PBString v) { return v.IsNull ? NullValue : new PBBlob(Encoding.Unicode.GetBytes(v.Value)); }
        public static PBBlob operator +(PBBlob a, PBBlob b)
        {
            if (a._null || b._null) return NullValue;
            var r = new byte[a.Length + b.Length];
            Buffer.BlockCopy(a.Value, 0, r, 0, a.Length);
            Buffer.BlockCopy(b.Value, 0, r, a.Length, b.Length);
            return new PBBlob(r);
        }
        public static PBBoolean operator ==(PBBlob a, PBBlob b) { return a._null || b._null ? PBBoolean.NullValue : new PBBoolean(System.Linq.Enumerable.SequenceEqual(a.Value, b.Value)); }
        public static PBBoolean operator !=(PBBlob a, PBBlob b) { return !(a == b); }
        public override bool Equals(object o) { return o is PBBlob && (bool)(this == (PBBlob)o); }
        public override int GetHashCode() { return Length; }
        public override string ToString() { return _null ? null : Encoding.Unicode.GetString(Value); }
    }

    /// <summary>PowerBuilder's any: holds any value (a PB value, an object, an array); null until assigned.</summary>
    [Serializable]
    public struct PBAny : IPBValue
    {
        private readonly object _v;
        public PBAny(object v) { _v = v is PBAny ? ((PBAny)v)._v : v; }
        public static readonly PBAny DefaultValue = new PBAny(null);
        public static readonly PBAny NullValue = new PBAny(null);
        /// <summary>The value held: a PB value type boxed, a PBPowerObject, a PBArray or a plain .NET object.</summary>
        public object Value { get { return _v; } }
        internal object Obj { get { return _v; } }
        public bool IsNull { get { return _v == null || (_v is IPBValue && ((IPBValue)_v).IsNull); } }
        object IPBValue.ClrValue { get { return PBConvert.Clr(_v); } }
        public PBAny Assign() { return this; }
        public PBAny Unref() { return this; }
        public PBAny Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBAny v) { this = v; }
        public bool Null { get { return IsNull; } }
        public static implicit operator PBAny(PBBoolean v) { return new PBAny(v); }
        public static implicit operator PBAny(PBString v) { return new PBAny(v); }
        public static implicit operator PBAny(PBChar v) { return new PBAny(v); }
        public static implicit operator PBAny(PBInt v) { return new PBAny(v); }
        public static implicit operator PBAny(PBUInt v) { return new PBAny(v); }
        public static implicit operator PBAny(PBLong v) { return new PBAny(v); }
        public static implicit operator PBAny(PBULong v) { return new PBAny(v); }
        public static implicit operator PBAny(PBLongLong v) { return new PBAny(v); }
        public static implicit operator PBAny(PBULongLong v) { return new PBAny(v); }
        public static implicit operator PBAny(PBReal v) { return new PBAny(v); }
        public static implicit operator PBAny(PBDouble v) { return new PBAny(v); }
        public static implicit operator PBAny(PBDecimal v) { return new PBAny(v); }
        public static implicit operator PBAny(PBDate v) { return new PBAny(v); }
        public static implicit operator PBAny(PBTime v) { return new PBAny(v); }
        public static implicit operator PBAny(PBDateTime v) { return new PBAny(v); }
        public static implicit operator PBAny(PBBlob v) { return new PBAny(v); }
        public static implicit operator PBAny(PBArray v) { return new PBAny(v); }
        public static implicit operator PBAny(PBPowerObject v) { return new PBAny(v); }
        public static implicit operator PBAny(string v) { return new PBAny(new PBString(v)); }
        public static implicit operator PBAny(bool v) { return new PBAny(new PBBoolean(v)); }
        public static implicit operator PBAny(short v) { return new PBAny(new PBInt(v)); }
        public static implicit operator PBAny(int v) { return new PBAny(new PBLong(v)); }
        public static implicit operator PBAny(long v) { return new PBAny(new PBLongLong(v)); }
        public static implicit operator PBAny(double v) { return new PBAny(new PBDouble(v)); }
        public static implicit operator PBAny(decimal v) { return new PBAny(new PBDecimal(v)); }
        public static implicit operator PBAny(DateTime v) { return new PBAny(new PBDateTime(v)); }
        /// <summary>A property of the object held (DataWindow object access: any["table", false]["updatetable", true]).</summary>
        public PBAny this[PBString name, PBBoolean leaf] { get { return ((PBExtObject)_v)[name, leaf]; } }
        public static PBBoolean operator ==(PBAny a, PBAny b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(PBConvert.Compare(a._v, b._v) == 0); }
        public static PBBoolean operator !=(PBAny a, PBAny b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(PBConvert.Compare(a._v, b._v) != 0); }
        public override bool Equals(object o) { return o is PBAny && Equals(((PBAny)o)._v, _v); }
        public override int GetHashCode() { return _v == null ? 0 : _v.GetHashCode(); }
        public static explicit operator PBArray(PBAny v) { return (PBArray)v._v; }
        public static explicit operator PBPowerObject(PBAny v) { return (PBPowerObject)v._v; }
        public static explicit operator string(PBAny v) { return PBConvert.ToPBString(v).Value; }
        public static explicit operator bool(PBAny v) { return PBConvert.ToBoolean(v); }
        public static explicit operator int(PBAny v) { return PBConvert.ToLong(v).Value; }
        public static explicit operator long(PBAny v) { return PBConvert.ToLongLong(v).Value; }
        public static explicit operator double(PBAny v) { return PBConvert.ToDouble(v).Value; }
        public static explicit operator decimal(PBAny v) { return PBConvert.ToDecimal(v).Value; }
        public static explicit operator DateTime(PBAny v) { return PBConvert.ToDateTime(v).Value; }
        public override string ToString() { return _v == null ? null : _v.ToString(); }
    }

    /// <summary>Conversions between the value types, as PowerBuilder does them on assignment and in its functions.</summary>
    internal static class PBConvert
    {
        internal static double RoundAway(double v) { return Math.Round(v, MidpointRounding.AwayFromZero); }
        internal static decimal ToDecimalSafe(double v)
        {
            if (double.IsNaN(v) || double.IsInfinity(v)) return 0m;
            if (v >= (double)decimal.MaxValue) return decimal.MaxValue;
            if (v <= (double)decimal.MinValue) return decimal.MinValue;
            return (decimal)v;
        }
        internal static string FormatNumber(double v) { return v.ToString("0.###############", CultureInfo.InvariantCulture); }
        internal static string FormatNumber(float v) { return ((double)v).ToString("0.#######", CultureInfo.InvariantCulture); }
        internal static string FormatNumber(decimal v) { return v.ToString("0.############################", CultureInfo.InvariantCulture); }

        /// <summary>The plain .NET value of a PB value (unwrapping any); null for null.</summary>
        internal static object Clr(object o)
        {
            if (o is PBAny) o = ((PBAny)o).Obj;
            if (o is IPBValue) return ((IPBValue)o).IsNull ? null : ((IPBValue)o).ClrValue;
            return o;
        }
        internal static bool IsNull(object o)
        {
            if (o is PBAny) o = ((PBAny)o).Obj;
            return o == null || o is DBNull || (o is IPBValue && ((IPBValue)o).IsNull);
        }

        private static bool TryNumber(object c, out double d)
        {
            d = 0;
            if (c == null) return false;
            if (c is string)
            {
                var s = ((string)c).Trim();
                return double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d);
            }
            if (c is bool) { d = (bool)c ? 1 : 0; return true; }
            if (c is char) { d = (char)c; return true; }
            if (c is DateTime || c is TimeSpan || c is byte[]) return false;
            try { d = Convert.ToDouble(c, CultureInfo.InvariantCulture); return true; } catch { return false; }
        }
        private static bool TryDecimal(object c, out decimal d)
        {
            d = 0;
            if (c == null) return false;
            if (c is string) return decimal.TryParse(((string)c).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out d);
            if (c is bool) { d = (bool)c ? 1 : 0; return true; }
            if (c is char) { d = (char)c; return true; }
            if (c is double || c is float) { d = ToDecimalSafe(Convert.ToDouble(c)); return true; }
            if (c is DateTime || c is TimeSpan || c is byte[]) return false;
            try { d = Convert.ToDecimal(c, CultureInfo.InvariantCulture); return true; } catch { return false; }
        }

        internal static PBInt ToInt(object o) { if (IsNull(o)) return PBInt.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBInt(unchecked((short)(long)RoundAway(d))) : PBInt.Zero; }
        internal static PBUInt ToUInt(object o) { if (IsNull(o)) return PBUInt.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBUInt(unchecked((ushort)(long)RoundAway(d))) : PBUInt.Zero; }
        internal static PBLong ToLong(object o) { if (IsNull(o)) return PBLong.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBLong(unchecked((int)(long)RoundAway(d))) : PBLong.Zero; }
        internal static PBULong ToULong(object o) { if (IsNull(o)) return PBULong.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBULong(unchecked((uint)(long)RoundAway(d))) : PBULong.Zero; }
        internal static PBLongLong ToLongLong(object o)
        {
            if (IsNull(o)) return PBLongLong.NullValue;
            var c = Clr(o);
            if (c is long) return new PBLongLong((long)c);
            decimal m; return TryDecimal(c, out m) ? new PBLongLong((long)Math.Round(m, MidpointRounding.AwayFromZero)) : PBLongLong.Zero;
        }
        internal static PBULongLong ToULongLong(object o)
        {
            if (IsNull(o)) return PBULongLong.NullValue;
            var c = Clr(o);
            if (c is ulong) return new PBULongLong((ulong)c);
            decimal m; return TryDecimal(c, out m) && m >= 0 ? new PBULongLong((ulong)Math.Round(m, MidpointRounding.AwayFromZero)) : PBULongLong.Zero;
        }
        internal static PBReal ToReal(object o) { if (IsNull(o)) return PBReal.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBReal((float)d) : PBReal.Zero; }
        internal static PBDouble ToDouble(object o) { if (IsNull(o)) return PBDouble.NullValue; double d; return TryNumber(Clr(o), out d) ? new PBDouble(d) : PBDouble.Zero; }
        internal static PBDecimal ToDecimal(object o) { if (IsNull(o)) return PBDecimal.NullValue; decimal d; return TryDecimal(Clr(o), out d) ? new PBDecimal(d) : PBDecimal.Zero; }
        internal static PBBoolean ToBoolean(object o)
        {
            if (IsNull(o)) return PBBoolean.NullValue;
            var c = Clr(o);
            if (c is bool) return new PBBoolean((bool)c);
            if (c is string) return new PBBoolean(string.Equals(((string)c).Trim(), "true", StringComparison.OrdinalIgnoreCase));
            double d; return new PBBoolean(TryNumber(c, out d) && d != 0);
        }
        internal static PBChar ToChar(object o)
        {
            if (IsNull(o)) return PBChar.NullValue;
            var c = Clr(o);
            if (c is char) return new PBChar((char)c);
            var s = c as string;
            if (s != null) return new PBChar(s.Length > 0 ? s[0] : '\0');
            double d; return TryNumber(c, out d) ? new PBChar((char)(int)d) : PBChar.DefaultValue;
        }
        internal static PBString ToPBString(object o)
        {
            if (IsNull(o)) return PBString.NullValue;
            if (o is PBAny) o = ((PBAny)o).Obj;
            if (o is IPBValue) return new PBString(o.ToString());
            var c = o;
            if (c is string) return new PBString((string)c);
            if (c is char[]) return new PBString(new string((char[])c));
            if (c is double) return new PBString(FormatNumber((double)c));
            if (c is float) return new PBString(FormatNumber((float)c));
            if (c is decimal) return new PBString(FormatNumber((decimal)c));
            if (c is DateTime) return new PBString(((DateTime)c).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture));
            if (c is IFormattable) return new PBString(((IFormattable)c).ToString(null, CultureInfo.InvariantCulture));
            return new PBString(c.ToString());
        }
        internal static PBDate ToDate(object o)
        {
            if (IsNull(o)) return PBDate.NullValue;
            var c = Clr(o);
            if (c is DateTime) return new PBDate((DateTime)c);
            DateTime d;
            return c is string && TryParseDateTime((string)c, out d) ? new PBDate(d) : PBDate.DefaultValue;
        }
        internal static PBTime ToTime(object o)
        {
            if (IsNull(o)) return PBTime.NullValue;
            var c = Clr(o);
            if (c is TimeSpan) return new PBTime((TimeSpan)c);
            if (c is DateTime) return new PBTime(((DateTime)c).TimeOfDay);
            DateTime d;
            return c is string && TryParseDateTime((string)c, out d) ? new PBTime(d.TimeOfDay) : PBTime.DefaultValue;
        }
        internal static PBDateTime ToDateTime(object o)
        {
            if (IsNull(o)) return PBDateTime.NullValue;
            var c = Clr(o);
            if (c is DateTime) return new PBDateTime((DateTime)c);
            if (c is TimeSpan) return new PBDateTime(new DateTime(1900, 1, 1).Add((TimeSpan)c));
            DateTime d;
            return c is string && TryParseDateTime((string)c, out d) ? new PBDateTime(d) : PBDateTime.DefaultValue;
        }

        private static readonly string[] DateFormats = {
            "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
            "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "dd.MM.yyyy HH:mm:ss", "dd.MM.yyyy HH:mm", "dd.MM.yyyy", "d.M.yyyy", "dd.MM.yy",
            "yyyyMMdd", "yyyyMMddHHmmss", "HH:mm:ss.FFFFFFF", "HH:mm:ss", "HH:mm", "H:mm:ss", "H:mm" };
        /// <summary>Reads the date/time forms PowerBuilder accepts (ISO, German dd.mm.yyyy, times).</summary>
        internal static bool TryParseDateTime(string s, out DateTime d)
        {
            s = (s ?? "").Trim();
            if (DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, out d))
            {
                if (d.Year == 1 && d.Month == 1 && d.Day == 1) d = new DateTime(1900, 1, 1).Add(d.TimeOfDay);
                return true;
            }
            return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d);
        }

        /// <summary>Converts a value to a PB value type (or leaves an object as it is).</summary>
        internal static object ToType(object v, Type t)
        {
            if (t == typeof(PBAny)) return v is PBAny ? ((PBAny)v).Obj : v;
            if (v != null && t.IsInstanceOfType(v)) return v;
            if (t == typeof(PBString)) return ToPBString(v);
            if (t == typeof(PBLong)) return ToLong(v);
            if (t == typeof(PBInt)) return ToInt(v);
            if (t == typeof(PBUInt)) return ToUInt(v);
            if (t == typeof(PBULong)) return ToULong(v);
            if (t == typeof(PBLongLong)) return ToLongLong(v);
            if (t == typeof(PBULongLong)) return ToULongLong(v);
            if (t == typeof(PBReal)) return ToReal(v);
            if (t == typeof(PBDouble)) return ToDouble(v);
            if (t == typeof(PBDecimal)) return ToDecimal(v);
            if (t == typeof(PBBoolean)) return ToBoolean(v);
            if (t == typeof(PBChar)) return ToChar(v);
            if (t == typeof(PBDate)) return ToDate(v);
            if (t == typeof(PBTime)) return ToTime(v);
            if (t == typeof(PBDateTime)) return ToDateTime(v);
            if (t == typeof(PBBlob)) return v is PBAny ? (PBBlob)(PBAny)v : v is byte[] ? new PBBlob((byte[])v) : v == null ? PBBlob.NullValue : (PBBlob)ToPBString(v);
            return v is PBAny ? ((PBAny)v).Obj : v;
        }

        /// <summary>Orders two PB values (null first), for sorting.</summary>
        internal static int Compare(object a, object b)
        {
            var x = Clr(a); var y = Clr(b);
            if (x == null) return y == null ? 0 : -1;
            if (y == null) return 1;
            if (x is string || y is string) return string.CompareOrdinal(x.ToString(), y.ToString());
            if (x is DateTime && y is DateTime) return ((DateTime)x).CompareTo((DateTime)y);
            if (x is TimeSpan && y is TimeSpan) return ((TimeSpan)x).CompareTo((TimeSpan)y);
            decimal m, n;
            if (TryDecimal(x, out m) && TryDecimal(y, out n)) return m.CompareTo(n);
            return string.CompareOrdinal(x.ToString(), y.ToString());
        }
    }
}
