/*
 * Provides numeric helper services: bit operations that forward to native exports, hex conversion
 * in both directions, a power-of-two test, a check of whether a number falls in a textual range,
 * and the intersection of two semicolon-separated range lists. The of_ bit methods check the bit
 * number or forward straight to wrapper methods. Each wrapper converts PowerBuilder values to int
 * and short, calls a native entry, and turns a missing library or entry point into a PowerBuilder
 * runtime error. of_intersect splits both range lists into tokens, classifies each token of the
 * first list and hands the second list's tokens to one of three private helpers. Single values are
 * tested by of_isinrange, which filters a one-row datastore, and of_hex takes its digits from
 * ich_hex, which InitUnInitedVariables fills.
 */
using System;
using System.Runtime.InteropServices;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroupAttribute("n_sys_numericalsrv", Sybase.PowerBuilder.PBGroupType.TYPE, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_numericalsrv : c__n_cst_numerical
{
	/// <summary>
	/// Digit table for of_hex, bounded 0 to 15 so that a remainder of division by 16 indexes its
	/// digit directly; its contents are set in InitUnInitedVariables.
	/// </summary>
	[Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBChar), new int[] { 0, 15 })]
	protected Sybase.PowerBuilder.PBArray ich_hex;

#region "DLL declarations"

	/// <summary>
	/// Native imports, each bound to a fixed entry point name; values travel as 32-bit int, and
	/// shift counts and bit numbers travel as 16-bit short.
	/// </summary>
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitNot")] public static extern int __PBExternal_bitnot (int x);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitAnd")] public static extern int __PBExternal_bitand (int x, int y);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitOr")] public static extern int __PBExternal_bitor (int x, int y);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitXor")] public static extern int __PBExternal_bitxor (int x, int y);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitShiftLeft")] public static extern int __PBExternal_bitshiftleft (int x, short count);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="BitShiftRight")] public static extern int __PBExternal_bitshiftright (int x, short count);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="SetBit")] public static extern int __PBExternal_setbit (int x, short bit);
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="ClearBit")] public static extern int __PBExternal_clearbit (int x, short bit);
	/// <summary>
	/// Unlike the others this entry returns a short, which isbitset maps to a boolean.
	/// </summary>
	[DllImport("pablo.dll", CharSet=CharSet.Unicode,EntryPoint="IsBitSet")] public static extern short __PBExternal_isbitset (int x, short bit);
#endregion


