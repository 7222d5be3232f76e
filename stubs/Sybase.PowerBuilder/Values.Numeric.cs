// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the numeric value types
// (integer, unsignedinteger, long, unsignedlong, longlong, unsigned longlong, real, decimal, double) with PowerBuilder's null semantics:
// an operation with a null operand gives null. As in PowerBuilder, every numeric type converts to every other one
// on assignment (a fraction is rounded to an integer); the operators exist for each pair of operand types, so that
// mixed expressions need no casts, and give the wider type; integer division gives a double (7 / 2 = 3.5).
// (Written out mechanically for all the pairs.)
using System;
using System.Globalization;

namespace Sybase.PowerBuilder
{
    [Serializable]
    public struct PBInt : IPBValue, IComparable
    {
        private readonly short _v;
        private readonly bool _null;
        public PBInt(short v) { _v = v; _null = false; }
        public PBInt(int v) { _v = unchecked((short)v); _null = false; }
        public PBInt(long v) { _v = unchecked((short)v); _null = false; }
        public PBInt(double v) { _v = unchecked((short)(long)PBConvert.RoundAway(v)); _null = false; }
        public PBInt(decimal v) { _v = unchecked((short)(long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBInt(IPBValue v) { this = PBConvert.ToInt(v); }
        public PBInt(PBUInt v) { this = v; }
        public PBInt(PBLong v) { this = v; }
        public PBInt(PBULong v) { this = v; }
        public PBInt(PBLongLong v) { this = v; }
        public PBInt(PBULongLong v) { this = v; }
        public PBInt(PBReal v) { this = v; }
        public PBInt(PBDecimal v) { this = v; }
        public PBInt(PBDouble v) { this = v; }
        private PBInt(bool isNull) { _v = default(short); _null = isNull; }
        public static readonly PBInt DefaultValue = new PBInt((short)0);
        public static readonly PBInt NullValue = new PBInt(true);
        public static readonly PBInt Zero = new PBInt((short)0);
        public static readonly PBInt One = new PBInt((short)1);
        public short Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBInt Assign() { return this; }
        public PBInt Unref() { return this; }
        public PBInt Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBInt v) { this = v; }
        public static PBInt Cast(object o) { return PBConvert.ToInt(o); }
        public static implicit operator PBInt(sbyte v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(byte v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(short v) { return new PBInt(v); }
        public static implicit operator PBInt(ushort v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(int v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(uint v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(long v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(ulong v) { return new PBInt(unchecked((short)v)); }
        public static implicit operator PBInt(float v) { return new PBInt(unchecked((short)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBInt(double v) { return new PBInt(unchecked((short)(long)PBConvert.RoundAway(v))); }
        public static implicit operator PBInt(decimal v) { return new PBInt(unchecked((short)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBInt(char v) { return new PBInt(unchecked((short)v)); }
        public static explicit operator sbyte(PBInt v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBInt v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBInt v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBInt v) { return unchecked((ushort)v._v); }
        public static explicit operator int(PBInt v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBInt v) { return unchecked((uint)v._v); }
        public static implicit operator long(PBInt v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBInt v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBInt v) { return (float)v._v; }
        public static explicit operator double(PBInt v) { return (double)v._v; }
        public static explicit operator decimal(PBInt v) { return (decimal)v._v; }
        public static explicit operator char(PBInt v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBInt v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBInt v) { return v.ToString(); }
        public static explicit operator PBString(PBInt v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBInt(PBAny v) { return PBConvert.ToInt(v); }
        public static explicit operator PBInt(PBString v) { return PBConvert.ToInt(v); }
        public static explicit operator PBInt(PBChar v) { return v.IsNull ? NullValue : new PBInt((short)v.Value); }
        public static explicit operator PBInt(PBBoolean v) { return v.IsNull ? NullValue : new PBInt((short)(v.Value ? 1 : 0)); }
        public static implicit operator PBUInt(PBInt v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)v._v)); }
        public static implicit operator PBLong(PBInt v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)v._v)); }
        public static implicit operator PBULong(PBInt v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)v._v)); }
        public static implicit operator PBLongLong(PBInt v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)v._v)); }
        public static implicit operator PBULongLong(PBInt v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)v._v)); }
        public static implicit operator PBReal(PBInt v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBInt v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBInt v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBInt operator +(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value + b.Value))); }
        public static PBInt operator -(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value - b.Value))); }
        public static PBInt operator *(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value * b.Value))); }
        public static PBInt operator %(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBUInt operator +(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)a).Value + b.Value))); }
        public static PBUInt operator -(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)a).Value - b.Value))); }
        public static PBUInt operator *(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)a).Value * b.Value))); }
        public static PBUInt operator %(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)a).Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBUInt)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)a).Value >= b.Value); }
        public static PBLong operator +(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + b.Value))); }
        public static PBLong operator -(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - b.Value))); }
        public static PBLong operator *(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * b.Value))); }
        public static PBLong operator %(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= b.Value); }
        public static PBULong operator +(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value + b.Value))); }
        public static PBULong operator -(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value - b.Value))); }
        public static PBULong operator *(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value * b.Value))); }
        public static PBULong operator %(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value >= b.Value); }
        public static PBLongLong operator +(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + b.Value))); }
        public static PBLongLong operator -(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - b.Value))); }
        public static PBLongLong operator *(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * b.Value))); }
        public static PBLongLong operator %(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= b.Value); }
        public static PBULongLong operator +(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value + b.Value))); }
        public static PBULongLong operator -(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value - b.Value))); }
        public static PBULongLong operator *(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value * b.Value))); }
        public static PBULongLong operator %(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value >= b.Value); }
        public static PBReal operator +(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBInt operator +(PBInt a, short b) { return a.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value + ((PBInt)b).Value))); }
        public static PBInt operator -(PBInt a, short b) { return a.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value - ((PBInt)b).Value))); }
        public static PBInt operator *(PBInt a, short b) { return a.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value * ((PBInt)b).Value))); }
        public static PBInt operator %(PBInt a, short b) { return a.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(a.Value % ((PBInt)b).Value))); }
        public static PBDouble operator /(PBInt a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBInt)b).Value); }
        public static PBBoolean operator ==(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBInt)b).Value); }
        public static PBBoolean operator !=(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBInt)b).Value); }
        public static PBBoolean operator <(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBInt)b).Value); }
        public static PBBoolean operator >(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBInt)b).Value); }
        public static PBBoolean operator <=(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBInt)b).Value); }
        public static PBBoolean operator >=(PBInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBInt)b).Value); }
        public static PBInt operator +(short a, PBInt b) { return b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(((PBInt)a).Value + b.Value))); }
        public static PBInt operator -(short a, PBInt b) { return b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(((PBInt)a).Value - b.Value))); }
        public static PBInt operator *(short a, PBInt b) { return b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(((PBInt)a).Value * b.Value))); }
        public static PBInt operator %(short a, PBInt b) { return b.IsNull ? PBInt.NullValue : new PBInt(unchecked((short)(((PBInt)a).Value % b.Value))); }
        public static PBDouble operator /(short a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBInt)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value != b.Value); }
        public static PBBoolean operator <(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value < b.Value); }
        public static PBBoolean operator >(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBInt)a).Value >= b.Value); }
        public static PBLong operator +(PBInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + ((PBLong)b).Value))); }
        public static PBLong operator -(PBInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - ((PBLong)b).Value))); }
        public static PBLong operator *(PBInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * ((PBLong)b).Value))); }
        public static PBLong operator %(PBInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(PBInt a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(PBInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= ((PBLong)b).Value); }
        public static PBLong operator +(int a, PBInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + ((PBLong)b).Value))); }
        public static PBLong operator -(int a, PBInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - ((PBLong)b).Value))); }
        public static PBLong operator *(int a, PBInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * ((PBLong)b).Value))); }
        public static PBLong operator %(int a, PBInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(int a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(int a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= ((PBLong)b).Value); }
        public static PBLongLong operator +(PBInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBInt a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(long a, PBInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(long a, PBInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(long a, PBInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(long a, PBInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(long a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(long a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBDouble operator +(PBInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBInt operator -(PBInt a) { return a._null ? NullValue : new PBInt(unchecked((short)(-a._v))); }
        public static PBInt operator +(PBInt a) { return a; }
        public static PBInt operator ++(PBInt a) { return a._null ? NullValue : new PBInt(unchecked((short)(a._v + 1))); }
        public static PBInt operator --(PBInt a) { return a._null ? NullValue : new PBInt(unchecked((short)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBInt && (((PBInt)o)._null == _null) && (((PBInt)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBUInt : IPBValue, IComparable
    {
        private readonly ushort _v;
        private readonly bool _null;
        public PBUInt(ushort v) { _v = v; _null = false; }
        public PBUInt(int v) { _v = unchecked((ushort)v); _null = false; }
        public PBUInt(long v) { _v = unchecked((ushort)v); _null = false; }
        public PBUInt(double v) { _v = unchecked((ushort)(long)PBConvert.RoundAway(v)); _null = false; }
        public PBUInt(decimal v) { _v = unchecked((ushort)(long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBUInt(IPBValue v) { this = PBConvert.ToUInt(v); }
        public PBUInt(PBInt v) { this = v; }
        public PBUInt(PBLong v) { this = v; }
        public PBUInt(PBULong v) { this = v; }
        public PBUInt(PBLongLong v) { this = v; }
        public PBUInt(PBULongLong v) { this = v; }
        public PBUInt(PBReal v) { this = v; }
        public PBUInt(PBDecimal v) { this = v; }
        public PBUInt(PBDouble v) { this = v; }
        private PBUInt(bool isNull) { _v = default(ushort); _null = isNull; }
        public static readonly PBUInt DefaultValue = new PBUInt((ushort)0);
        public static readonly PBUInt NullValue = new PBUInt(true);
        public static readonly PBUInt Zero = new PBUInt((ushort)0);
        public static readonly PBUInt One = new PBUInt((ushort)1);
        public ushort Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBUInt Assign() { return this; }
        public PBUInt Unref() { return this; }
        public PBUInt Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBUInt v) { this = v; }
        public static PBUInt Cast(object o) { return PBConvert.ToUInt(o); }
        public static implicit operator PBUInt(sbyte v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(byte v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(short v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(ushort v) { return new PBUInt(v); }
        public static implicit operator PBUInt(int v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(uint v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(long v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(ulong v) { return new PBUInt(unchecked((ushort)v)); }
        public static implicit operator PBUInt(float v) { return new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBUInt(double v) { return new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway(v))); }
        public static implicit operator PBUInt(decimal v) { return new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBUInt(char v) { return new PBUInt(unchecked((ushort)v)); }
        public static explicit operator sbyte(PBUInt v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBUInt v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBUInt v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBUInt v) { return unchecked((ushort)v._v); }
        public static explicit operator int(PBUInt v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBUInt v) { return unchecked((uint)v._v); }
        public static explicit operator long(PBUInt v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBUInt v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBUInt v) { return (float)v._v; }
        public static explicit operator double(PBUInt v) { return (double)v._v; }
        public static explicit operator decimal(PBUInt v) { return (decimal)v._v; }
        public static explicit operator char(PBUInt v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBUInt v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBUInt v) { return v.ToString(); }
        public static explicit operator PBString(PBUInt v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBUInt(PBAny v) { return PBConvert.ToUInt(v); }
        public static explicit operator PBUInt(PBString v) { return PBConvert.ToUInt(v); }
        public static explicit operator PBUInt(PBChar v) { return v.IsNull ? NullValue : new PBUInt((ushort)v.Value); }
        public static explicit operator PBUInt(PBBoolean v) { return v.IsNull ? NullValue : new PBUInt((ushort)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBUInt v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)v._v)); }
        public static implicit operator PBLong(PBUInt v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)v._v)); }
        public static implicit operator PBULong(PBUInt v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)v._v)); }
        public static implicit operator PBLongLong(PBUInt v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)v._v)); }
        public static implicit operator PBULongLong(PBUInt v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)v._v)); }
        public static implicit operator PBReal(PBUInt v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBUInt v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBUInt v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBUInt operator +(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value + ((PBUInt)b).Value))); }
        public static PBUInt operator -(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value - ((PBUInt)b).Value))); }
        public static PBUInt operator *(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value * ((PBUInt)b).Value))); }
        public static PBUInt operator %(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value % ((PBUInt)b).Value))); }
        public static PBDouble operator /(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBUInt)b).Value); }
        public static PBBoolean operator ==(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBUInt)b).Value); }
        public static PBBoolean operator !=(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBUInt)b).Value); }
        public static PBBoolean operator <(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBUInt)b).Value); }
        public static PBBoolean operator >(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBUInt)b).Value); }
        public static PBBoolean operator <=(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBUInt)b).Value); }
        public static PBBoolean operator >=(PBUInt a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBUInt)b).Value); }
        public static PBUInt operator +(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value + b.Value))); }
        public static PBUInt operator -(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value - b.Value))); }
        public static PBUInt operator *(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value * b.Value))); }
        public static PBUInt operator %(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value % b.Value))); }
        public static PBDouble operator /(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBLong operator +(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + b.Value))); }
        public static PBLong operator -(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - b.Value))); }
        public static PBLong operator *(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * b.Value))); }
        public static PBLong operator %(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= b.Value); }
        public static PBULong operator +(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value + b.Value))); }
        public static PBULong operator -(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value - b.Value))); }
        public static PBULong operator *(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value * b.Value))); }
        public static PBULong operator %(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value % b.Value))); }
        public static PBDouble operator /(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value >= b.Value); }
        public static PBLongLong operator +(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + b.Value))); }
        public static PBLongLong operator -(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - b.Value))); }
        public static PBLongLong operator *(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * b.Value))); }
        public static PBLongLong operator %(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= b.Value); }
        public static PBULongLong operator +(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value + b.Value))); }
        public static PBULongLong operator -(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value - b.Value))); }
        public static PBULongLong operator *(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value * b.Value))); }
        public static PBULongLong operator %(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value >= b.Value); }
        public static PBReal operator +(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBUInt a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBUInt operator +(PBUInt a, short b) { return a.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value + ((PBUInt)((PBInt)b)).Value))); }
        public static PBUInt operator -(PBUInt a, short b) { return a.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value - ((PBUInt)((PBInt)b)).Value))); }
        public static PBUInt operator *(PBUInt a, short b) { return a.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value * ((PBUInt)((PBInt)b)).Value))); }
        public static PBUInt operator %(PBUInt a, short b) { return a.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(a.Value % ((PBUInt)((PBInt)b)).Value))); }
        public static PBDouble operator /(PBUInt a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBUInt)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBUInt a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBUInt)((PBInt)b)).Value); }
        public static PBUInt operator +(short a, PBUInt b) { return b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)((PBInt)a)).Value + b.Value))); }
        public static PBUInt operator -(short a, PBUInt b) { return b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)((PBInt)a)).Value - b.Value))); }
        public static PBUInt operator *(short a, PBUInt b) { return b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)((PBInt)a)).Value * b.Value))); }
        public static PBUInt operator %(short a, PBUInt b) { return b.IsNull ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(((PBUInt)((PBInt)a)).Value % b.Value))); }
        public static PBDouble operator /(short a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBUInt)((PBInt)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBUInt)((PBInt)a)).Value >= b.Value); }
        public static PBLong operator +(PBUInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + ((PBLong)b).Value))); }
        public static PBLong operator -(PBUInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - ((PBLong)b).Value))); }
        public static PBLong operator *(PBUInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * ((PBLong)b).Value))); }
        public static PBLong operator %(PBUInt a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(PBUInt a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(PBUInt a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= ((PBLong)b).Value); }
        public static PBLong operator +(int a, PBUInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + ((PBLong)b).Value))); }
        public static PBLong operator -(int a, PBUInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - ((PBLong)b).Value))); }
        public static PBLong operator *(int a, PBUInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * ((PBLong)b).Value))); }
        public static PBLong operator %(int a, PBUInt b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(int a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(int a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= ((PBLong)b).Value); }
        public static PBLongLong operator +(PBUInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBUInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBUInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBUInt a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBUInt a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBUInt a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(long a, PBUInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(long a, PBUInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(long a, PBUInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(long a, PBUInt b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(long a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(long a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBDouble operator +(PBUInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBUInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBUInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBUInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBUInt a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBUInt a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBUInt b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBUInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBUInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBUInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBUInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBUInt a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBUInt a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBUInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBUInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBUInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBUInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBUInt b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBUInt b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBUInt operator -(PBUInt a) { return a._null ? NullValue : new PBUInt(unchecked((ushort)(-a._v))); }
        public static PBUInt operator +(PBUInt a) { return a; }
        public static PBUInt operator ++(PBUInt a) { return a._null ? NullValue : new PBUInt(unchecked((ushort)(a._v + 1))); }
        public static PBUInt operator --(PBUInt a) { return a._null ? NullValue : new PBUInt(unchecked((ushort)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBUInt && (((PBUInt)o)._null == _null) && (((PBUInt)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBLong : IPBValue, IComparable
    {
        private readonly int _v;
        private readonly bool _null;
        public PBLong(int v) { _v = v; _null = false; }
        public PBLong(long v) { _v = unchecked((int)v); _null = false; }
        public PBLong(double v) { _v = unchecked((int)(long)PBConvert.RoundAway(v)); _null = false; }
        public PBLong(decimal v) { _v = unchecked((int)(long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBLong(IPBValue v) { this = PBConvert.ToLong(v); }
        public PBLong(PBInt v) { this = v; }
        public PBLong(PBUInt v) { this = v; }
        public PBLong(PBULong v) { this = v; }
        public PBLong(PBLongLong v) { this = v; }
        public PBLong(PBULongLong v) { this = v; }
        public PBLong(PBReal v) { this = v; }
        public PBLong(PBDecimal v) { this = v; }
        public PBLong(PBDouble v) { this = v; }
        private PBLong(bool isNull) { _v = default(int); _null = isNull; }
        public static readonly PBLong DefaultValue = new PBLong((int)0);
        public static readonly PBLong NullValue = new PBLong(true);
        public static readonly PBLong Zero = new PBLong((int)0);
        public static readonly PBLong One = new PBLong((int)1);
        public int Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBLong Assign() { return this; }
        public PBLong Unref() { return this; }
        public PBLong Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBLong v) { this = v; }
        public static PBLong Cast(object o) { return PBConvert.ToLong(o); }
        public static implicit operator PBLong(sbyte v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(byte v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(short v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(ushort v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(int v) { return new PBLong(v); }
        public static implicit operator PBLong(uint v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(long v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(ulong v) { return new PBLong(unchecked((int)v)); }
        public static implicit operator PBLong(float v) { return new PBLong(unchecked((int)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBLong(double v) { return new PBLong(unchecked((int)(long)PBConvert.RoundAway(v))); }
        public static implicit operator PBLong(decimal v) { return new PBLong(unchecked((int)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBLong(char v) { return new PBLong(unchecked((int)v)); }
        public static explicit operator sbyte(PBLong v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBLong v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBLong v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBLong v) { return unchecked((ushort)v._v); }
        public static implicit operator int(PBLong v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBLong v) { return unchecked((uint)v._v); }
        public static explicit operator long(PBLong v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBLong v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBLong v) { return (float)v._v; }
        public static explicit operator double(PBLong v) { return (double)v._v; }
        public static explicit operator decimal(PBLong v) { return (decimal)v._v; }
        public static explicit operator char(PBLong v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBLong v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBLong v) { return v.ToString(); }
        public static explicit operator PBString(PBLong v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBLong(PBAny v) { return PBConvert.ToLong(v); }
        public static explicit operator PBLong(PBString v) { return PBConvert.ToLong(v); }
        public static explicit operator PBLong(PBChar v) { return v.IsNull ? NullValue : new PBLong((int)v.Value); }
        public static explicit operator PBLong(PBBoolean v) { return v.IsNull ? NullValue : new PBLong((int)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBLong v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)v._v)); }
        public static implicit operator PBUInt(PBLong v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)v._v)); }
        public static implicit operator PBULong(PBLong v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)v._v)); }
        public static implicit operator PBLongLong(PBLong v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)v._v)); }
        public static implicit operator PBULongLong(PBLong v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)v._v)); }
        public static implicit operator PBReal(PBLong v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBLong v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBLong v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBLong operator +(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value + ((PBLong)b).Value))); }
        public static PBLong operator -(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value - ((PBLong)b).Value))); }
        public static PBLong operator *(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value * ((PBLong)b).Value))); }
        public static PBLong operator %(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(PBLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLong)b).Value); }
        public static PBLong operator +(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value + ((PBLong)b).Value))); }
        public static PBLong operator -(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value - ((PBLong)b).Value))); }
        public static PBLong operator *(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value * ((PBLong)b).Value))); }
        public static PBLong operator %(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(PBLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLong)b).Value); }
        public static PBLong operator +(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value + b.Value))); }
        public static PBLong operator -(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value - b.Value))); }
        public static PBLong operator *(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value * b.Value))); }
        public static PBLong operator %(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value % b.Value))); }
        public static PBDouble operator /(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBULong operator +(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value + b.Value))); }
        public static PBULong operator -(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value - b.Value))); }
        public static PBULong operator *(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value * b.Value))); }
        public static PBULong operator %(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)a).Value % b.Value))); }
        public static PBDouble operator /(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)a).Value >= b.Value); }
        public static PBLongLong operator +(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + b.Value))); }
        public static PBLongLong operator -(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - b.Value))); }
        public static PBLongLong operator *(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * b.Value))); }
        public static PBLongLong operator %(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= b.Value); }
        public static PBULongLong operator +(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value + b.Value))); }
        public static PBULongLong operator -(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value - b.Value))); }
        public static PBULongLong operator *(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value * b.Value))); }
        public static PBULongLong operator %(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value >= b.Value); }
        public static PBReal operator +(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBLong operator +(PBLong a, short b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value + ((PBLong)((PBInt)b)).Value))); }
        public static PBLong operator -(PBLong a, short b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value - ((PBLong)((PBInt)b)).Value))); }
        public static PBLong operator *(PBLong a, short b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value * ((PBLong)((PBInt)b)).Value))); }
        public static PBLong operator %(PBLong a, short b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value % ((PBLong)((PBInt)b)).Value))); }
        public static PBDouble operator /(PBLong a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLong)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLong)((PBInt)b)).Value); }
        public static PBLong operator +(short a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)((PBInt)a)).Value + b.Value))); }
        public static PBLong operator -(short a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)((PBInt)a)).Value - b.Value))); }
        public static PBLong operator *(short a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)((PBInt)a)).Value * b.Value))); }
        public static PBLong operator %(short a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)((PBInt)a)).Value % b.Value))); }
        public static PBDouble operator /(short a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)((PBInt)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)((PBInt)a)).Value >= b.Value); }
        public static PBLong operator +(PBLong a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value + ((PBLong)b).Value))); }
        public static PBLong operator -(PBLong a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value - ((PBLong)b).Value))); }
        public static PBLong operator *(PBLong a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value * ((PBLong)b).Value))); }
        public static PBLong operator %(PBLong a, int b) { return a.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(a.Value % ((PBLong)b).Value))); }
        public static PBDouble operator /(PBLong a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLong)b).Value); }
        public static PBBoolean operator ==(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLong)b).Value); }
        public static PBBoolean operator !=(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLong)b).Value); }
        public static PBBoolean operator <(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLong)b).Value); }
        public static PBBoolean operator >(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLong)b).Value); }
        public static PBBoolean operator <=(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLong)b).Value); }
        public static PBBoolean operator >=(PBLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLong)b).Value); }
        public static PBLong operator +(int a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value + b.Value))); }
        public static PBLong operator -(int a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value - b.Value))); }
        public static PBLong operator *(int a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value * b.Value))); }
        public static PBLong operator %(int a, PBLong b) { return b.IsNull ? PBLong.NullValue : new PBLong(unchecked((int)(((PBLong)a).Value % b.Value))); }
        public static PBDouble operator /(int a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value != b.Value); }
        public static PBBoolean operator <(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value < b.Value); }
        public static PBBoolean operator >(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLong)a).Value >= b.Value); }
        public static PBLongLong operator +(PBLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLong a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(long a, PBLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(long a, PBLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(long a, PBLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(long a, PBLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(long a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(long a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBDouble operator +(PBLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBLong operator -(PBLong a) { return a._null ? NullValue : new PBLong(unchecked((int)(-a._v))); }
        public static PBLong operator +(PBLong a) { return a; }
        public static PBLong op_Increment(PBLong a) { return a._null ? NullValue : new PBLong(unchecked((int)(a._v + 1))); }
        public static PBLong op_Decrement(PBLong a) { return a._null ? NullValue : new PBLong(unchecked((int)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBLong && (((PBLong)o)._null == _null) && (((PBLong)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBULong : IPBValue, IComparable
    {
        private readonly uint _v;
        private readonly bool _null;
        public PBULong(uint v) { _v = v; _null = false; }
        public PBULong(int v) { _v = unchecked((uint)v); _null = false; }
        public PBULong(long v) { _v = unchecked((uint)v); _null = false; }
        public PBULong(double v) { _v = unchecked((uint)(long)PBConvert.RoundAway(v)); _null = false; }
        public PBULong(decimal v) { _v = unchecked((uint)(long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBULong(IPBValue v) { this = PBConvert.ToULong(v); }
        public PBULong(PBInt v) { this = v; }
        public PBULong(PBUInt v) { this = v; }
        public PBULong(PBLong v) { this = v; }
        public PBULong(PBLongLong v) { this = v; }
        public PBULong(PBULongLong v) { this = v; }
        public PBULong(PBReal v) { this = v; }
        public PBULong(PBDecimal v) { this = v; }
        public PBULong(PBDouble v) { this = v; }
        private PBULong(bool isNull) { _v = default(uint); _null = isNull; }
        public static readonly PBULong DefaultValue = new PBULong((uint)0);
        public static readonly PBULong NullValue = new PBULong(true);
        public static readonly PBULong Zero = new PBULong((uint)0);
        public static readonly PBULong One = new PBULong((uint)1);
        public uint Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBULong Assign() { return this; }
        public PBULong Unref() { return this; }
        public PBULong Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBULong v) { this = v; }
        public static PBULong Cast(object o) { return PBConvert.ToULong(o); }
        public static implicit operator PBULong(sbyte v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(byte v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(short v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(ushort v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(int v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(uint v) { return new PBULong(v); }
        public static implicit operator PBULong(long v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(ulong v) { return new PBULong(unchecked((uint)v)); }
        public static implicit operator PBULong(float v) { return new PBULong(unchecked((uint)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBULong(double v) { return new PBULong(unchecked((uint)(long)PBConvert.RoundAway(v))); }
        public static implicit operator PBULong(decimal v) { return new PBULong(unchecked((uint)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBULong(char v) { return new PBULong(unchecked((uint)v)); }
        public static explicit operator sbyte(PBULong v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBULong v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBULong v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBULong v) { return unchecked((ushort)v._v); }
        public static explicit operator int(PBULong v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBULong v) { return unchecked((uint)v._v); }
        public static explicit operator long(PBULong v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBULong v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBULong v) { return (float)v._v; }
        public static explicit operator double(PBULong v) { return (double)v._v; }
        public static explicit operator decimal(PBULong v) { return (decimal)v._v; }
        public static explicit operator char(PBULong v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBULong v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBULong v) { return v.ToString(); }
        public static explicit operator PBString(PBULong v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBULong(PBAny v) { return PBConvert.ToULong(v); }
        public static explicit operator PBULong(PBString v) { return PBConvert.ToULong(v); }
        public static explicit operator PBULong(PBChar v) { return v.IsNull ? NullValue : new PBULong((uint)v.Value); }
        public static explicit operator PBULong(PBBoolean v) { return v.IsNull ? NullValue : new PBULong((uint)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBULong v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)v._v)); }
        public static implicit operator PBUInt(PBULong v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)v._v)); }
        public static implicit operator PBLong(PBULong v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)v._v)); }
        public static implicit operator PBLongLong(PBULong v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)v._v)); }
        public static implicit operator PBULongLong(PBULong v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)v._v)); }
        public static implicit operator PBReal(PBULong v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBULong v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBULong v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBULong operator +(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + ((PBULong)b).Value))); }
        public static PBULong operator -(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - ((PBULong)b).Value))); }
        public static PBULong operator *(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * ((PBULong)b).Value))); }
        public static PBULong operator %(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % ((PBULong)b).Value))); }
        public static PBDouble operator /(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULong)b).Value); }
        public static PBBoolean operator ==(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULong)b).Value); }
        public static PBBoolean operator !=(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULong)b).Value); }
        public static PBBoolean operator <(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULong)b).Value); }
        public static PBBoolean operator >(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULong)b).Value); }
        public static PBBoolean operator <=(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULong)b).Value); }
        public static PBBoolean operator >=(PBULong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULong)b).Value); }
        public static PBULong operator +(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + ((PBULong)b).Value))); }
        public static PBULong operator -(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - ((PBULong)b).Value))); }
        public static PBULong operator *(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * ((PBULong)b).Value))); }
        public static PBULong operator %(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % ((PBULong)b).Value))); }
        public static PBDouble operator /(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULong)b).Value); }
        public static PBBoolean operator ==(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULong)b).Value); }
        public static PBBoolean operator !=(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULong)b).Value); }
        public static PBBoolean operator <(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULong)b).Value); }
        public static PBBoolean operator >(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULong)b).Value); }
        public static PBBoolean operator <=(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULong)b).Value); }
        public static PBBoolean operator >=(PBULong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULong)b).Value); }
        public static PBULong operator +(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + ((PBULong)b).Value))); }
        public static PBULong operator -(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - ((PBULong)b).Value))); }
        public static PBULong operator *(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * ((PBULong)b).Value))); }
        public static PBULong operator %(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % ((PBULong)b).Value))); }
        public static PBDouble operator /(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULong)b).Value); }
        public static PBBoolean operator ==(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULong)b).Value); }
        public static PBBoolean operator !=(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULong)b).Value); }
        public static PBBoolean operator <(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULong)b).Value); }
        public static PBBoolean operator >(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULong)b).Value); }
        public static PBBoolean operator <=(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULong)b).Value); }
        public static PBBoolean operator >=(PBULong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULong)b).Value); }
        public static PBULong operator +(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + b.Value))); }
        public static PBULong operator -(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - b.Value))); }
        public static PBULong operator *(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * b.Value))); }
        public static PBULong operator %(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % b.Value))); }
        public static PBDouble operator /(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBLongLong operator +(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + b.Value))); }
        public static PBLongLong operator -(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - b.Value))); }
        public static PBLongLong operator *(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * b.Value))); }
        public static PBLongLong operator %(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= b.Value); }
        public static PBULongLong operator +(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value + b.Value))); }
        public static PBULongLong operator -(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value - b.Value))); }
        public static PBULongLong operator *(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value * b.Value))); }
        public static PBULongLong operator %(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value >= b.Value); }
        public static PBReal operator +(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBULong operator +(PBULong a, short b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + ((PBULong)((PBInt)b)).Value))); }
        public static PBULong operator -(PBULong a, short b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - ((PBULong)((PBInt)b)).Value))); }
        public static PBULong operator *(PBULong a, short b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * ((PBULong)((PBInt)b)).Value))); }
        public static PBULong operator %(PBULong a, short b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % ((PBULong)((PBInt)b)).Value))); }
        public static PBDouble operator /(PBULong a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULong)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBULong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULong)((PBInt)b)).Value); }
        public static PBULong operator +(short a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBInt)a)).Value + b.Value))); }
        public static PBULong operator -(short a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBInt)a)).Value - b.Value))); }
        public static PBULong operator *(short a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBInt)a)).Value * b.Value))); }
        public static PBULong operator %(short a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBInt)a)).Value % b.Value))); }
        public static PBDouble operator /(short a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULong)((PBInt)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBInt)a)).Value >= b.Value); }
        public static PBULong operator +(PBULong a, int b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value + ((PBULong)((PBLong)b)).Value))); }
        public static PBULong operator -(PBULong a, int b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value - ((PBULong)((PBLong)b)).Value))); }
        public static PBULong operator *(PBULong a, int b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value * ((PBULong)((PBLong)b)).Value))); }
        public static PBULong operator %(PBULong a, int b) { return a.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(a.Value % ((PBULong)((PBLong)b)).Value))); }
        public static PBDouble operator /(PBULong a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULong)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBULong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULong)((PBLong)b)).Value); }
        public static PBULong operator +(int a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBLong)a)).Value + b.Value))); }
        public static PBULong operator -(int a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBLong)a)).Value - b.Value))); }
        public static PBULong operator *(int a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBLong)a)).Value * b.Value))); }
        public static PBULong operator %(int a, PBULong b) { return b.IsNull ? PBULong.NullValue : new PBULong(unchecked((uint)(((PBULong)((PBLong)a)).Value % b.Value))); }
        public static PBDouble operator /(int a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULong)((PBLong)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULong)((PBLong)a)).Value >= b.Value); }
        public static PBLongLong operator +(PBULong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBULong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBULong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBULong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBULong a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBULong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(long a, PBULong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(long a, PBULong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(long a, PBULong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(long a, PBULong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(long a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(long a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= ((PBLongLong)b).Value); }
        public static PBDouble operator +(PBULong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBULong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBULong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBULong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBULong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBULong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBULong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBULong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBULong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBULong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBULong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBULong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBULong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBULong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBULong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBULong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBULong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBULong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBULong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBULong operator -(PBULong a) { return a._null ? NullValue : new PBULong(unchecked((uint)(-a._v))); }
        public static PBULong operator +(PBULong a) { return a; }
        public static PBULong operator ++(PBULong a) { return a._null ? NullValue : new PBULong(unchecked((uint)(a._v + 1))); }
        public static PBULong operator --(PBULong a) { return a._null ? NullValue : new PBULong(unchecked((uint)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBULong && (((PBULong)o)._null == _null) && (((PBULong)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBLongLong : IPBValue, IComparable
    {
        private readonly long _v;
        private readonly bool _null;
        public PBLongLong(long v) { _v = v; _null = false; }
        public PBLongLong(int v) { _v = unchecked((long)v); _null = false; }
        public PBLongLong(double v) { _v = unchecked((long)PBConvert.RoundAway(v)); _null = false; }
        public PBLongLong(decimal v) { _v = unchecked((long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBLongLong(IPBValue v) { this = PBConvert.ToLongLong(v); }
        public PBLongLong(PBInt v) { this = v; }
        public PBLongLong(PBUInt v) { this = v; }
        public PBLongLong(PBLong v) { this = v; }
        public PBLongLong(PBULong v) { this = v; }
        public PBLongLong(PBULongLong v) { this = v; }
        public PBLongLong(PBReal v) { this = v; }
        public PBLongLong(PBDecimal v) { this = v; }
        public PBLongLong(PBDouble v) { this = v; }
        private PBLongLong(bool isNull) { _v = default(long); _null = isNull; }
        public static readonly PBLongLong DefaultValue = new PBLongLong((long)0);
        public static readonly PBLongLong NullValue = new PBLongLong(true);
        public static readonly PBLongLong Zero = new PBLongLong((long)0);
        public static readonly PBLongLong One = new PBLongLong((long)1);
        public long Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBLongLong Assign() { return this; }
        public PBLongLong Unref() { return this; }
        public PBLongLong Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBLongLong v) { this = v; }
        public static PBLongLong Cast(object o) { return PBConvert.ToLongLong(o); }
        public static implicit operator PBLongLong(sbyte v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(byte v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(short v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(ushort v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(int v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(uint v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(long v) { return new PBLongLong(v); }
        public static implicit operator PBLongLong(ulong v) { return new PBLongLong(unchecked((long)v)); }
        public static implicit operator PBLongLong(float v) { return new PBLongLong(unchecked((long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBLongLong(double v) { return new PBLongLong(unchecked((long)PBConvert.RoundAway(v))); }
        public static implicit operator PBLongLong(decimal v) { return new PBLongLong(unchecked((long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBLongLong(char v) { return new PBLongLong(unchecked((long)v)); }
        public static explicit operator sbyte(PBLongLong v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBLongLong v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBLongLong v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBLongLong v) { return unchecked((ushort)v._v); }
        public static explicit operator int(PBLongLong v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBLongLong v) { return unchecked((uint)v._v); }
        public static explicit operator long(PBLongLong v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBLongLong v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBLongLong v) { return (float)v._v; }
        public static explicit operator double(PBLongLong v) { return (double)v._v; }
        public static explicit operator decimal(PBLongLong v) { return (decimal)v._v; }
        public static explicit operator char(PBLongLong v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBLongLong v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBLongLong v) { return v.ToString(); }
        public static explicit operator PBString(PBLongLong v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBLongLong(PBAny v) { return PBConvert.ToLongLong(v); }
        public static explicit operator PBLongLong(PBString v) { return PBConvert.ToLongLong(v); }
        public static explicit operator PBLongLong(PBChar v) { return v.IsNull ? NullValue : new PBLongLong((long)v.Value); }
        public static explicit operator PBLongLong(PBBoolean v) { return v.IsNull ? NullValue : new PBLongLong((long)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBLongLong v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)v._v)); }
        public static implicit operator PBUInt(PBLongLong v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)v._v)); }
        public static implicit operator PBLong(PBLongLong v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)v._v)); }
        public static implicit operator PBULong(PBLongLong v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)v._v)); }
        public static implicit operator PBULongLong(PBLongLong v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)v._v)); }
        public static implicit operator PBReal(PBLongLong v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBLongLong v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBLongLong v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBLongLong operator +(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + b.Value))); }
        public static PBLongLong operator -(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - b.Value))); }
        public static PBLongLong operator *(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * b.Value))); }
        public static PBLongLong operator %(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % b.Value))); }
        public static PBDouble operator /(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBLongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBULongLong operator +(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value + b.Value))); }
        public static PBULongLong operator -(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value - b.Value))); }
        public static PBULongLong operator *(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value * b.Value))); }
        public static PBULongLong operator %(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)a).Value % b.Value))); }
        public static PBDouble operator /(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value != b.Value); }
        public static PBBoolean operator <(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value < b.Value); }
        public static PBBoolean operator >(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)a).Value >= b.Value); }
        public static PBReal operator +(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBLongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBLongLong operator +(PBLongLong a, short b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)((PBInt)b)).Value))); }
        public static PBLongLong operator -(PBLongLong a, short b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)((PBInt)b)).Value))); }
        public static PBLongLong operator *(PBLongLong a, short b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)((PBInt)b)).Value))); }
        public static PBLongLong operator %(PBLongLong a, short b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)((PBInt)b)).Value))); }
        public static PBDouble operator /(PBLongLong a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBLongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)((PBInt)b)).Value); }
        public static PBLongLong operator +(short a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBInt)a)).Value + b.Value))); }
        public static PBLongLong operator -(short a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBInt)a)).Value - b.Value))); }
        public static PBLongLong operator *(short a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBInt)a)).Value * b.Value))); }
        public static PBLongLong operator %(short a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBInt)a)).Value % b.Value))); }
        public static PBDouble operator /(short a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)((PBInt)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBInt)a)).Value >= b.Value); }
        public static PBLongLong operator +(PBLongLong a, int b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)((PBLong)b)).Value))); }
        public static PBLongLong operator -(PBLongLong a, int b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)((PBLong)b)).Value))); }
        public static PBLongLong operator *(PBLongLong a, int b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)((PBLong)b)).Value))); }
        public static PBLongLong operator %(PBLongLong a, int b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)((PBLong)b)).Value))); }
        public static PBDouble operator /(PBLongLong a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBLongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)((PBLong)b)).Value); }
        public static PBLongLong operator +(int a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBLong)a)).Value + b.Value))); }
        public static PBLongLong operator -(int a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBLong)a)).Value - b.Value))); }
        public static PBLongLong operator *(int a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBLong)a)).Value * b.Value))); }
        public static PBLongLong operator %(int a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)((PBLong)a)).Value % b.Value))); }
        public static PBDouble operator /(int a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)((PBLong)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)((PBLong)a)).Value >= b.Value); }
        public static PBLongLong operator +(PBLongLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value + ((PBLongLong)b).Value))); }
        public static PBLongLong operator -(PBLongLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value - ((PBLongLong)b).Value))); }
        public static PBLongLong operator *(PBLongLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value * ((PBLongLong)b).Value))); }
        public static PBLongLong operator %(PBLongLong a, long b) { return a.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(a.Value % ((PBLongLong)b).Value))); }
        public static PBDouble operator /(PBLongLong a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBLongLong)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBLongLong)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBLongLong)b).Value); }
        public static PBBoolean operator <(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBLongLong)b).Value); }
        public static PBBoolean operator >(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBLongLong)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBLongLong)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBLongLong)b).Value); }
        public static PBLongLong operator +(long a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value + b.Value))); }
        public static PBLongLong operator -(long a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value - b.Value))); }
        public static PBLongLong operator *(long a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value * b.Value))); }
        public static PBLongLong operator %(long a, PBLongLong b) { return b.IsNull ? PBLongLong.NullValue : new PBLongLong(unchecked((long)(((PBLongLong)a).Value % b.Value))); }
        public static PBDouble operator /(long a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBLongLong)a).Value / (double)b.Value); }
        public static PBBoolean operator ==(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value == b.Value); }
        public static PBBoolean operator !=(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value != b.Value); }
        public static PBBoolean operator <(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value < b.Value); }
        public static PBBoolean operator >(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value > b.Value); }
        public static PBBoolean operator <=(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value <= b.Value); }
        public static PBBoolean operator >=(long a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBLongLong)a).Value >= b.Value); }
        public static PBDouble operator +(PBLongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBLongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBLongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBLongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBLongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBLongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBLongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBLongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBLongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBLongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBLongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBLongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBLongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBLongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBLongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBLongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBLongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBLongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBLongLong operator -(PBLongLong a) { return a._null ? NullValue : new PBLongLong(unchecked((long)(-a._v))); }
        public static PBLongLong operator +(PBLongLong a) { return a; }
        public static PBLongLong operator ++(PBLongLong a) { return a._null ? NullValue : new PBLongLong(unchecked((long)(a._v + 1))); }
        public static PBLongLong operator --(PBLongLong a) { return a._null ? NullValue : new PBLongLong(unchecked((long)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBLongLong && (((PBLongLong)o)._null == _null) && (((PBLongLong)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBULongLong : IPBValue, IComparable
    {
        private readonly ulong _v;
        private readonly bool _null;
        public PBULongLong(ulong v) { _v = v; _null = false; }
        public PBULongLong(int v) { _v = unchecked((ulong)v); _null = false; }
        public PBULongLong(long v) { _v = unchecked((ulong)v); _null = false; }
        public PBULongLong(double v) { _v = unchecked((ulong)(long)PBConvert.RoundAway(v)); _null = false; }
        public PBULongLong(decimal v) { _v = unchecked((ulong)(long)PBConvert.RoundAway((double)v)); _null = false; }
        public PBULongLong(IPBValue v) { this = PBConvert.ToULongLong(v); }
        public PBULongLong(PBInt v) { this = v; }
        public PBULongLong(PBUInt v) { this = v; }
        public PBULongLong(PBLong v) { this = v; }
        public PBULongLong(PBULong v) { this = v; }
        public PBULongLong(PBLongLong v) { this = v; }
        public PBULongLong(PBReal v) { this = v; }
        public PBULongLong(PBDecimal v) { this = v; }
        public PBULongLong(PBDouble v) { this = v; }
        private PBULongLong(bool isNull) { _v = default(ulong); _null = isNull; }
        public static readonly PBULongLong DefaultValue = new PBULongLong((ulong)0);
        public static readonly PBULongLong NullValue = new PBULongLong(true);
        public static readonly PBULongLong Zero = new PBULongLong((ulong)0);
        public static readonly PBULongLong One = new PBULongLong((ulong)1);
        public ulong Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBULongLong Assign() { return this; }
        public PBULongLong Unref() { return this; }
        public PBULongLong Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBULongLong v) { this = v; }
        public static PBULongLong Cast(object o) { return PBConvert.ToULongLong(o); }
        public static implicit operator PBULongLong(sbyte v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(byte v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(short v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(ushort v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(int v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(uint v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(long v) { return new PBULongLong(unchecked((ulong)v)); }
        public static implicit operator PBULongLong(ulong v) { return new PBULongLong(v); }
        public static implicit operator PBULongLong(float v) { return new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBULongLong(double v) { return new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway(v))); }
        public static implicit operator PBULongLong(decimal v) { return new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway((double)v))); }
        public static implicit operator PBULongLong(char v) { return new PBULongLong(unchecked((ulong)v)); }
        public static explicit operator sbyte(PBULongLong v) { return unchecked((sbyte)v._v); }
        public static explicit operator byte(PBULongLong v) { return unchecked((byte)v._v); }
        public static explicit operator short(PBULongLong v) { return unchecked((short)v._v); }
        public static explicit operator ushort(PBULongLong v) { return unchecked((ushort)v._v); }
        public static explicit operator int(PBULongLong v) { return unchecked((int)v._v); }
        public static explicit operator uint(PBULongLong v) { return unchecked((uint)v._v); }
        public static explicit operator long(PBULongLong v) { return unchecked((long)v._v); }
        public static explicit operator ulong(PBULongLong v) { return unchecked((ulong)v._v); }
        public static explicit operator float(PBULongLong v) { return (float)v._v; }
        public static explicit operator double(PBULongLong v) { return (double)v._v; }
        public static explicit operator decimal(PBULongLong v) { return (decimal)v._v; }
        public static explicit operator char(PBULongLong v) { return unchecked((char)v._v); }
        public static explicit operator bool(PBULongLong v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBULongLong v) { return v.ToString(); }
        public static explicit operator PBString(PBULongLong v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBULongLong(PBAny v) { return PBConvert.ToULongLong(v); }
        public static explicit operator PBULongLong(PBString v) { return PBConvert.ToULongLong(v); }
        public static explicit operator PBULongLong(PBChar v) { return v.IsNull ? NullValue : new PBULongLong((ulong)v.Value); }
        public static explicit operator PBULongLong(PBBoolean v) { return v.IsNull ? NullValue : new PBULongLong((ulong)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBULongLong v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)v._v)); }
        public static implicit operator PBUInt(PBULongLong v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)v._v)); }
        public static implicit operator PBLong(PBULongLong v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)v._v)); }
        public static implicit operator PBULong(PBULongLong v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)v._v)); }
        public static implicit operator PBLongLong(PBULongLong v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)v._v)); }
        public static implicit operator PBReal(PBULongLong v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBULongLong v) { return v._null ? PBDecimal.NullValue : new PBDecimal((decimal)v._v); }
        public static implicit operator PBDouble(PBULongLong v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBULongLong operator +(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)b).Value))); }
        public static PBULongLong operator -(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)b).Value))); }
        public static PBULongLong operator *(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)b).Value))); }
        public static PBULongLong operator %(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)b).Value))); }
        public static PBDouble operator /(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)b).Value); }
        public static PBBoolean operator <(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)b).Value); }
        public static PBBoolean operator >(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)b).Value); }
        public static PBULongLong operator +(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)b).Value))); }
        public static PBULongLong operator -(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)b).Value))); }
        public static PBULongLong operator *(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)b).Value))); }
        public static PBULongLong operator %(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)b).Value))); }
        public static PBDouble operator /(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)b).Value); }
        public static PBBoolean operator <(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)b).Value); }
        public static PBBoolean operator >(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)b).Value); }
        public static PBULongLong operator +(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)b).Value))); }
        public static PBULongLong operator -(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)b).Value))); }
        public static PBULongLong operator *(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)b).Value))); }
        public static PBULongLong operator %(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)b).Value))); }
        public static PBDouble operator /(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)b).Value); }
        public static PBBoolean operator <(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)b).Value); }
        public static PBBoolean operator >(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)b).Value); }
        public static PBULongLong operator +(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)b).Value))); }
        public static PBULongLong operator -(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)b).Value))); }
        public static PBULongLong operator *(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)b).Value))); }
        public static PBULongLong operator %(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)b).Value))); }
        public static PBDouble operator /(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)b).Value); }
        public static PBBoolean operator <(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)b).Value); }
        public static PBBoolean operator >(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)b).Value); }
        public static PBULongLong operator +(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)b).Value))); }
        public static PBULongLong operator -(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)b).Value))); }
        public static PBULongLong operator *(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)b).Value))); }
        public static PBULongLong operator %(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)b).Value))); }
        public static PBDouble operator /(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)b).Value); }
        public static PBBoolean operator <(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)b).Value); }
        public static PBBoolean operator >(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)b).Value); }
        public static PBULongLong operator +(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + b.Value))); }
        public static PBULongLong operator -(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - b.Value))); }
        public static PBULongLong operator *(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * b.Value))); }
        public static PBULongLong operator %(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % b.Value))); }
        public static PBDouble operator /(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)b.Value); }
        public static PBBoolean operator ==(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBULongLong a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBReal operator +(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value + b.Value); }
        public static PBReal operator -(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value - b.Value); }
        public static PBReal operator *(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value * b.Value); }
        public static PBReal operator %(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value % b.Value); }
        public static PBReal operator /(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value != b.Value); }
        public static PBBoolean operator <(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value < b.Value); }
        public static PBBoolean operator >(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULongLong a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)a).Value >= b.Value); }
        public static PBDecimal operator +(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULongLong a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBULongLong a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBULongLong operator +(PBULongLong a, short b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)((PBInt)b)).Value))); }
        public static PBULongLong operator -(PBULongLong a, short b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)((PBInt)b)).Value))); }
        public static PBULongLong operator *(PBULongLong a, short b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)((PBInt)b)).Value))); }
        public static PBULongLong operator %(PBULongLong a, short b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)((PBInt)b)).Value))); }
        public static PBDouble operator /(PBULongLong a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBULongLong a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)((PBInt)b)).Value); }
        public static PBULongLong operator +(short a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBInt)a)).Value + b.Value))); }
        public static PBULongLong operator -(short a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBInt)a)).Value - b.Value))); }
        public static PBULongLong operator *(short a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBInt)a)).Value * b.Value))); }
        public static PBULongLong operator %(short a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBInt)a)).Value % b.Value))); }
        public static PBDouble operator /(short a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)((PBInt)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBInt)a)).Value >= b.Value); }
        public static PBULongLong operator +(PBULongLong a, int b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)((PBLong)b)).Value))); }
        public static PBULongLong operator -(PBULongLong a, int b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)((PBLong)b)).Value))); }
        public static PBULongLong operator *(PBULongLong a, int b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)((PBLong)b)).Value))); }
        public static PBULongLong operator %(PBULongLong a, int b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)((PBLong)b)).Value))); }
        public static PBDouble operator /(PBULongLong a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBULongLong a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)((PBLong)b)).Value); }
        public static PBULongLong operator +(int a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLong)a)).Value + b.Value))); }
        public static PBULongLong operator -(int a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLong)a)).Value - b.Value))); }
        public static PBULongLong operator *(int a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLong)a)).Value * b.Value))); }
        public static PBULongLong operator %(int a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLong)a)).Value % b.Value))); }
        public static PBDouble operator /(int a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)((PBLong)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLong)a)).Value >= b.Value); }
        public static PBULongLong operator +(PBULongLong a, long b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value + ((PBULongLong)((PBLongLong)b)).Value))); }
        public static PBULongLong operator -(PBULongLong a, long b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value - ((PBULongLong)((PBLongLong)b)).Value))); }
        public static PBULongLong operator *(PBULongLong a, long b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value * ((PBULongLong)((PBLongLong)b)).Value))); }
        public static PBULongLong operator %(PBULongLong a, long b) { return a.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(a.Value % ((PBULongLong)((PBLongLong)b)).Value))); }
        public static PBDouble operator /(PBULongLong a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble((double)a.Value / (double)((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator ==(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator !=(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator <(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator >(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator <=(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBBoolean operator >=(PBULongLong a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBULongLong)((PBLongLong)b)).Value); }
        public static PBULongLong operator +(long a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLongLong)a)).Value + b.Value))); }
        public static PBULongLong operator -(long a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLongLong)a)).Value - b.Value))); }
        public static PBULongLong operator *(long a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLongLong)a)).Value * b.Value))); }
        public static PBULongLong operator %(long a, PBULongLong b) { return b.IsNull ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(((PBULongLong)((PBLongLong)a)).Value % b.Value))); }
        public static PBDouble operator /(long a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble((double)((PBULongLong)((PBLongLong)a)).Value / (double)b.Value); }
        public static PBBoolean operator ==(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value != b.Value); }
        public static PBBoolean operator <(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value < b.Value); }
        public static PBBoolean operator >(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(long a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBULongLong)((PBLongLong)a)).Value >= b.Value); }
        public static PBDouble operator +(PBULongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBULongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBULongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBULongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBULongLong a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBULongLong b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBULongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBULongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBULongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBULongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBULongLong a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBULongLong a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBULongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBULongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBULongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBULongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBULongLong b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBULongLong b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBULongLong operator -(PBULongLong a) { return a._null ? NullValue : new PBULongLong(unchecked((ulong)(-(long)a._v))); }
        public static PBULongLong operator +(PBULongLong a) { return a; }
        public static PBULongLong operator ++(PBULongLong a) { return a._null ? NullValue : new PBULongLong(unchecked((ulong)(a._v + 1))); }
        public static PBULongLong operator --(PBULongLong a) { return a._null ? NullValue : new PBULongLong(unchecked((ulong)(a._v - 1))); }
        public override bool Equals(object o) { return o is PBULongLong && (((PBULongLong)o)._null == _null) && (((PBULongLong)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : _v.ToString(CultureInfo.InvariantCulture); }
    }

    [Serializable]
    public struct PBReal : IPBValue, IComparable
    {
        private readonly float _v;
        private readonly bool _null;
        public PBReal(float v) { _v = v; _null = false; }
        public PBReal(int v) { _v = (float)v; _null = false; }
        public PBReal(long v) { _v = v; _null = false; }
        public PBReal(decimal v) { _v = (float)v; _null = false; }
        public PBReal(double v) { _v = (float)v; _null = false; }
        public PBReal(IPBValue v) { this = PBConvert.ToReal(v); }
        public PBReal(PBInt v) { this = v; }
        public PBReal(PBUInt v) { this = v; }
        public PBReal(PBLong v) { this = v; }
        public PBReal(PBULong v) { this = v; }
        public PBReal(PBLongLong v) { this = v; }
        public PBReal(PBULongLong v) { this = v; }
        public PBReal(PBDecimal v) { this = v; }
        public PBReal(PBDouble v) { this = v; }
        private PBReal(bool isNull) { _v = default(float); _null = isNull; }
        public static readonly PBReal DefaultValue = new PBReal((float)0);
        public static readonly PBReal NullValue = new PBReal(true);
        public static readonly PBReal Zero = new PBReal((float)0);
        public static readonly PBReal One = new PBReal((float)1);
        public float Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBReal Assign() { return this; }
        public PBReal Unref() { return this; }
        public PBReal Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBReal v) { this = v; }
        public static PBReal Cast(object o) { return PBConvert.ToReal(o); }
        public static implicit operator PBReal(sbyte v) { return new PBReal((float)v); }
        public static implicit operator PBReal(byte v) { return new PBReal((float)v); }
        public static implicit operator PBReal(short v) { return new PBReal((float)v); }
        public static implicit operator PBReal(ushort v) { return new PBReal((float)v); }
        public static implicit operator PBReal(int v) { return new PBReal((float)v); }
        public static implicit operator PBReal(uint v) { return new PBReal((float)v); }
        public static implicit operator PBReal(long v) { return new PBReal((float)v); }
        public static implicit operator PBReal(ulong v) { return new PBReal((float)v); }
        public static implicit operator PBReal(float v) { return new PBReal(v); }
        public static implicit operator PBReal(double v) { return new PBReal((float)v); }
        public static implicit operator PBReal(decimal v) { return new PBReal((float)v); }
        public static implicit operator PBReal(char v) { return new PBReal((float)v); }
        public static explicit operator sbyte(PBReal v) { return unchecked((sbyte)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator byte(PBReal v) { return unchecked((byte)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator short(PBReal v) { return unchecked((short)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator ushort(PBReal v) { return unchecked((ushort)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator int(PBReal v) { return unchecked((int)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator uint(PBReal v) { return unchecked((uint)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator long(PBReal v) { return unchecked((long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator ulong(PBReal v) { return unchecked((ulong)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator float(PBReal v) { return (float)v._v; }
        public static explicit operator double(PBReal v) { return (double)v._v; }
        public static explicit operator decimal(PBReal v) { return PBConvert.ToDecimalSafe((double)v._v); }
        public static explicit operator char(PBReal v) { return unchecked((char)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator bool(PBReal v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBReal v) { return v.ToString(); }
        public static explicit operator PBString(PBReal v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBReal(PBAny v) { return PBConvert.ToReal(v); }
        public static explicit operator PBReal(PBString v) { return PBConvert.ToReal(v); }
        public static explicit operator PBReal(PBChar v) { return v.IsNull ? NullValue : new PBReal((float)v.Value); }
        public static explicit operator PBReal(PBBoolean v) { return v.IsNull ? NullValue : new PBReal((float)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBReal v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBUInt(PBReal v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBLong(PBReal v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBULong(PBReal v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBLongLong(PBReal v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBULongLong(PBReal v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBDecimal(PBReal v) { return v._null ? PBDecimal.NullValue : new PBDecimal(PBConvert.ToDecimalSafe((double)v._v)); }
        public static implicit operator PBDouble(PBReal v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBReal operator +(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)b).Value); }
        public static PBReal operator -(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)b).Value); }
        public static PBReal operator *(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)b).Value); }
        public static PBReal operator %(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)b).Value); }
        public static PBReal operator /(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)b).Value); }
        public static PBBoolean operator ==(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)b).Value); }
        public static PBBoolean operator !=(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)b).Value); }
        public static PBBoolean operator <(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)b).Value); }
        public static PBBoolean operator >(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)b).Value); }
        public static PBBoolean operator <=(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)b).Value); }
        public static PBBoolean operator >=(PBReal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)b).Value); }
        public static PBReal operator +(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value + b.Value); }
        public static PBReal operator -(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value - b.Value); }
        public static PBReal operator *(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value * b.Value); }
        public static PBReal operator %(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value % b.Value); }
        public static PBReal operator /(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBReal.NullValue : new PBReal(a.Value / b.Value); }
        public static PBBoolean operator ==(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBReal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBDecimal operator +(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBReal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDouble operator +(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBReal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBReal operator +(PBReal a, short b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)((PBInt)b)).Value); }
        public static PBReal operator -(PBReal a, short b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)((PBInt)b)).Value); }
        public static PBReal operator *(PBReal a, short b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)((PBInt)b)).Value); }
        public static PBReal operator %(PBReal a, short b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)((PBInt)b)).Value); }
        public static PBReal operator /(PBReal a, short b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBReal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)((PBInt)b)).Value); }
        public static PBReal operator +(short a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBInt)a)).Value + b.Value); }
        public static PBReal operator -(short a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBInt)a)).Value - b.Value); }
        public static PBReal operator *(short a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBInt)a)).Value * b.Value); }
        public static PBReal operator %(short a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBInt)a)).Value % b.Value); }
        public static PBReal operator /(short a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBInt)a)).Value / b.Value); }
        public static PBBoolean operator ==(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBInt)a)).Value >= b.Value); }
        public static PBReal operator +(PBReal a, int b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)((PBLong)b)).Value); }
        public static PBReal operator -(PBReal a, int b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)((PBLong)b)).Value); }
        public static PBReal operator *(PBReal a, int b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)((PBLong)b)).Value); }
        public static PBReal operator %(PBReal a, int b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)((PBLong)b)).Value); }
        public static PBReal operator /(PBReal a, int b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBReal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)((PBLong)b)).Value); }
        public static PBReal operator +(int a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLong)a)).Value + b.Value); }
        public static PBReal operator -(int a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLong)a)).Value - b.Value); }
        public static PBReal operator *(int a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLong)a)).Value * b.Value); }
        public static PBReal operator %(int a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLong)a)).Value % b.Value); }
        public static PBReal operator /(int a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLong)a)).Value >= b.Value); }
        public static PBReal operator +(PBReal a, long b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value + ((PBReal)((PBLongLong)b)).Value); }
        public static PBReal operator -(PBReal a, long b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value - ((PBReal)((PBLongLong)b)).Value); }
        public static PBReal operator *(PBReal a, long b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value * ((PBReal)((PBLongLong)b)).Value); }
        public static PBReal operator %(PBReal a, long b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value % ((PBReal)((PBLongLong)b)).Value); }
        public static PBReal operator /(PBReal a, long b) { return a.IsNull ? PBReal.NullValue : new PBReal(a.Value / ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator ==(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator !=(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator <(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator >(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator <=(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBReal)((PBLongLong)b)).Value); }
        public static PBBoolean operator >=(PBReal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBReal)((PBLongLong)b)).Value); }
        public static PBReal operator +(long a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLongLong)a)).Value + b.Value); }
        public static PBReal operator -(long a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLongLong)a)).Value - b.Value); }
        public static PBReal operator *(long a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLongLong)a)).Value * b.Value); }
        public static PBReal operator %(long a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLongLong)a)).Value % b.Value); }
        public static PBReal operator /(long a, PBReal b) { return b.IsNull ? PBReal.NullValue : new PBReal(((PBReal)((PBLongLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value != b.Value); }
        public static PBBoolean operator <(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value < b.Value); }
        public static PBBoolean operator >(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(long a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBReal)((PBLongLong)a)).Value >= b.Value); }
        public static PBDouble operator +(PBReal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBReal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBReal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBReal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBReal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBReal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBReal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBReal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBReal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBReal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBReal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBReal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBReal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBReal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBReal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBReal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBReal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBReal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(decimal a, PBReal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(decimal a, PBReal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(decimal a, PBReal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(decimal a, PBReal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(decimal a, PBReal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= ((PBDecimal)b).Value); }
        public static PBReal operator -(PBReal a) { return a._null ? NullValue : new PBReal(-a._v); }
        public static PBReal operator +(PBReal a) { return a; }
        public static PBReal operator ++(PBReal a) { return a._null ? NullValue : new PBReal(a._v + 1); }
        public static PBReal operator --(PBReal a) { return a._null ? NullValue : new PBReal(a._v - 1); }
        public override bool Equals(object o) { return o is PBReal && (((PBReal)o)._null == _null) && (((PBReal)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : PBConvert.FormatNumber(_v); }
    }

    [Serializable]
    public struct PBDecimal : IPBValue, IComparable
    {
        private readonly decimal _v;
        private readonly bool _null;
        public PBDecimal(decimal v) { _v = v; _null = false; }
        public PBDecimal(int v) { _v = (decimal)v; _null = false; }
        public PBDecimal(long v) { _v = v; _null = false; }
        public PBDecimal(double v) { _v = PBConvert.ToDecimalSafe(v); _null = false; }
        public PBDecimal(int lo, int mid, int hi, bool neg, byte scale) { _v = new decimal(lo, mid, hi, neg, scale); _null = false; }
        /// <summary>A value declared with a number of decimal places (the value is kept as it is).</summary>
        public PBDecimal(decimal v, PBInt scale) { _v = v; _null = false; }
        public PBDecimal(IPBValue v) { this = PBConvert.ToDecimal(v); }
        public PBDecimal(PBInt v) { this = v; }
        public PBDecimal(PBUInt v) { this = v; }
        public PBDecimal(PBLong v) { this = v; }
        public PBDecimal(PBULong v) { this = v; }
        public PBDecimal(PBLongLong v) { this = v; }
        public PBDecimal(PBULongLong v) { this = v; }
        public PBDecimal(PBReal v) { this = v; }
        public PBDecimal(PBDouble v) { this = v; }
        private PBDecimal(bool isNull) { _v = default(decimal); _null = isNull; }
        public static readonly PBDecimal DefaultValue = new PBDecimal((decimal)0);
        public static readonly PBDecimal NullValue = new PBDecimal(true);
        public static readonly PBDecimal Zero = new PBDecimal((decimal)0);
        public static readonly PBDecimal One = new PBDecimal((decimal)1);
        public decimal Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBDecimal Assign() { return this; }
        public PBDecimal Unref() { return this; }
        public PBDecimal Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBDecimal v) { this = v; }
        /// <summary>The value with the given number of decimal places (rounded); -1 keeps it as it is.</summary>
        public PBDecimal ToPBDecimal(int scale) { return _null || scale < 0 ? this : new PBDecimal(Math.Round(_v, Math.Min(28, scale), MidpointRounding.AwayFromZero)); }
        public static PBDecimal Cast(object o) { return PBConvert.ToDecimal(o); }
        public static implicit operator PBDecimal(sbyte v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(byte v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(short v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(ushort v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(int v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(uint v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(long v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(ulong v) { return new PBDecimal((decimal)v); }
        public static implicit operator PBDecimal(float v) { return new PBDecimal(PBConvert.ToDecimalSafe((double)v)); }
        public static implicit operator PBDecimal(double v) { return new PBDecimal(PBConvert.ToDecimalSafe(v)); }
        public static implicit operator PBDecimal(decimal v) { return new PBDecimal(v); }
        public static implicit operator PBDecimal(char v) { return new PBDecimal((decimal)v); }
        public static explicit operator sbyte(PBDecimal v) { return unchecked((sbyte)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator byte(PBDecimal v) { return unchecked((byte)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator short(PBDecimal v) { return unchecked((short)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator ushort(PBDecimal v) { return unchecked((ushort)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator int(PBDecimal v) { return unchecked((int)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator uint(PBDecimal v) { return unchecked((uint)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator long(PBDecimal v) { return unchecked((long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator ulong(PBDecimal v) { return unchecked((ulong)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator float(PBDecimal v) { return (float)v._v; }
        public static explicit operator double(PBDecimal v) { return (double)v._v; }
        public static explicit operator decimal(PBDecimal v) { return (decimal)v._v; }
        public static explicit operator char(PBDecimal v) { return unchecked((char)(long)PBConvert.RoundAway((double)v._v)); }
        public static explicit operator bool(PBDecimal v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBDecimal v) { return v.ToString(); }
        public static explicit operator PBString(PBDecimal v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBDecimal(PBAny v) { return PBConvert.ToDecimal(v); }
        public static explicit operator PBDecimal(PBString v) { return PBConvert.ToDecimal(v); }
        public static explicit operator PBDecimal(PBChar v) { return v.IsNull ? NullValue : new PBDecimal((decimal)v.Value); }
        public static explicit operator PBDecimal(PBBoolean v) { return v.IsNull ? NullValue : new PBDecimal((decimal)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBDecimal v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBUInt(PBDecimal v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBLong(PBDecimal v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBULong(PBDecimal v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBLongLong(PBDecimal v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBULongLong(PBDecimal v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway((double)v._v))); }
        public static implicit operator PBReal(PBDecimal v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDouble(PBDecimal v) { return v._null ? PBDouble.NullValue : new PBDouble((double)v._v); }
        public static PBDecimal operator +(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + b.Value); }
        public static PBDecimal operator -(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - b.Value); }
        public static PBDecimal operator *(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * b.Value); }
        public static PBDecimal operator %(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % b.Value); }
        public static PBDecimal operator /(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / b.Value); }
        public static PBBoolean operator ==(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBDecimal a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBDouble operator +(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(PBDecimal a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBDecimal operator +(PBDecimal a, short b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)((PBInt)b)).Value); }
        public static PBDecimal operator -(PBDecimal a, short b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)((PBInt)b)).Value); }
        public static PBDecimal operator *(PBDecimal a, short b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)((PBInt)b)).Value); }
        public static PBDecimal operator %(PBDecimal a, short b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)((PBInt)b)).Value); }
        public static PBDecimal operator /(PBDecimal a, short b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBDecimal a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)((PBInt)b)).Value); }
        public static PBDecimal operator +(short a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBInt)a)).Value + b.Value); }
        public static PBDecimal operator -(short a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBInt)a)).Value - b.Value); }
        public static PBDecimal operator *(short a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBInt)a)).Value * b.Value); }
        public static PBDecimal operator %(short a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBInt)a)).Value % b.Value); }
        public static PBDecimal operator /(short a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBInt)a)).Value / b.Value); }
        public static PBBoolean operator ==(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBInt)a)).Value >= b.Value); }
        public static PBDecimal operator +(PBDecimal a, int b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)((PBLong)b)).Value); }
        public static PBDecimal operator -(PBDecimal a, int b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)((PBLong)b)).Value); }
        public static PBDecimal operator *(PBDecimal a, int b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)((PBLong)b)).Value); }
        public static PBDecimal operator %(PBDecimal a, int b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)((PBLong)b)).Value); }
        public static PBDecimal operator /(PBDecimal a, int b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBDecimal a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)((PBLong)b)).Value); }
        public static PBDecimal operator +(int a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLong)a)).Value + b.Value); }
        public static PBDecimal operator -(int a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLong)a)).Value - b.Value); }
        public static PBDecimal operator *(int a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLong)a)).Value * b.Value); }
        public static PBDecimal operator %(int a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLong)a)).Value % b.Value); }
        public static PBDecimal operator /(int a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLong)a)).Value >= b.Value); }
        public static PBDecimal operator +(PBDecimal a, long b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBDecimal operator -(PBDecimal a, long b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBDecimal operator *(PBDecimal a, long b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBDecimal operator %(PBDecimal a, long b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBDecimal operator /(PBDecimal a, long b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator ==(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator !=(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator <(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator >(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator <=(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBBoolean operator >=(PBDecimal a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)((PBLongLong)b)).Value); }
        public static PBDecimal operator +(long a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLongLong)a)).Value + b.Value); }
        public static PBDecimal operator -(long a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLongLong)a)).Value - b.Value); }
        public static PBDecimal operator *(long a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLongLong)a)).Value * b.Value); }
        public static PBDecimal operator %(long a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLongLong)a)).Value % b.Value); }
        public static PBDecimal operator /(long a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)((PBLongLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value != b.Value); }
        public static PBBoolean operator <(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value < b.Value); }
        public static PBBoolean operator >(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(long a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)((PBLongLong)a)).Value >= b.Value); }
        public static PBDouble operator +(PBDecimal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDecimal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDecimal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDecimal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDecimal a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBDecimal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(double a, PBDecimal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(double a, PBDecimal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(double a, PBDecimal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(double a, PBDecimal b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(double a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= ((PBDouble)b).Value); }
        public static PBDecimal operator +(PBDecimal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value + ((PBDecimal)b).Value); }
        public static PBDecimal operator -(PBDecimal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value - ((PBDecimal)b).Value); }
        public static PBDecimal operator *(PBDecimal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value * ((PBDecimal)b).Value); }
        public static PBDecimal operator %(PBDecimal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value % ((PBDecimal)b).Value); }
        public static PBDecimal operator /(PBDecimal a, decimal b) { return a.IsNull ? PBDecimal.NullValue : new PBDecimal(a.Value / ((PBDecimal)b).Value); }
        public static PBBoolean operator ==(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDecimal)b).Value); }
        public static PBBoolean operator !=(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDecimal)b).Value); }
        public static PBBoolean operator <(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDecimal)b).Value); }
        public static PBBoolean operator >(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDecimal)b).Value); }
        public static PBBoolean operator <=(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDecimal)b).Value); }
        public static PBBoolean operator >=(PBDecimal a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDecimal)b).Value); }
        public static PBDecimal operator +(decimal a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value + b.Value); }
        public static PBDecimal operator -(decimal a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value - b.Value); }
        public static PBDecimal operator *(decimal a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value * b.Value); }
        public static PBDecimal operator %(decimal a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value % b.Value); }
        public static PBDecimal operator /(decimal a, PBDecimal b) { return b.IsNull ? PBDecimal.NullValue : new PBDecimal(((PBDecimal)a).Value / b.Value); }
        public static PBBoolean operator ==(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value == b.Value); }
        public static PBBoolean operator !=(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value != b.Value); }
        public static PBBoolean operator <(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value < b.Value); }
        public static PBBoolean operator >(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value > b.Value); }
        public static PBBoolean operator <=(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value <= b.Value); }
        public static PBBoolean operator >=(decimal a, PBDecimal b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDecimal)a).Value >= b.Value); }
        public static PBDecimal operator -(PBDecimal a) { return a._null ? NullValue : new PBDecimal(-a._v); }
        public static PBDecimal operator +(PBDecimal a) { return a; }
        public static PBDecimal operator ++(PBDecimal a) { return a._null ? NullValue : new PBDecimal(a._v + 1); }
        public static PBDecimal operator --(PBDecimal a) { return a._null ? NullValue : new PBDecimal(a._v - 1); }
        public override bool Equals(object o) { return o is PBDecimal && (((PBDecimal)o)._null == _null) && (((PBDecimal)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : PBConvert.FormatNumber(_v); }
    }

    [Serializable]
    public struct PBDouble : IPBValue, IComparable
    {
        private readonly double _v;
        private readonly bool _null;
        public PBDouble(double v) { _v = v; _null = false; }
        public PBDouble(int v) { _v = (double)v; _null = false; }
        public PBDouble(long v) { _v = v; _null = false; }
        public PBDouble(decimal v) { _v = (double)v; _null = false; }
        public PBDouble(IPBValue v) { this = PBConvert.ToDouble(v); }
        public PBDouble(PBInt v) { this = v; }
        public PBDouble(PBUInt v) { this = v; }
        public PBDouble(PBLong v) { this = v; }
        public PBDouble(PBULong v) { this = v; }
        public PBDouble(PBLongLong v) { this = v; }
        public PBDouble(PBULongLong v) { this = v; }
        public PBDouble(PBReal v) { this = v; }
        public PBDouble(PBDecimal v) { this = v; }
        private PBDouble(bool isNull) { _v = default(double); _null = isNull; }
        public static readonly PBDouble DefaultValue = new PBDouble((double)0);
        public static readonly PBDouble NullValue = new PBDouble(true);
        public static readonly PBDouble Zero = new PBDouble((double)0);
        public static readonly PBDouble One = new PBDouble((double)1);
        public double Value { get { return _v; } }
        public bool IsNull { get { return _null; } }
        public bool Null { get { return _null; } }
        object IPBValue.ClrValue { get { return _null ? null : (object)_v; } }
        public PBDouble Assign() { return this; }
        public PBDouble Unref() { return this; }
        public PBDouble Constant() { return this; }
        public void SetNull() { this = NullValue; }
        public void AssignFrom(PBDouble v) { this = v; }
        public static PBDouble Cast(object o) { return PBConvert.ToDouble(o); }
        public static implicit operator PBDouble(sbyte v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(byte v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(short v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(ushort v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(int v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(uint v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(long v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(ulong v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(float v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(double v) { return new PBDouble(v); }
        public static implicit operator PBDouble(decimal v) { return new PBDouble((double)v); }
        public static implicit operator PBDouble(char v) { return new PBDouble((double)v); }
        public static explicit operator sbyte(PBDouble v) { return unchecked((sbyte)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator byte(PBDouble v) { return unchecked((byte)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator short(PBDouble v) { return unchecked((short)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator ushort(PBDouble v) { return unchecked((ushort)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator int(PBDouble v) { return unchecked((int)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator uint(PBDouble v) { return unchecked((uint)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator long(PBDouble v) { return unchecked((long)PBConvert.RoundAway(v._v)); }
        public static explicit operator ulong(PBDouble v) { return unchecked((ulong)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator float(PBDouble v) { return (float)v._v; }
        public static explicit operator double(PBDouble v) { return v._v; }
        public static explicit operator decimal(PBDouble v) { return PBConvert.ToDecimalSafe(v._v); }
        public static explicit operator char(PBDouble v) { return unchecked((char)(long)PBConvert.RoundAway(v._v)); }
        public static explicit operator bool(PBDouble v) { return !v._null && v._v != 0; }
        public static explicit operator string(PBDouble v) { return v.ToString(); }
        public static explicit operator PBString(PBDouble v) { return v._null ? PBString.NullValue : new PBString(v.ToString()); }
        public static explicit operator PBDouble(PBAny v) { return PBConvert.ToDouble(v); }
        public static explicit operator PBDouble(PBString v) { return PBConvert.ToDouble(v); }
        public static explicit operator PBDouble(PBChar v) { return v.IsNull ? NullValue : new PBDouble((double)v.Value); }
        public static explicit operator PBDouble(PBBoolean v) { return v.IsNull ? NullValue : new PBDouble((double)(v.Value ? 1 : 0)); }
        public static implicit operator PBInt(PBDouble v) { return v._null ? PBInt.NullValue : new PBInt(unchecked((short)(long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBUInt(PBDouble v) { return v._null ? PBUInt.NullValue : new PBUInt(unchecked((ushort)(long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBLong(PBDouble v) { return v._null ? PBLong.NullValue : new PBLong(unchecked((int)(long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBULong(PBDouble v) { return v._null ? PBULong.NullValue : new PBULong(unchecked((uint)(long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBLongLong(PBDouble v) { return v._null ? PBLongLong.NullValue : new PBLongLong(unchecked((long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBULongLong(PBDouble v) { return v._null ? PBULongLong.NullValue : new PBULongLong(unchecked((ulong)(long)PBConvert.RoundAway(v._v))); }
        public static implicit operator PBReal(PBDouble v) { return v._null ? PBReal.NullValue : new PBReal((float)v._v); }
        public static implicit operator PBDecimal(PBDouble v) { return v._null ? PBDecimal.NullValue : new PBDecimal(PBConvert.ToDecimalSafe(v._v)); }
        public static PBDouble operator +(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBUInt b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBULong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBLongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBULongLong b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBReal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, PBDecimal b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + b.Value); }
        public static PBDouble operator -(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - b.Value); }
        public static PBDouble operator *(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * b.Value); }
        public static PBDouble operator %(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % b.Value); }
        public static PBDouble operator /(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / b.Value); }
        public static PBBoolean operator ==(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == b.Value); }
        public static PBBoolean operator !=(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != b.Value); }
        public static PBBoolean operator <(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < b.Value); }
        public static PBBoolean operator >(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > b.Value); }
        public static PBBoolean operator <=(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= b.Value); }
        public static PBBoolean operator >=(PBDouble a, PBDouble b) { return a.IsNull || b.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= b.Value); }
        public static PBDouble operator +(PBDouble a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)((PBInt)b)).Value); }
        public static PBDouble operator -(PBDouble a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)((PBInt)b)).Value); }
        public static PBDouble operator *(PBDouble a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)((PBInt)b)).Value); }
        public static PBDouble operator %(PBDouble a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)((PBInt)b)).Value); }
        public static PBDouble operator /(PBDouble a, short b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator ==(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator !=(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator <(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator >(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator <=(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)((PBInt)b)).Value); }
        public static PBBoolean operator >=(PBDouble a, short b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)((PBInt)b)).Value); }
        public static PBDouble operator +(short a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBInt)a)).Value + b.Value); }
        public static PBDouble operator -(short a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBInt)a)).Value - b.Value); }
        public static PBDouble operator *(short a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBInt)a)).Value * b.Value); }
        public static PBDouble operator %(short a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBInt)a)).Value % b.Value); }
        public static PBDouble operator /(short a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBInt)a)).Value / b.Value); }
        public static PBBoolean operator ==(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value == b.Value); }
        public static PBBoolean operator !=(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value != b.Value); }
        public static PBBoolean operator <(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value < b.Value); }
        public static PBBoolean operator >(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value > b.Value); }
        public static PBBoolean operator <=(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value <= b.Value); }
        public static PBBoolean operator >=(short a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBInt)a)).Value >= b.Value); }
        public static PBDouble operator +(PBDouble a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)((PBLong)b)).Value); }
        public static PBDouble operator -(PBDouble a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)((PBLong)b)).Value); }
        public static PBDouble operator *(PBDouble a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)((PBLong)b)).Value); }
        public static PBDouble operator %(PBDouble a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)((PBLong)b)).Value); }
        public static PBDouble operator /(PBDouble a, int b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator ==(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator !=(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator <(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator >(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator <=(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)((PBLong)b)).Value); }
        public static PBBoolean operator >=(PBDouble a, int b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)((PBLong)b)).Value); }
        public static PBDouble operator +(int a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLong)a)).Value + b.Value); }
        public static PBDouble operator -(int a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLong)a)).Value - b.Value); }
        public static PBDouble operator *(int a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLong)a)).Value * b.Value); }
        public static PBDouble operator %(int a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLong)a)).Value % b.Value); }
        public static PBDouble operator /(int a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value != b.Value); }
        public static PBBoolean operator <(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value < b.Value); }
        public static PBBoolean operator >(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(int a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLong)a)).Value >= b.Value); }
        public static PBDouble operator +(PBDouble a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)((PBLongLong)b)).Value); }
        public static PBDouble operator -(PBDouble a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)((PBLongLong)b)).Value); }
        public static PBDouble operator *(PBDouble a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)((PBLongLong)b)).Value); }
        public static PBDouble operator %(PBDouble a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)((PBLongLong)b)).Value); }
        public static PBDouble operator /(PBDouble a, long b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator ==(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator !=(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator <(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator >(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator <=(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)((PBLongLong)b)).Value); }
        public static PBBoolean operator >=(PBDouble a, long b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)((PBLongLong)b)).Value); }
        public static PBDouble operator +(long a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLongLong)a)).Value + b.Value); }
        public static PBDouble operator -(long a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLongLong)a)).Value - b.Value); }
        public static PBDouble operator *(long a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLongLong)a)).Value * b.Value); }
        public static PBDouble operator %(long a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLongLong)a)).Value % b.Value); }
        public static PBDouble operator /(long a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBLongLong)a)).Value / b.Value); }
        public static PBBoolean operator ==(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value == b.Value); }
        public static PBBoolean operator !=(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value != b.Value); }
        public static PBBoolean operator <(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value < b.Value); }
        public static PBBoolean operator >(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value > b.Value); }
        public static PBBoolean operator <=(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value <= b.Value); }
        public static PBBoolean operator >=(long a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBLongLong)a)).Value >= b.Value); }
        public static PBDouble operator +(PBDouble a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)b).Value); }
        public static PBDouble operator -(PBDouble a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)b).Value); }
        public static PBDouble operator *(PBDouble a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)b).Value); }
        public static PBDouble operator %(PBDouble a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)b).Value); }
        public static PBDouble operator /(PBDouble a, double b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)b).Value); }
        public static PBBoolean operator ==(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)b).Value); }
        public static PBBoolean operator !=(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)b).Value); }
        public static PBBoolean operator <(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)b).Value); }
        public static PBBoolean operator >(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)b).Value); }
        public static PBBoolean operator <=(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)b).Value); }
        public static PBBoolean operator >=(PBDouble a, double b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)b).Value); }
        public static PBDouble operator +(double a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value + b.Value); }
        public static PBDouble operator -(double a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value - b.Value); }
        public static PBDouble operator *(double a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value * b.Value); }
        public static PBDouble operator %(double a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value % b.Value); }
        public static PBDouble operator /(double a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)a).Value / b.Value); }
        public static PBBoolean operator ==(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value == b.Value); }
        public static PBBoolean operator !=(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value != b.Value); }
        public static PBBoolean operator <(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value < b.Value); }
        public static PBBoolean operator >(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value > b.Value); }
        public static PBBoolean operator <=(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value <= b.Value); }
        public static PBBoolean operator >=(double a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)a).Value >= b.Value); }
        public static PBDouble operator +(PBDouble a, decimal b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value + ((PBDouble)((PBDecimal)b)).Value); }
        public static PBDouble operator -(PBDouble a, decimal b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value - ((PBDouble)((PBDecimal)b)).Value); }
        public static PBDouble operator *(PBDouble a, decimal b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value * ((PBDouble)((PBDecimal)b)).Value); }
        public static PBDouble operator %(PBDouble a, decimal b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value % ((PBDouble)((PBDecimal)b)).Value); }
        public static PBDouble operator /(PBDouble a, decimal b) { return a.IsNull ? PBDouble.NullValue : new PBDouble(a.Value / ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator ==(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value == ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator !=(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value != ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator <(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value < ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator >(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value > ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator <=(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value <= ((PBDouble)((PBDecimal)b)).Value); }
        public static PBBoolean operator >=(PBDouble a, decimal b) { return a.IsNull ? PBBoolean.NullValue : new PBBoolean(a.Value >= ((PBDouble)((PBDecimal)b)).Value); }
        public static PBDouble operator +(decimal a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBDecimal)a)).Value + b.Value); }
        public static PBDouble operator -(decimal a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBDecimal)a)).Value - b.Value); }
        public static PBDouble operator *(decimal a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBDecimal)a)).Value * b.Value); }
        public static PBDouble operator %(decimal a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBDecimal)a)).Value % b.Value); }
        public static PBDouble operator /(decimal a, PBDouble b) { return b.IsNull ? PBDouble.NullValue : new PBDouble(((PBDouble)((PBDecimal)a)).Value / b.Value); }
        public static PBBoolean operator ==(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value == b.Value); }
        public static PBBoolean operator !=(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value != b.Value); }
        public static PBBoolean operator <(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value < b.Value); }
        public static PBBoolean operator >(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value > b.Value); }
        public static PBBoolean operator <=(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value <= b.Value); }
        public static PBBoolean operator >=(decimal a, PBDouble b) { return b.IsNull ? PBBoolean.NullValue : new PBBoolean(((PBDouble)((PBDecimal)a)).Value >= b.Value); }
        public static PBDouble operator -(PBDouble a) { return a._null ? NullValue : new PBDouble(-a._v); }
        public static PBDouble operator +(PBDouble a) { return a; }
        public static PBDouble operator ++(PBDouble a) { return a._null ? NullValue : new PBDouble(a._v + 1); }
        public static PBDouble operator --(PBDouble a) { return a._null ? NullValue : new PBDouble(a._v - 1); }
        public override bool Equals(object o) { return o is PBDouble && (((PBDouble)o)._null == _null) && (((PBDouble)o)._v == _v); }
        public override int GetHashCode() { return _v.GetHashCode(); }
        public int CompareTo(object o) { return PBConvert.Compare(this, o); }
        public override string ToString() { return _null ? null : PBConvert.FormatNumber(_v); }
    }

}
