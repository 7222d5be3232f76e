/*
 * Holds five nested single-value structures for a string, decimal, datetime, time and double. Each
 * one copies its one field in Clone, converts from PBAny, and exposes that field as a one-element
 * PBUnboundedAnyArray. The PBAny conversion reverses ToUnboundedAnyArray: when the PBAny wraps an
 * unbounded array, element 1 becomes the field. Any other wrapped value is cast straight to the
 * structure type.
 */
using Sybase.PowerBuilder;

/// <summary>
/// The one-value structures that c__n_sys_dssrv.of_arecolumnsequal (n_sys_dssrv.cs) reads the
/// column data of two datastores into, made like c__str_sys_date (c__n_sys_dssrv.AreEqualAndConstructor.cs).
/// </summary>
internal partial class c__n_sys_dssrv
{
	[PBGroup("str_sys_string", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_sys_string : PBStructure
	{
		/// <summary>
		/// Starts at the type's default value, so a structure built by the array conversion has
		/// only this one field to set.
		/// </summary>
		public PBString s_string = PBString.DefaultValue;

		public override object Clone()
		{
			// The field is set explicitly on the copy so the clone carries this instance's value.
			c__n_sys_dssrv.c__str_sys_string lstr_copy = (c__n_sys_dssrv.c__str_sys_string)base.Clone();
			lstr_copy.s_string = s_string;
			return lstr_copy;
		}

		public static explicit operator c__n_sys_dssrv.c__str_sys_string(PBAny v)
		{
			// PowerBuilder arrays are 1-based, so element 1 is the single value that
			// ToUnboundedAnyArray stores.
			if (v.Value is PBUnboundedArray)
			{
				c__n_sys_dssrv.c__str_sys_string lstr_value = new c__n_sys_dssrv.c__str_sys_string();
				lstr_value.s_string = (PBString)(PBAny)((PBArray)(PBUnboundedArray)(PBArray)v)[1];
				return lstr_value;
			}
			// Otherwise the PBAny must already hold this structure type; a value of another type
			// makes the cast throw.
			return (c__n_sys_dssrv.c__str_sys_string)v.Value;
		}

		public override PBUnboundedAnyArray ToUnboundedAnyArray()
		{
			// The array gets exactly one element, matching what the conversion from PBAny reads
			// back at index 1.
			PBUnboundedAnyArray la_values = new PBUnboundedAnyArray();
			((PBArray)la_values).Add(new PBAny(s_string));
			return la_values;
		}
	}

	[PBGroup("str_sys_decimal", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_sys_decimal : PBStructure
	{
		public PBDecimal dec_decimal = PBDecimal.DefaultValue;

		public override object Clone()
		{
			c__n_sys_dssrv.c__str_sys_decimal lstr_copy = (c__n_sys_dssrv.c__str_sys_decimal)base.Clone();
			// As in the string structure, the decimal is copied onto the base clone.
			lstr_copy.dec_decimal = dec_decimal;
			return lstr_copy;
		}

		public static explicit operator c__n_sys_dssrv.c__str_sys_decimal(PBAny v)
		{
			if (v.Value is PBUnboundedArray)
			{
				c__n_sys_dssrv.c__str_sys_decimal lstr_value = new c__n_sys_dssrv.c__str_sys_decimal();
				// Element 1 must be a decimal, or this cast fails.
				lstr_value.dec_decimal = (PBDecimal)(PBAny)((PBArray)(PBUnboundedArray)(PBArray)v)[1];
				return lstr_value;
			}
			return (c__n_sys_dssrv.c__str_sys_decimal)v.Value;
		}

		public override PBUnboundedAnyArray ToUnboundedAnyArray()
		{
			PBUnboundedAnyArray la_values = new PBUnboundedAnyArray();
			((PBArray)la_values).Add(new PBAny(dec_decimal));
			return la_values;
		}
	}

	[PBGroup("str_sys_datetime", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_sys_datetime : PBStructure
	{
		public PBDateTime dtm_datetime = PBDateTime.DefaultValue;

		public override object Clone()
		{
			c__n_sys_dssrv.c__str_sys_datetime lstr_copy = (c__n_sys_dssrv.c__str_sys_datetime)base.Clone();
			// The datetime is carried over onto the cloned structure.
			lstr_copy.dtm_datetime = dtm_datetime;
			return lstr_copy;
		}

		public static explicit operator c__n_sys_dssrv.c__str_sys_datetime(PBAny v)
		{
			if (v.Value is PBUnboundedArray)
			{
				c__n_sys_dssrv.c__str_sys_datetime lstr_value = new c__n_sys_dssrv.c__str_sys_datetime();
				// Element 1 must be a datetime, or this cast fails.
				lstr_value.dtm_datetime = (PBDateTime)(PBAny)((PBArray)(PBUnboundedArray)(PBArray)v)[1];
				return lstr_value;
			}
			return (c__n_sys_dssrv.c__str_sys_datetime)v.Value;
		}

		public override PBUnboundedAnyArray ToUnboundedAnyArray()
		{
			PBUnboundedAnyArray la_values = new PBUnboundedAnyArray();
			((PBArray)la_values).Add(new PBAny(dtm_datetime));
			return la_values;
		}
	}

	[PBGroup("str_sys_time", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_sys_time : PBStructure
	{
		public PBTime tm_time = PBTime.DefaultValue;

		public override object Clone()
		{
			c__n_sys_dssrv.c__str_sys_time lstr_copy = (c__n_sys_dssrv.c__str_sys_time)base.Clone();
			lstr_copy.tm_time = tm_time;
			return lstr_copy;
		}

		public static explicit operator c__n_sys_dssrv.c__str_sys_time(PBAny v)
		{
			if (v.Value is PBUnboundedArray)
			{
				c__n_sys_dssrv.c__str_sys_time lstr_value = new c__n_sys_dssrv.c__str_sys_time();
				// Element 1 must be a time, or this cast fails.
				lstr_value.tm_time = (PBTime)(PBAny)((PBArray)(PBUnboundedArray)(PBArray)v)[1];
				return lstr_value;
			}
			return (c__n_sys_dssrv.c__str_sys_time)v.Value;
		}

		public override PBUnboundedAnyArray ToUnboundedAnyArray()
		{
			PBUnboundedAnyArray la_values = new PBUnboundedAnyArray();
			((PBArray)la_values).Add(new PBAny(tm_time));
			return la_values;
		}
	}

	[PBGroup("str_sys_double", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_sys_double : PBStructure
	{
		public PBDouble d_double = PBDouble.DefaultValue;

		public override object Clone()
		{
			c__n_sys_dssrv.c__str_sys_double lstr_copy = (c__n_sys_dssrv.c__str_sys_double)base.Clone();
			lstr_copy.d_double = d_double;
			return lstr_copy;
		}

		public static explicit operator c__n_sys_dssrv.c__str_sys_double(PBAny v)
		{
			if (v.Value is PBUnboundedArray)
			{
				c__n_sys_dssrv.c__str_sys_double lstr_value = new c__n_sys_dssrv.c__str_sys_double();
				// Element 1 must be a double, or this cast fails.
				lstr_value.d_double = (PBDouble)(PBAny)((PBArray)(PBUnboundedArray)(PBArray)v)[1];
				return lstr_value;
			}
			return (c__n_sys_dssrv.c__str_sys_double)v.Value;
		}

		public override PBUnboundedAnyArray ToUnboundedAnyArray()
		{
			PBUnboundedAnyArray la_values = new PBUnboundedAnyArray();
			((PBArray)la_values).Add(new PBAny(d_double));
			return la_values;
		}
	}

}