#region "Methods"

	/// <summary>
	/// Each wrapper below has the same shape: convert the arguments, call the import, convert the
	/// result back, and map the two load failures to PowerBuilder runtime errors; any other
	/// exception propagates unchanged.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong bitnot (Sybase.PowerBuilder.PBLong x)
	{
		int pb_extern_x;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			// The explicit cast hands the native call a plain int, since the import cannot take a
			// PBLong.
			pb_extern_x = (int) x;
			pb_extern_ret = __PBExternal_bitnot(pb_extern_x);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			// The library could not be loaded, so this is reported as a PowerBuilder
			// UnableLoadLibrary error naming the DLL.
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			// The default assignment keeps pb_ret definitely assigned for the compiler and is what
			// gets returned if Throw itself returns.
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			// The library loaded but has no export with this name, so this is reported as
			// ExternalFunctionNotExist with the entry name.
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitNot");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong bitand (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBLong y)
	{
		int pb_extern_x;
		int pb_extern_y;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			pb_extern_y = (int) y;
			pb_extern_ret = __PBExternal_bitand(pb_extern_x, pb_extern_y);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitAnd");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong bitor (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBLong y)
	{
		int pb_extern_x;
		int pb_extern_y;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			pb_extern_y = (int) y;
			pb_extern_ret = __PBExternal_bitor(pb_extern_x, pb_extern_y);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitOr");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong bitxor (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBLong y)
	{
		int pb_extern_x;
		int pb_extern_y;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			pb_extern_y = (int) y;
			pb_extern_ret = __PBExternal_bitxor(pb_extern_x, pb_extern_y);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitXor");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong bitshiftleft (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBInt count)
	{
		int pb_extern_x;
		short pb_extern_count;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			// The PBInt count is narrowed to short to match the import signature.
			pb_extern_count = (short) count;
			pb_extern_ret = __PBExternal_bitshiftleft(pb_extern_x, pb_extern_count);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitShiftLeft");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong bitshiftright (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBInt count)
	{
		int pb_extern_x;
		short pb_extern_count;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			pb_extern_count = (short) count;
			pb_extern_ret = __PBExternal_bitshiftright(pb_extern_x, pb_extern_count);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "BitShiftRight");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong setbit (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBInt bit)
	{
		int pb_extern_x;
		short pb_extern_bit;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			// No range check is made here; of_setbit limits the bit number to 1 through 32 before
			// calling.
			pb_extern_bit = (short) bit;
			pb_extern_ret = __PBExternal_setbit(pb_extern_x, pb_extern_bit);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "SetBit");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBLong clearbit (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBInt bit)
	{
		int pb_extern_x;
		short pb_extern_bit;
		int pb_extern_ret;
		Sybase.PowerBuilder.PBLong pb_ret;
		try {
			pb_extern_x = (int) x;
			// No range check is made here; of_clearbit limits the bit number to 1 through 32
			// before calling.
			pb_extern_bit = (short) bit;
			pb_extern_ret = __PBExternal_clearbit(pb_extern_x, pb_extern_bit);
			pb_ret = (Sybase.PowerBuilder.PBLong) pb_extern_ret;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "ClearBit");
			pb_ret = default(Sybase.PowerBuilder.PBLong);
		}
		return pb_ret;
	}

	public virtual Sybase.PowerBuilder.PBBoolean isbitset (Sybase.PowerBuilder.PBLong x, Sybase.PowerBuilder.PBInt bit)
	{
		int pb_extern_x;
		short pb_extern_bit;
		short pb_extern_ret;
		Sybase.PowerBuilder.PBBoolean pb_ret;
		try {
			pb_extern_x = (int) x;
			pb_extern_bit = (short) bit;
			pb_extern_ret = __PBExternal_isbitset(pb_extern_x, pb_extern_bit);
			// Any nonzero native result counts as True and only zero counts as False.
			pb_ret = pb_extern_ret == 0 ? Sybase.PowerBuilder.PBBoolean.False : Sybase.PowerBuilder.PBBoolean.True;

		} catch (DllNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.UnableLoadLibrary, "pablo.dll");
			pb_ret = default(Sybase.PowerBuilder.PBBoolean);
		} catch (EntryPointNotFoundException) {
			Sybase.PowerBuilder.PBRuntimeError.Throw(Sybase.PowerBuilder.RuntimeErrorCode.ExternalFunctionNotExist, "IsBitSet");
			pb_ret = default(Sybase.PowerBuilder.PBBoolean);
		}
		return pb_ret;
	}

	/// <summary>
	/// Returns n when the absolute value of al_decimal equals 2 to the power n, otherwise -1. For
	/// example, 8 halves to 4, 2 and 1, giving 3; 12 halves to 6 and then stops at the odd value 3,
	/// giving -1; 1 gives 0 because the loop never runs; and 0 gives -1 because the loop never runs
	/// and 0 is not 1.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBInt of_getpower2 (Sybase.PowerBuilder.PBLong al_decimal)
	{
		Sybase.PowerBuilder.PBLong ll_power2 = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBInt li_power = Sybase.PowerBuilder.PBInt.DefaultValue;

		// Taking the absolute value first means that -8 is treated like 8 and also yields 3.
		al_decimal = (Sybase.PowerBuilder.PBLong) PBSystemFunctions.Abs(al_decimal);
		ll_power2 = al_decimal;
		// Halving continues only while the value is even and above 1, so any odd factor stops the
		// loop early.
		while (ll_power2 > 1 && PBSystemFunctions.Mod(ll_power2, 2) == 0) {
			ll_power2 = (Sybase.PowerBuilder.PBLong) (ll_power2 / 2);
			li_power = li_power + 1;
		}
		if (ll_power2 == 1) {
			return li_power;
		} else {
			return (Sybase.PowerBuilder.PBInt) (-1);
		}
	}

	/// <summary>
	/// Returns true when the result of of_bitand on the mask and the flags equals the mask, meaning
	/// every mask bit is present in al_flags. For example, with mask 6 and flags 7 the AND is 6 and
	/// the result is true, while with flags 5 the AND is 4 and the result is false.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBBoolean of_isflag (Sybase.PowerBuilder.PBLong al_mask, Sybase.PowerBuilder.PBLong al_flags)
	{
		Sybase.PowerBuilder.PBLong ll_x = Sybase.PowerBuilder.PBLong.DefaultValue;

		ll_x = of_bitand(al_mask, al_flags);
		return ll_x == al_mask;
	}

	/// <summary>
	/// The of_ wrappers from here through of_bitshiftright forward without any checks, so they
	/// share the error handling of the native wrappers.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBLong of_bitnot (Sybase.PowerBuilder.PBLong al_x)
	{
		return bitnot(al_x);
	}

	public virtual Sybase.PowerBuilder.PBLong of_bitand (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBLong al_y)
	{
		return bitand(al_x, al_y);
	}

	public virtual Sybase.PowerBuilder.PBLong of_bitor (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBLong al_y)
	{
		return bitor(al_x, al_y);
	}

	public virtual Sybase.PowerBuilder.PBLong of_bitxor (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBLong al_y)
	{
		return bitxor(al_x, al_y);
	}

	public virtual Sybase.PowerBuilder.PBLong of_bitshiftleft (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBInt ai_count)
	{
		return bitshiftleft(al_x, ai_count);
	}

	public virtual Sybase.PowerBuilder.PBLong of_bitshiftright (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBInt ai_count)
	{
		return bitshiftright(al_x, ai_count);
	}

	/// <summary>
	/// Changes al_x in place through ref; a bit number outside 1 through 32 leaves al_x untouched
	/// and raises no error.
	/// </summary>
	public virtual void of_setbit (ref Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBInt ai_bit)
	{

		if (ai_bit >= 1 && ai_bit <= 32) {
			al_x = setbit(al_x, ai_bit);
		}
	}

	/// <summary>
	/// Returns the default PBBoolean when ai_bit is outside 1 through 32, so an invalid bit number
	/// cannot be told apart from a clear bit.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBBoolean of_isbitset (Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBInt ai_bit)
	{
		Sybase.PowerBuilder.PBBoolean lb_isset = Sybase.PowerBuilder.PBBoolean.DefaultValue;

		if (ai_bit >= 1 && ai_bit <= 32) {
			lb_isset = isbitset(al_x, ai_bit);
		}
		return lb_isset;
	}

	/// <summary>
	/// Changes al_x in place through ref; a bit number outside 1 through 32 leaves al_x untouched
	/// and raises no error.
	/// </summary>
	public virtual void of_clearbit (ref Sybase.PowerBuilder.PBLong al_x, Sybase.PowerBuilder.PBInt ai_bit)
	{

		if (ai_bit >= 1 && ai_bit <= 32) {
			al_x = clearbit(al_x, ai_bit);
		}
	}

	/// <summary>
	/// Builds the uppercase hex text by repeated division, so each new remainder becomes the next
	/// digit to the left. For example, 255 gives remainder 15, which is F, then the quotient 15
	/// gives F again, then the quotient 0 ends the loop with the result FF.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_hex (Sybase.PowerBuilder.PBULong aul_dec)
	{
		Sybase.PowerBuilder.PBString ls_hex = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBULong ul_remain = Sybase.PowerBuilder.PBULong.DefaultValue;

		// repeated divide
		while ( aul_dec > 0 ) {
			ul_remain = (Sybase.PowerBuilder.PBULong) PBSystemFunctions.Mod(aul_dec, 16);
			// ich_hex is bounded 0 to 15, so the remainder is used as the index with no offset.
			ls_hex = (Sybase.PowerBuilder.PBString) (Sybase.PowerBuilder.PBChar) this.ich_hex[(Sybase.PowerBuilder.PBLong) ul_remain] + ls_hex;
			aul_dec = aul_dec / 16; // just a shift to the right
		}
		// An input of 0 skips the loop entirely, so without this check the method would return an
		// empty string instead of "0".
		if ( ls_hex == "" ) {
			ls_hex = "0";
		}
		return ls_hex;
	}

	/// <summary>
	/// Converts hex text to an unsigned value, most significant digit first. Lowering the text
	/// first means A through F and a through f are handled the same way. Characters are not
	/// validated, so any character other than a hex digit still adds some value to the result.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBULong of_longofhex (Sybase.PowerBuilder.PBString as_hex)
	{
		Sybase.PowerBuilder.PBArray ls_hex = new Sybase.PowerBuilder.PBUnboundedCharArray();
		Sybase.PowerBuilder.PBInt li_index = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBInt li_len = Sybase.PowerBuilder.PBInt.DefaultValue;
		Sybase.PowerBuilder.PBULong ul_val = Sybase.PowerBuilder.PBULong.DefaultValue;
		Sybase.PowerBuilder.PBULong ul_retval = Sybase.PowerBuilder.PBULong.DefaultValue;

		// The length is read before lowering the text and is used as the loop bound over the char
		// array.
		li_len = (Sybase.PowerBuilder.PBInt) PBSystemFunctions.Len(as_hex);
		as_hex = PBSystemFunctions.Lower(as_hex);

		ls_hex.AssignFrom(as_hex);
		for ( li_index = 1; li_index <= li_len; li_index++ ) {
			// Characters that sort above "9" are treated as letter digits; the rest go through
			// Long as decimal digits.
			if ( (Sybase.PowerBuilder.PBString)(Sybase.PowerBuilder.PBChar)ls_hex[(Sybase.PowerBuilder.PBLong) li_index] > "9" ) {
				// The character code minus 87 gives the digit value, so lowercase a (code 97)
				// yields 10 and f (code 102) yields 15.
				ul_val = (Sybase.PowerBuilder.PBULong) PBSystemFunctions.Asc((Sybase.PowerBuilder.PBString)(Sybase.PowerBuilder.PBChar)ls_hex[(Sybase.PowerBuilder.PBLong) li_index]) - 87;
			} else {
				ul_val = (Sybase.PowerBuilder.PBULong) PBSystemFunctions.Long(((Sybase.PowerBuilder.PBChar)ls_hex[(Sybase.PowerBuilder.PBLong) li_index]));
			}

			// Assembling
			ul_retval = ul_retval * 16 + ul_val;
		}

		return ul_retval;
	}

	/// <summary>
	/// Returns true when al_val satisfies the range text. The range text is converted into a
	/// datastore filter on column "nr" by the SQL service, a one-row datastore holding al_val is
	/// filtered with it, and a remaining row means a match. The datastore is created and destroyed
	/// within the call, so each check costs one object creation.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBBoolean of_isinrange (Sybase.PowerBuilder.PBLong al_val, Sybase.PowerBuilder.PBString as_range)
	{
		Sybase.PowerBuilder.PBBoolean lb_rc = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue;
		c__ds_sys lds_num = null;

		// The filter text comes entirely from the SQL service's conversion of as_range; this
		// method does not parse the range itself.
		ls_filter = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv().of_getfilterfromrange(as_range, "nr", (Sybase.PowerBuilder.PBInt) c__dw.number, 0);

		// create datastore from one column table
		lds_num = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_sys_nr"));
		// Inserting at 0 appends the single row whose "nr" value is tested by the filter.
		ll_row = lds_num.InsertRow(0);
		lds_num.SetItem(ll_row, "nr", al_val);
		lds_num.SetFilter(ls_filter);
		lds_num.Filter();

		// After Filter, rows that fail the filter are moved out of the primary buffer, so a count
		// above 0 means al_val matched.
		if ( lds_num.RowCount() > 0 ) {
			lb_rc = true;
		}
		// The datastore is released through the same gobj service that created it, after the row
		// count has been read.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_num);
		return lb_rc;
	}


	/// <summary>
	/// Intersects an open-below token such as "-10" with each token of the second list and returns
	/// the pieces, each prefixed with "; ". With the token "-10": item 7 is kept; item -15 yields
	/// the whole token -10; item -5 is kept as is; item 3- yields "3 - 10"; item 10- yields 10;
	/// item 12- yields nothing; item 4-20 yields "4 - 10"; item 2-8 is kept whole.
	/// </summary>
	private Sybase.PowerBuilder.PBString of_intersecttotokenwithtokenarray_2_345252223(Sybase.PowerBuilder.PBString as_totoken, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBLong ll_to = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_tfrom = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_t = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_arrayLength = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ai = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_p = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_item = Sybase.PowerBuilder.PBString.DefaultValue;

		// The token's first character is the leading "-", so reading from position 2 leaves only
		// the upper bound.
		ll_to = PBSystemFunctions.Long(PBSystemFunctions.Mid(as_totoken, 2));

		ll_arrayLength = PBSystemFunctions.UpperBound(as_tokenarray);
		for ( ll_ai = 1; ll_ai <= ll_arrayLength; ll_ai++ ) {
			ls_item = (Sybase.PowerBuilder.PBString)as_tokenarray[(Sybase.PowerBuilder.PBLong)ll_ai];

			if ( PBSystemFunctions.Pos(ls_item, "-") == 0 ) {
				// item contains no range
				if ( ll_to >= PBSystemFunctions.Long(ls_item) ) {
					// is within to
					ls_result += "; " + ls_item;
				}
			} else if ( PBSystemFunctions.Left(ls_item, 1) == "-" ) {
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, 2));
				// When the item's bound is at or above this token's bound, this token is the
				// smaller of the two, so it is appended unchanged.
				if ( ll_to <= ll_tfrom ) {
					// in -x range, but completely higher than to: use complete to
					ls_result += "; " + as_totoken;
				} else {
					ls_result += "; " + ls_item;
				}
			} else if ( PBSystemFunctions.Right(ls_item, 1) == "-" ) {
				// Left with a length of Len minus 1 strips the trailing "-" to leave the lower
				// bound of an open-above item.
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Len(ls_item) - 1));
				if ( ll_to > ll_tfrom ) {
					ls_result += "; " + PBSystemFunctions.String(ll_tfrom) + " - " + PBSystemFunctions.String(ll_to);
				} else if ( ll_to == ll_tfrom ) {
					ls_result += "; " + PBSystemFunctions.String(ll_to);
				}
			} else if ( PBSystemFunctions.Pos(ls_item, "-", PBSystemFunctions.Pos(ls_item, "-") + 1) == 0 ) {
				// is from-toto range
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Pos(ls_item, "-") - 1));
				ll_t = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, PBSystemFunctions.Pos(ls_item, "-") + 1));
				// Max and Min let the item be written in either order, so 20-4 is handled the same
				// as 4-20.
				if ( ll_to >= PBSystemFunctions.Max(ll_tfrom, ll_t) ) {
					// to completely is larger than the range
					ls_result += "; " + ls_item;
				} else if ( ll_to > PBSystemFunctions.Min(ll_tfrom, ll_t) ) {
					// use to as one level end
					ls_result += "; " + PBSystemFunctions.String(PBSystemFunctions.Min(ll_tfrom, ll_t)) + " - " + PBSystemFunctions.String(
						ll_to);
				} else if ( ll_to == PBSystemFunctions.Min(ll_tfrom, ll_t) ) {
					// use to itself as result
					ls_result += "; " + PBSystemFunctions.String(ll_to);
				} else {
					// completely outside range
				}
			} else {
				// unknown range - ignore
			}
		}

		return ls_result;
	}

	/// <summary>
	/// Mirror of the open-below helper, for an open-above token such as "5-". With the token "5-":
	/// item 7 is kept; item -9 yields "5 - 9"; item -5 yields 5; item -3 yields nothing; item 3-
	/// yields the whole token 5-; item 8- is kept; item 2-8 yields "5 - 8"; item 6-9 is kept whole;
	/// item 1-5 yields 5; item 1-3 yields nothing.
	/// </summary>
	private Sybase.PowerBuilder.PBString of_intersectfromtokenwithtokenarray_2_345252223(Sybase.PowerBuilder.PBString as_fromtoken, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBLong ll_from = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_tfrom = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_t = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_arrayLength = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ai = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_item = Sybase.PowerBuilder.PBString.DefaultValue;

		// Dropping the trailing "-" leaves the lower bound of this token.
		ll_from = PBSystemFunctions.Long(PBSystemFunctions.Left(as_fromtoken, PBSystemFunctions.Len(as_fromtoken) - 1));

		ll_arrayLength = PBSystemFunctions.UpperBound(as_tokenarray);
		for ( ll_ai = 1; ll_ai <= ll_arrayLength; ll_ai++ ) {
			ls_item = (Sybase.PowerBuilder.PBString)as_tokenarray[(Sybase.PowerBuilder.PBLong)ll_ai];

			if ( PBSystemFunctions.Pos(ls_item, "-") == 0 ) {
				// item contains no range
				if ( ll_from <= PBSystemFunctions.Long(ls_item) ) {
					// is beyond from
					ls_result += "; " + ls_item;
				}
			} else if ( PBSystemFunctions.Left(ls_item, 1) == "-" ) {
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, 2));
				if ( ll_from < ll_tfrom ) {
					// is x-y range out of from
					ls_result += "; " + PBSystemFunctions.String(ll_from) + " - " + PBSystemFunctions.String(ll_tfrom);
				} else if ( ll_from == ll_tfrom ) {
					ls_result += "; " + PBSystemFunctions.String(ll_from);
				}
			} else if ( PBSystemFunctions.Right(ls_item, 1) == "-" ) {
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Len(ls_item) - 1));
				// When the item starts at or below this token's bound, this token is the narrower
				// of the two, so it is appended whole.
				if ( ll_from >= ll_tfrom ) {
					// use complete from
					ls_result += "; " + as_fromtoken;
				} else {
					// use part as result
					ls_result += "; " + ls_item;
				}
			} else if ( PBSystemFunctions.Pos(ls_item, "-", PBSystemFunctions.Pos(ls_item, "-") + 1) == 0 ) {
				// is from-toto range
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Pos(ls_item, "-") - 1));
				ll_t = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, PBSystemFunctions.Pos(ls_item, "-") + 1));
				if ( ll_from <= PBSystemFunctions.Min(ll_tfrom, ll_t) ) {
					// range completely lies beyond from
					ls_result += "; " + ls_item;
				} else if ( ll_from < PBSystemFunctions.Max(ll_tfrom, ll_t) ) {
					// use from as one level end
					ls_result += "; " + PBSystemFunctions.String(ll_from) + " - " + PBSystemFunctions.String(PBSystemFunctions.Max(ll_tfrom,
						ll_t));
				} else if ( ll_from == PBSystemFunctions.Max(ll_tfrom, ll_t) ) {
					// use from itself as result
					ls_result += "; " + PBSystemFunctions.String(ll_from);
				} else {
					// completely outside range
				}
			} else {
				// unknown range - ignore
			}
		}

		return ls_result;
	}

	/// <summary>
	/// Intersects a closed range token such as "10-20" with each item of the second list. Bounds
	/// are ordered first, so "20-10" is handled as 10 to 20. With 10 to 20: item -15 yields "10 -
	/// 15"; item -10 yields 10; item 15- yields "15 - 20"; item 20- yields 20; item 12-30 yields
	/// "12 - 20"; item 20-25 yields 20; item 25-30 yields nothing.
	/// </summary>
	private Sybase.PowerBuilder.PBString of_intersecttokenrangewithtokenarray_2_345252223(Sybase.PowerBuilder.PBString as_tokenrange, [Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBLong ll_tbase = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_tto = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_tt = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_arrayLength = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ai = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_tfrom = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_min = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_max = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_item = Sybase.PowerBuilder.PBString.DefaultValue;

		// take base and to of toke
		ll_tbase = PBSystemFunctions.Long(PBSystemFunctions.Left(as_tokenrange, PBSystemFunctions.Pos(as_tokenrange, "-") - 1));
		// The split is made at the first "-", which of_intersect has already checked is the only
		// dash in this token.
		ll_tto = PBSystemFunctions.Long(PBSystemFunctions.Mid(as_tokenrange, PBSystemFunctions.Pos(as_tokenrange, "-") + 1));
		if ( ll_tbase > ll_tto ) {
			// turn them around for easier processing
			ll_tt = ll_tbase;
			ll_tbase = ll_tto;
			ll_tto = ll_tt;
		}

		ll_arrayLength = PBSystemFunctions.UpperBound(as_tokenarray);
		for ( ll_ai = 1; ll_ai <= ll_arrayLength; ll_ai++ ) {
			ls_item = (Sybase.PowerBuilder.PBString)as_tokenarray[(Sybase.PowerBuilder.PBLong)ll_ai];

			if ( PBSystemFunctions.Pos(ls_item, "-") == 0 ) {
				// item contains no range
				if ( of_isinrange(PBSystemFunctions.Long(ls_item), as_tokenrange) ) {
					// is within to
					ls_result += "; " + ls_item;
				}
			} else if ( PBSystemFunctions.Left(ls_item, 1) == "-" ) {
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, 2));
				if ( ll_tfrom >= PBSystemFunctions.Max(ll_tbase, ll_tto) ) {
					// is -x range, and out of to range
					ls_result += "; " + as_tokenrange;
					// An open-below item that covers the whole range ends the loop, so later items
					// of the list are not examined for this token.
					break;
				} else if ( ll_tfrom > PBSystemFunctions.Min(ll_tbase, ll_tto) ) {
					// use part as result
					ls_result += "; " + PBSystemFunctions.String(PBSystemFunctions.Min(ll_tbase, ll_tto)) + " - " + PBSystemFunctions.String(ll_tfrom);
				} else if ( ll_tfrom == PBSystemFunctions.Min(ll_tbase, ll_tto) ) {
					// use to as result
					ls_result += "; " + PBSystemFunctions.String(ll_tfrom);
				}
			} else if ( PBSystemFunctions.Right(ls_item, 1) == "-" ) {
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Len(ls_item) - 1));
				// An open-above item that starts at or below the lower bound covers the whole
				// range, so the range is appended in its original text.
				if ( ll_tfrom <= PBSystemFunctions.Min(ll_tbase, ll_tto) ) {
					// use complete to
					ls_result += "; " + as_tokenrange;
				} else if ( ll_tfrom < PBSystemFunctions.Max(ll_tbase, ll_tto) ) {
					// use part as result
					ls_result += "; " + PBSystemFunctions.String(ll_tfrom) + " - " + PBSystemFunctions.String(PBSystemFunctions.Max(ll_tbase,
						ll_tto));
				} else if ( ll_tfrom == PBSystemFunctions.Max(ll_tbase, ll_tto) ) {
					// use to itself as result
					ls_result += "; " + PBSystemFunctions.String(ll_tfrom);
				}
			} else if ( PBSystemFunctions.Pos(ls_item, "-", PBSystemFunctions.Pos(ls_item, "-") + 1) == 0 ) {
				// is from-toto range
				ll_tfrom = PBSystemFunctions.Long(PBSystemFunctions.Left(ls_item, PBSystemFunctions.Pos(ls_item, "-") - 1));
				ll_tt = PBSystemFunctions.Long(PBSystemFunctions.Mid(ls_item, PBSystemFunctions.Pos(ls_item, "-") + 1));
				// The overlap runs from the larger of the two lower bounds to the smaller of the
				// two upper bounds. For example, 10 to 20 with 12-30 gives 12 and 20.
				ll_min = PBSystemFunctions.Max(ll_tbase, PBSystemFunctions.Min(ll_tfrom, ll_tt));
				ll_max = PBSystemFunctions.Min(ll_tto, PBSystemFunctions.Max(ll_tfrom, ll_tt));
				// If the lower end of the overlap passes the upper end, the two ranges do not meet
				// and nothing is appended.
				if ( ll_min < ll_max ) {
					// overlips of two ranges
					ls_result += "; " + PBSystemFunctions.String(ll_min) + " - " + PBSystemFunctions.String(ll_max);
				} else if ( ll_min == ll_max ) {
					// single value
					ls_result += "; " + PBSystemFunctions.String(ll_min);
				} else {
					// unrelevant range
				}
			} else {
				// unknown range - ignore
			}
		}

		return ls_result;
	}


	/// <summary>
	/// Intersects two semicolon-separated range lists and returns the common parts as one list.
	/// Tokens of as_range2 are collected into an array first. Each token of as_range1 is then
	/// classified by where its dash sits: no dash, a leading dash, a trailing dash, or exactly one
	/// inner dash. Single values are tested with of_isinrange against all of as_range2, and the
	/// other kinds are passed to the matching helper together with the array. Tokens with two or
	/// more inner dashes are ignored.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_intersect (Sybase.PowerBuilder.PBString as_range1, Sybase.PowerBuilder.PBString as_range2)
	{
		Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_arrayLength = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_ai = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBString ls_rangeto = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_rangecpy = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_token = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_result = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBArray lsa_to = new Sybase.PowerBuilder.PBUnboundedStringArray();
		c__n_sys_stringsrv lnv_string = null;

		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

		ls_rangeto = PBSystemFunctions.Trim(as_range1);
		ls_rangecpy = PBSystemFunctions.Trim(as_range2);

		// put the "to"-tokens in an array
		do {
			// of_gettoken receives the remaining text by ref, and the loop relies on that
			// remainder to decide when to stop.
			ls_token = lnv_string.of_gettoken(ref ls_rangecpy, ";");
			// An empty token ends the loop only when nothing remains; otherwise, for example
			// between two adjacent semicolons, the loop goes on to the next token.
			if ( ls_token == "" ) {
				if ( ls_rangecpy == "" ) {
					break;
				}
			} else {
				// stripe out space characters so you have means of identification for the used range pathes
				ls_token = lnv_string.of_globalreplace(ls_token, " -", "-");
				ls_token = lnv_string.of_globalreplace(ls_token, "- ", "-");
				ls_token = PBSystemFunctions.Trim(ls_token);

				// and put it into the array
				if ( !lnv_string.of_isempty(ls_token) ) {
					ll_arrayLength = ll_arrayLength + 1;
					// The array grows by one slot for each nonempty token, so its UpperBound
					// equals the number of stored tokens, which the helpers loop up to.
					lsa_to[lsa_to.Extend((int) ll_arrayLength)] = ls_token;
				}
			}
		} while ( PBSystemFunctions.Len(PBSystemFunctions.Trim(ls_rangecpy)) > 0 );

		// compare "to" with "tfrom" - and that's a lot of work
		do {
			ls_token = lnv_string.of_gettoken(ref ls_rangeto, ";");
			if ( ls_token == "" ) {
				if ( ls_rangeto == "" ) {
					break;
				}
			} else {
				// stripe out space characters so you have means of identification for the used range pathes
				ls_token = lnv_string.of_globalreplace(ls_token, " -", "-");
				ls_token = lnv_string.of_globalreplace(ls_token, "- ", "-");
				ls_token = PBSystemFunctions.Trim(ls_token);
				if ( ls_token == "" ) {
					// In a do-while, continue jumps to the while condition, so the loop still ends
					// once the remaining text is empty.
					continue;
				}

				if ( PBSystemFunctions.Pos(ls_token, "-") == 0 ) {
					// item contains no range
					if ( of_isinrange(PBSystemFunctions.Long(ls_token), as_range2) ) {
						// is within from
						ls_result += "; " + ls_token;
					}
				} else if ( PBSystemFunctions.Left(ls_token, 1) == "-" ) {
					// The wrappers take the array as unbounded, so ToUnbounded converts lsa_to
					// before each call.
					ls_result += this.of_intersecttotokenwithtokenar1557275809(this, ls_token, lsa_to.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)));
				} else if ( PBSystemFunctions.Right(ls_token, 1) == "-" ) {
					ls_result += this.of_intersectfromtokenwithtoken1759457036(this, ls_token, lsa_to.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)));
				} else if ( PBSystemFunctions.Pos(ls_token, "-", PBSystemFunctions.Pos(ls_token, "-") + 1) == 0 ) {
					ls_result += this.of_intersecttokenrangewithtoke221183138(this, ls_token, lsa_to.ToUnbounded(typeof(Sybase.PowerBuilder.PBString)));
				} else {
					// unknown range - ignore
				}
			}
		} while ( PBSystemFunctions.Len(PBSystemFunctions.Trim(ls_rangeto)) > 0 );

		// Every piece was prefixed with "; ", so starting at position 2 drops the semicolon in
		// front of the first piece; an empty result stays empty.
		ls_result = PBSystemFunctions.Mid(ls_result, 2);
		return ls_result;
	}




