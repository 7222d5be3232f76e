// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: PowerBuilder arrays.
// 1-based (or with declared bounds), bounded ones of fixed size, unbounded ones growing when a higher index is
// assigned or Extend is called; typed ones convert what is stored into their element type.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Sybase.PowerBuilder
{
    [Serializable]
    public abstract class PBArray : ICloneable, IEnumerable
    {
        /// <summary>Bounds as pairs lower, upper per dimension (e.g. {1, 10} or {1, 3, 1, 2}).</summary>
        [Serializable]
        public sealed class ArrayBounds
        {
            internal readonly int[] Lower;
            internal readonly int[] Upper;
            public ArrayBounds(int[] pairs, bool reserved)
            {
                Lower = new int[pairs.Length / 2];
                Upper = new int[pairs.Length / 2];
                for (int i = 0; i < Lower.Length; i++) { Lower[i] = pairs[2 * i]; Upper[i] = pairs[2 * i + 1]; }
            }
            public ArrayBounds(int[] pairs) : this(pairs, false) { }
            public ArrayBounds(int lower, int upper) : this(new[] { lower, upper }, false) { }
            public ArrayBounds(PBInt[] pairs, bool reserved) : this(Array.ConvertAll(pairs, p => (int)p.Value), reserved) { }
            public ArrayBounds(PBLong[] pairs, bool reserved) : this(Array.ConvertAll(pairs, p => p.Value), reserved) { }
            internal int Size
            {
                get { int n = 1; for (int i = 0; i < Lower.Length; i++) n *= Math.Max(0, Upper[i] - Lower[i] + 1); return n; }
            }
        }

        protected readonly Type _elementType;
        protected List<object> _items = new List<object>();
        protected ArrayBounds _bounds;

        protected PBArray(Type elementType) { _elementType = elementType ?? typeof(PBAny); }

        public Type ElementType { get { return _elementType; } }
        public bool IsBounded { get { return _bounds != null; } }

        /// <summary>The default value of a new element of this array.</summary>
        protected object NewElement()
        {
            if (_elementType == typeof(PBAny)) return null;
            if (typeof(IPBValue).IsAssignableFrom(_elementType))
            {
                var f = _elementType.GetField("DefaultValue");
                return f != null ? f.GetValue(null) : Activator.CreateInstance(_elementType);
            }
            if (typeof(PBStructure).IsAssignableFrom(_elementType) && !_elementType.IsAbstract)
                return Activator.CreateInstance(_elementType, true);
            return null;
        }

        /// <summary>Converts a value to the element type (unwrapping any).</summary>
        protected object Coerce(object v)
        {
            if (v is PBAny) v = ((PBAny)v).Obj;
            if (_elementType == typeof(PBAny) || v == null && !typeof(IPBValue).IsAssignableFrom(_elementType)) return v;
            return PBConvert.ToType(v, _elementType);
        }

        private int Offset(int index)
        {
            if (_bounds == null) return index - 1;
            return index - _bounds.Lower[0];
        }

        private int Offset(int[] idx)
        {
            if (_bounds == null || idx.Length == 1) return Offset(idx[0]);
            int off = 0;
            for (int d = 0; d < idx.Length; d++)
            {
                int len = _bounds.Upper[d] - _bounds.Lower[d] + 1;
                int i = idx[d] - _bounds.Lower[d];
                if (i < 0 || i >= len) throw new IndexOutOfRangeException("Array boundary exceeded");
                off = off * len + i;
            }
            return off;
        }

        protected object GetAt(int off)
        {
            if (off < 0 || off >= _items.Count) throw new IndexOutOfRangeException("Array boundary exceeded");
            return _items[off];
        }

        protected void SetAt(int off, object value)
        {
            if (off < 0) throw new IndexOutOfRangeException("Array boundary exceeded");
            if (off >= _items.Count)
            {
                if (_bounds != null) throw new IndexOutOfRangeException("Array boundary exceeded");
                while (_items.Count <= off) _items.Add(NewElement());
            }
            _items[off] = value == null ? (_elementType == typeof(PBAny) ? null : NullOf(_elementType)) : Coerce(value);
        }

        // An element reads as an any holding it (so that (PBString)a[i], (PBLong)a[i] or (c__class)a[i] convert as
        // PowerBuilder does), a string, structure or object element as itself (so that (PBString)(object)a[i] casts too);
        // an element is set from any value, also one the code has typed as object.
        private dynamic Read(object v) { return v != null && (_elementType == typeof(PBString) || typeof(PBStructure).IsAssignableFrom(_elementType) || typeof(PBNonVisualObject).IsAssignableFrom(_elementType)) ? v : new PBAny(v); }
        public dynamic this[int index] { get { return Read(GetAt(Offset(index))); } set { SetAt(Offset(index), (object)value); } }
        public dynamic this[PBLong index] { get { return this[index.Value]; } set { this[index.Value] = (object)value; } }
        /// <summary>Index with a flag (set by the generated wrappers for an element passed by reference): an unbounded array grows to it.</summary>
        public dynamic this[int index, bool flag] { get { if (flag && _bounds == null) while (_items.Count < index) _items.Add(NewElement()); return this[index]; } set { this[index] = (object)value; } }
        public dynamic this[PBLong index, bool flag] { get { return this[index.Value]; } set { this[index.Value] = (object)value; } }
        public dynamic this[int i1, int i2] { get { return new PBAny(GetAt(Offset(new[] { i1, i2 }))); } set { SetAt(Offset(new[] { i1, i2 }), (object)value); } }
        public dynamic this[int i1, int i2, int i3] { get { return new PBAny(GetAt(Offset(new[] { i1, i2, i3 }))); } set { SetAt(Offset(new[] { i1, i2, i3 }), (object)value); } }

        /// <summary>Sets the element at the given index (one value per dimension) to null.</summary>
        public void SetNull(PBLong[] index) { SetAt(Offset(Array.ConvertAll(index, i => i.Value)), null); }
        private static object NullOf(Type t)
        {
            var f = t.GetField("NullValue");
            return f != null ? f.GetValue(null) : null;
        }

        /// <summary>Makes the array hold at least n elements (unbounded) and returns n, for arr[arr.Extend(n)] = v.</summary>
        public int Extend(int n)
        {
            if (_bounds == null) while (_items.Count < n) _items.Add(NewElement());
            return n;
        }
        public int Extend(PBLong n) { return Extend(n.Value); }

        /// <summary>The upper bound of the first dimension (the element count of an unbounded array).</summary>
        public int UpperBound { get { return UpperBoundOf(1); } }
        public int UpperBoundOf(int dimension)
        {
            if (_bounds == null) return _items.Count;
            return _bounds.Upper[dimension - 1];
        }
        public int LowerBound { get { return LowerBoundOf(1); } }
        public int LowerBoundOf(int dimension) { return _bounds == null ? 1 : _bounds.Lower[dimension - 1]; }
        public int GetSize() { return _items.Count; }
        public int Count() { return _items.Count; }
        public int Length { get { return _items.Count; } }

        /// <summary>Appends one element (unbounded arrays).</summary>
        public void Add(PBAny value) { _items.Add(Coerce(value.Obj)); }
        public void Add(object value) { _items.Add(Coerce(value)); }
        /// <summary>An array can't be null in PowerBuilder: SetNull empties an unbounded one and resets a bounded one.</summary>
        public void SetNull() { AssignFrom((PBArray)null); }

        /// <summary>PowerBuilder array assignment: an unbounded target takes the source's size and values,
        /// a bounded one takes as many as fit and keeps its size (the rest are set to their default).</summary>
        public void AssignFrom(PBArray source)
        {
            if (ReferenceEquals(source, this)) return;
            var values = source == null ? new List<object>() : new List<object>(source._items);
            if (_bounds == null)
            {
                _items.Clear();
                foreach (var v in values) _items.Add(v == null ? NewElement() : Coerce(CloneItem(v)));
            }
            else
            {
                for (int i = 0; i < _items.Count; i++)
                    _items[i] = i < values.Count && values[i] != null ? Coerce(CloneItem(values[i])) : NewElement();
            }
        }
        public void AssignFrom(PBAny source) { AssignFrom(source.Obj); }
        /// <summary>Assignment from any value: an array is copied; a string fills a char array with its characters.</summary>
        public void AssignFrom(object source)
        {
            if (source is PBAny) source = ((PBAny)source).Obj;
            if (source == null || source is PBArray) { AssignFrom((PBArray)source); return; }
            if (source is Array) { AssignTranspose((Array)source, false); return; }
            var s = source is PBString ? ((PBString)source).Value : source as string;
            if (s != null && _elementType == typeof(PBChar)) { AssignTranspose(s.ToCharArray(), false); return; }
            AssignTranspose(new[] { source }, false);
        }

        private static object CloneItem(object v)
        {
            var s = v as PBPowerObject;
            return s is PBStructure || s != null && s.GetType().IsDefined(typeof(PBAutoInstantiateAttribute), false) ? s.Clone() : v;
        }

        /// <summary>Fills the array from a .NET array (the wrappers' in/out arguments).</summary>
        public void AssignTranspose(Array source, bool transpose)
        {
            _items.Clear();
            if (_bounds != null) for (int i = 0; i < _bounds.Size; i++) _items.Add(NewElement());
            int k = 0;
            foreach (var v in source)
            {
                if (_bounds == null) _items.Add(Coerce(v)); else if (k < _items.Count) _items[k] = Coerce(v);
                k++;
            }
        }

        /// <summary>Copies the elements into a .NET array (of string, int, ...) for the wrappers.</summary>
        public void ExportTranspose(Array target, bool transpose)
        {
            var t = target.GetType().GetElementType();
            for (int i = 0; i < _items.Count && i < target.Length; i++)
            {
                var c = PBConvert.Clr(_items[i]);
                target.SetValue(c == null || t.IsInstanceOfType(c) ? c : Convert.ChangeType(c, t, System.Globalization.CultureInfo.InvariantCulture), i);
            }
        }

        /// <summary>The elements as a .NET array of their PB values.</summary>
        public Array GetArray()
        {
            var t = _elementType.IsValueType || _elementType == typeof(string) ? _elementType : typeof(object);
            if (_elementType == typeof(PBAny)) t = typeof(PBAny);
            var a = Array.CreateInstance(t, _items.Count);
            for (int i = 0; i < _items.Count; i++) a.SetValue(t == typeof(PBAny) ? new PBAny(_items[i]) : _items[i] ?? NewElement(), i);
            return a;
        }

        /// <summary>An unbounded array of the given element type holding these values.</summary>
        public PBArray ToUnbounded(Type elementType)
        {
            var r = PBUnboundedArray.Create(elementType ?? _elementType);
            foreach (var v in _items) r._items.Add(r.Coerce(v));
            return r;
        }

        /// <summary>A bounded array of the given element type and bounds holding these values.</summary>
        public PBArray ToBounded(Type elementType, ArrayBounds bounds)
        {
            var r = new PBBoundedArray(elementType ?? _elementType, bounds);
            for (int i = 0; i < _items.Count && i < r._items.Count; i++) r._items[i] = r.Coerce(_items[i]);
            return r;
        }

        public virtual object Clone()
        {
            var r = (PBArray)MemberwiseClone();
            r._items = new List<object>();
            foreach (var v in _items) r._items.Add(CloneItem(v));
            return r;
        }

        public IEnumerator GetEnumerator() { foreach (var v in _items) yield return new PBAny(v); }
    }

    [Serializable]
    public class PBUnboundedArray : PBArray
    {
        public PBUnboundedArray(Type elementType) : base(elementType) { }

        internal static PBUnboundedArray Create(Type t)
        {
            if (t == typeof(PBAny)) return new PBUnboundedAnyArray();
            if (t == typeof(PBString)) return new PBUnboundedStringArray();
            if (t == typeof(PBLong)) return new PBUnboundedLongArray();
            if (t == typeof(PBInt)) return new PBUnboundedIntArray();
            if (t == typeof(PBLongLong)) return new PBUnboundedLongLongArray();
            if (t == typeof(PBDouble)) return new PBUnboundedDoubleArray();
            if (t == typeof(PBDecimal)) return new PBUnboundedDecimalArray();
            if (t == typeof(PBBoolean)) return new PBUnboundedBooleanArray();
            if (t == typeof(PBChar)) return new PBUnboundedCharArray();
            return new PBUnboundedArray(t);
        }
    }

    [Serializable]
    public class PBBoundedArray : PBArray
    {
        public PBBoundedArray(Type elementType, ArrayBounds bounds) : base(elementType)
        {
            _bounds = bounds;
            for (int i = 0; i < bounds.Size; i++) _items.Add(NewElement());
        }
    }

    [Serializable]
    public class PBUnboundedAnyArray : PBUnboundedArray
    {
        public PBUnboundedAnyArray() : base(typeof(PBAny)) { }
        public PBUnboundedAnyArray(params PBAny[] values) : this() { foreach (var v in values) Add(v); }
    }

    [Serializable]
    public class PBUnboundedStringArray : PBUnboundedArray
    {
        public PBUnboundedStringArray() : base(typeof(PBString)) { }
        public PBUnboundedStringArray(params PBString[] values) : this() { foreach (var v in values) Add(v); }
        public PBUnboundedStringArray(string[] values) : this() { foreach (var v in values) Add(new PBString(v)); }
    }

    [Serializable]
    public class PBUnboundedLongArray : PBUnboundedArray
    {
        public PBUnboundedLongArray() : base(typeof(PBLong)) { }
        public PBUnboundedLongArray(params PBLong[] values) : this() { foreach (var v in values) Add(v); }
    }

    [Serializable]
    public class PBUnboundedIntArray : PBUnboundedArray
    {
        public PBUnboundedIntArray() : base(typeof(PBInt)) { }
    }

    [Serializable]
    public class PBUnboundedLongLongArray : PBUnboundedArray
    {
        public PBUnboundedLongLongArray() : base(typeof(PBLongLong)) { }
    }

    [Serializable]
    public class PBUnboundedDoubleArray : PBUnboundedArray
    {
        public PBUnboundedDoubleArray() : base(typeof(PBDouble)) { }
    }

    [Serializable]
    public class PBUnboundedDecimalArray : PBUnboundedArray
    {
        public PBUnboundedDecimalArray() : base(typeof(PBDecimal)) { }
    }

    [Serializable]
    public class PBUnboundedBooleanArray : PBUnboundedArray
    {
        public PBUnboundedBooleanArray() : base(typeof(PBBoolean)) { }
    }

    [Serializable]
    public class PBUnboundedCharArray : PBUnboundedArray
    {
        public PBUnboundedCharArray() : base(typeof(PBChar)) { }
    }

    [Serializable]
    public class PBBoundedStringArray : PBBoundedArray
    {
        public PBBoundedStringArray(ArrayBounds bounds) : base(typeof(PBString), bounds) { }
        /// <summary>An unbounded string array passed where a bounded one is taken: bounds 1 to its size.</summary>
        public static explicit operator PBBoundedStringArray(PBUnboundedStringArray a)
        {
            if (a == null) return null;
            var r = new PBBoundedStringArray(new ArrayBounds(1, a.GetSize()));
            r.AssignFrom(a);
            return r;
        }
        public PBBoundedStringArray(ArrayBounds bounds, params PBString[] values) : this(bounds)
        {
            for (int i = 0; i < values.Length && i < _items.Count; i++) _items[i] = values[i];
        }
    }

    [Serializable]
    public class PBBoundedCharArray : PBBoundedArray
    {
        public PBBoundedCharArray(ArrayBounds bounds) : base(typeof(PBChar), bounds) { }
    }

    [Serializable]
    public class PBBoundedDoubleArray : PBBoundedArray
    {
        public PBBoundedDoubleArray(ArrayBounds bounds) : base(typeof(PBDouble), bounds) { }
        public PBBoundedDoubleArray(ArrayBounds bounds, params PBDouble[] values) : this(bounds)
        {
            for (int i = 0; i < values.Length && i < _items.Count; i++) _items[i] = values[i];
        }
    }

    [Serializable]
    public class PBBoundedLongArray : PBBoundedArray
    {
        public PBBoundedLongArray(ArrayBounds bounds) : base(typeof(PBLong), bounds) { }
        public PBBoundedLongArray(ArrayBounds bounds, params PBLong[] values) : this(bounds)
        {
            for (int i = 0; i < values.Length && i < _items.Count; i++) _items[i] = values[i];
        }
    }
}
