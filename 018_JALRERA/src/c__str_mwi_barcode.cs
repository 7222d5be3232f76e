/*
 * Carries one barcode record of eleven fields between PowerBuilder values and native memory. The
 * class form holds PB-typed fields, converts to and from an unbounded Any array by position, and
 * copies itself field by field in Clone. The ansi and unicode structs mirror the same fields in
 * the same order with packed sequential layout. Their implicit operators convert to and from the
 * class, so a record can be handed to native code with either string encoding.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroupAttribute("str_mwi_barcode", PBGroupType.PBStructure, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "fenbenor")]
internal class c__str_mwi_barcode : PBStructure
{
	/// <summary>
	/// Declaration order is the array order used by ToUnboundedAnyArray and the PBAny conversion:
	/// l_typ is element 1 and s_verfalldatum is element 11. Adding or moving a field therefore
	/// means changing both conversions and the two structs in step.
	/// </summary>
	public PBLong l_typ = PBLong.DefaultValue;
	
	public PBString s_artikelnr = PBString.DefaultValue;
	
	public PBDouble d_menge = PBDouble.DefaultValue;
	
	public PBString s_chargennr = PBString.DefaultValue;
	
	public PBDateTime dtm_verfalldatum = PBDateTime.DefaultValue;
	
	public PBString s_seriennr = PBString.DefaultValue;
	
	public PBString s_ppn = PBString.DefaultValue;
	
	public PBString s_errormsg = PBString.DefaultValue;
	
	public PBString s_hibcprimarycode = PBString.DefaultValue;
	
	public PBString s_gtin = PBString.DefaultValue;
	
	public PBString s_verfalldatum = PBString.DefaultValue;
	
	public override object Clone() {
		// base.Clone supplies the new instance, and each of the eleven fields is then assigned
		// from this one. A field left out here would keep whatever base.Clone gave it.
		c__str_mwi_barcode clone = (c__str_mwi_barcode)base.Clone();
		clone.l_typ = this.l_typ;
		clone.s_artikelnr = this.s_artikelnr;
		clone.d_menge = this.d_menge;
		clone.s_chargennr = this.s_chargennr;
		clone.dtm_verfalldatum = this.dtm_verfalldatum;
		clone.s_seriennr = this.s_seriennr;
		clone.s_ppn = this.s_ppn;
		clone.s_errormsg = this.s_errormsg;
		clone.s_hibcprimarycode = this.s_hibcprimarycode;
		clone.s_gtin = this.s_gtin;
		clone.s_verfalldatum = this.s_verfalldatum;
		return clone;
	}
    public static explicit operator c__str_mwi_barcode(PBAny v)
    {
    	// When the Any holds an unbounded array, the record is rebuilt from its elements;
    	// otherwise the payload is cast straight to this class.
    	if (v.Value is PBUnboundedArray)
    	{
    		// Elements are read with indexes 1 to 11, the same order in which ToUnboundedAnyArray
    		// appends them. Each element goes through PBAny to the field's PB type.
    		PBUnboundedArray val = (PBUnboundedArray)(PBArray)v;
	        c__str_mwi_barcode retVal = new c__str_mwi_barcode();
	        retVal.l_typ = (PBLong)(PBAny)(object)((PBArray)val)[1];
	        retVal.s_artikelnr = (PBString)(PBAny)(object)((PBArray)val)[2];
	        retVal.d_menge = (PBDouble)(PBAny)(object)((PBArray)val)[3];
	        retVal.s_chargennr = (PBString)(PBAny)(object)((PBArray)val)[4];
	        retVal.dtm_verfalldatum = (PBDateTime)(PBAny)(object)((PBArray)val)[5];
	        retVal.s_seriennr = (PBString)(PBAny)(object)((PBArray)val)[6];
	        retVal.s_ppn = (PBString)(PBAny)(object)((PBArray)val)[7];
	        retVal.s_errormsg = (PBString)(PBAny)(object)((PBArray)val)[8];
	        retVal.s_hibcprimarycode = (PBString)(PBAny)(object)((PBArray)val)[9];
	        retVal.s_gtin = (PBString)(PBAny)(object)((PBArray)val)[10];
	        retVal.s_verfalldatum = (PBString)(PBAny)(object)((PBArray)val)[11];
	        return retVal;
    	}
    	else
	        return (c__str_mwi_barcode)v.Value;
    }
    public override PBUnboundedAnyArray ToUnboundedAnyArray()
    {
   		// Each field is wrapped in a PBAny and appended in declaration order. This gives an
   		// eleven-element array that the PBAny conversion above reads back.
   		PBUnboundedAnyArray retVal = new PBUnboundedAnyArray();
        retVal.Add(new PBAny(l_typ));
        retVal.Add(new PBAny(s_artikelnr));
        retVal.Add(new PBAny(d_menge));
        retVal.Add(new PBAny(s_chargennr));
        retVal.Add(new PBAny(dtm_verfalldatum));
        retVal.Add(new PBAny(s_seriennr));
        retVal.Add(new PBAny(s_ppn));
        retVal.Add(new PBAny(s_errormsg));
        retVal.Add(new PBAny(s_hibcprimarycode));
        retVal.Add(new PBAny(s_gtin));
        retVal.Add(new PBAny(s_verfalldatum));
        return retVal;
    }
}

/// <summary>
/// Pack=1 removes padding, so offsets follow field sizes directly: l_typ sits at 0 and s_artikelnr
/// at 4. With string fields marshalled as pointers, d_menge starts at 12 in a 64-bit process. The
/// default CharSet makes the string fields marshal as ANSI.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=1)]
[PBStructureLayoutAttribute("str_mwi_barcode")]
internal struct c__str_mwi_barcode_ansi
{
	public int l_typ;
	public string s_artikelnr;
	public double d_menge;
	public string s_chargennr;
	public System.DateTime dtm_verfalldatum;
	public string s_seriennr;
	public string s_ppn;
	public string s_errormsg;
	public string s_hibcprimarycode;
	public string s_gtin;
	public string s_verfalldatum;

    /// <summary>
    /// Copies each field from the class form with plain .NET casts, unwrapping the PB types.
    /// </summary>
    public static implicit operator c__str_mwi_barcode_ansi(c__str_mwi_barcode other)
    {
        return new c__str_mwi_barcode_ansi() { l_typ = (int)other.l_typ, s_artikelnr = (string)other.s_artikelnr, d_menge = (double)other.d_menge, s_chargennr = (string)other.s_chargennr, dtm_verfalldatum = (System.DateTime)other.dtm_verfalldatum, s_seriennr = (string)other.s_seriennr, s_ppn = (string)other.s_ppn, s_errormsg = (string)other.s_errormsg, s_hibcprimarycode = (string)other.s_hibcprimarycode, s_gtin = (string)other.s_gtin, s_verfalldatum = (string)other.s_verfalldatum };
    }

    /// <summary>
    /// Builds a new class instance and wraps each native field back into its PB type, the reverse
    /// of the operator above.
    /// </summary>
    public static implicit operator c__str_mwi_barcode(c__str_mwi_barcode_ansi other)
    {
        c__str_mwi_barcode retVal = new c__str_mwi_barcode();
        retVal.l_typ = (PBLong)other.l_typ;
        retVal.s_artikelnr = (PBString)other.s_artikelnr;
        retVal.d_menge = (PBDouble)other.d_menge;
        retVal.s_chargennr = (PBString)other.s_chargennr;
        retVal.dtm_verfalldatum = (PBDateTime)other.dtm_verfalldatum;
        retVal.s_seriennr = (PBString)other.s_seriennr;
        retVal.s_ppn = (PBString)other.s_ppn;
        retVal.s_errormsg = (PBString)other.s_errormsg;
        retVal.s_hibcprimarycode = (PBString)other.s_hibcprimarycode;
        retVal.s_gtin = (PBString)other.s_gtin;
        retVal.s_verfalldatum = (PBString)other.s_verfalldatum;
        return retVal;
    }
}

/// <summary>
/// Has the same fields, order and packing as the ansi struct; only CharSet.Unicode differs. String
/// fields therefore marshal as UTF-16 while the offsets stay the same, since strings are still
/// pointers.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=1, CharSet=System.Runtime.InteropServices.CharSet.Unicode)]
[PBStructureLayoutAttribute("str_mwi_barcode")]
internal struct c__str_mwi_barcode_unicode
{
	public int l_typ;
	public string s_artikelnr;
	public double d_menge;
	public string s_chargennr;
	public System.DateTime dtm_verfalldatum;
	public string s_seriennr;
	public string s_ppn;
	public string s_errormsg;
	public string s_hibcprimarycode;
	public string s_gtin;
	public string s_verfalldatum;

    /// <summary>
    /// A field-by-field copy that mirrors the ansi conversions in both directions.
    /// </summary>
    public static implicit operator c__str_mwi_barcode_unicode(c__str_mwi_barcode other)
    {
        return new c__str_mwi_barcode_unicode() { l_typ = (int)other.l_typ, s_artikelnr = (string)other.s_artikelnr, d_menge = (double)other.d_menge, s_chargennr = (string)other.s_chargennr, dtm_verfalldatum = (System.DateTime)other.dtm_verfalldatum, s_seriennr = (string)other.s_seriennr, s_ppn = (string)other.s_ppn, s_errormsg = (string)other.s_errormsg, s_hibcprimarycode = (string)other.s_hibcprimarycode, s_gtin = (string)other.s_gtin, s_verfalldatum = (string)other.s_verfalldatum };
    }

    public static implicit operator c__str_mwi_barcode(c__str_mwi_barcode_unicode other)
    {
        c__str_mwi_barcode retVal = new c__str_mwi_barcode();
        retVal.l_typ = (PBLong)other.l_typ;
        retVal.s_artikelnr = (PBString)other.s_artikelnr;
        retVal.d_menge = (PBDouble)other.d_menge;
        retVal.s_chargennr = (PBString)other.s_chargennr;
        retVal.dtm_verfalldatum = (PBDateTime)other.dtm_verfalldatum;
        retVal.s_seriennr = (PBString)other.s_seriennr;
        retVal.s_ppn = (PBString)other.s_ppn;
        retVal.s_errormsg = (PBString)other.s_errormsg;
        retVal.s_hibcprimarycode = (PBString)other.s_hibcprimarycode;
        retVal.s_gtin = (PBString)other.s_gtin;
        retVal.s_verfalldatum = (PBString)other.s_verfalldatum;
        return retVal;
    }
}