#endregion

	/// <summary>
	/// Event bridges that only defer to the base class; documentation has no body.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create ()
	{
		base.create();
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy ()
	{
		base.destroy();
	}

	[Sybase.PowerBuilder.PBEventAttribute("documentation")]
	public override void documentation ()
	{
	}



#region "Implementation of nvo methods"

	/// <summary>
	/// Each wrapper in this region takes the target instance explicitly, assigns the incoming array
	/// into a freshly created unbounded string array, and calls the matching private helper on that
	/// array.
	/// </summary>
	private Sybase.PowerBuilder.PBString of_intersecttotokenwithtokenar1557275809 (c__n_sys_numericalsrv this__object, Sybase.PowerBuilder.PBString as_totoken, Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBArray los_array__as_tokenarray = new Sybase.PowerBuilder.PBUnboundedStringArray();
		los_array__as_tokenarray.AssignFrom(as_tokenarray);

		Sybase.PowerBuilder.PBString lrt_ret = this__object.of_intersecttotokenwithtokenarray_2_345252223(as_totoken, los_array__as_tokenarray);

		return lrt_ret;
	}

	private Sybase.PowerBuilder.PBString of_intersectfromtokenwithtoken1759457036 (c__n_sys_numericalsrv this__object, Sybase.PowerBuilder.PBString as_fromtoken, Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBArray los_array__as_tokenarray = new Sybase.PowerBuilder.PBUnboundedStringArray();
		los_array__as_tokenarray.AssignFrom(as_tokenarray);

		Sybase.PowerBuilder.PBString lrt_ret = this__object.of_intersectfromtokenwithtokenarray_2_345252223(as_fromtoken, los_array__as_tokenarray);

		return lrt_ret;
	}

	private Sybase.PowerBuilder.PBString of_intersecttokenrangewithtoke221183138 (c__n_sys_numericalsrv this__object, Sybase.PowerBuilder.PBString as_tokenrange, Sybase.PowerBuilder.PBArray as_tokenarray)
	{
		Sybase.PowerBuilder.PBArray los_array__as_tokenarray = new Sybase.PowerBuilder.PBUnboundedStringArray();
		los_array__as_tokenarray.AssignFrom(as_tokenarray);

		Sybase.PowerBuilder.PBString lrt_ret = this__object.of_intersecttokenrangewithtokenarray_2_345252223(as_tokenrange, los_array__as_tokenarray);

		return lrt_ret;
	}

#endregion


	public override void InitUnInitedVariables ()
	{
		base.InitUnInitedVariables();
		c__n_sys_numericalsrv this__ = this;
		// Sixteen one-character strings bounded 1 to 16 are rebounded as a char array 0 to 15, so
		// each remainder 0 to 15 indexes its digit directly, up to the uppercase letters A to F.
		this.ich_hex = (Sybase.PowerBuilder.PBBoundedCharArray) ((Sybase.PowerBuilder.PBArray)new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1,16 }, false), new Sybase.PowerBuilder.PBString[] { "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F" })).ToBounded(typeof(Sybase.PowerBuilder.PBChar), new Sybase.PowerBuilder.PBArray.ArrayBounds(new int [] { 0, 15 }, false));
	}

	public c__n_sys_numericalsrv()
	{
		// All construction work is delegated to _init.
		this._init();
	}

	/// <summary>
	/// Converts a PBAny value to this class. An unbounded any array is unpacked into a new
	/// instance, and null is returned if FromUnboundedAnyArray reports 0 or less. Any other payload
	/// is cast directly, so a payload of another type throws InvalidCastException and a null
	/// payload yields null.
	/// </summary>
	public static explicit operator c__n_sys_numericalsrv (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray lr_array = (PBUnboundedAnyArray)v.Value;
			c__n_sys_numericalsrv lr_ret = new c__n_sys_numericalsrv();
			if (lr_ret.FromUnboundedAnyArray(lr_array) > 0)
				return lr_ret;
			 else
				return null;
		} else {
			return (c__n_sys_numericalsrv)v.Value;
		}
	}
}
