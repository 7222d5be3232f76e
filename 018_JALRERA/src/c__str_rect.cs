/*
 * Holds a rectangle as four PBLong edges (left, top, right, bottom) and moves it between
 * PowerBuilder Any values and native memory. The class converts to and from an unbounded Any array
 * by position and clones field by field. The ansi and unicode structs mirror the four fields with
 * packed sequential layout and convert implicitly to and from the class.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroupAttribute("str_rect", PBGroupType.PBStructure, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "fenbenor")]
internal class c__str_rect : PBStructure
{
	public PBLong l_left = PBLong.DefaultValue;
	
	public PBLong l_top = PBLong.DefaultValue;
	
	public PBLong l_right = PBLong.DefaultValue;
	
	public PBLong l_bottom = PBLong.DefaultValue;
	
	public override object Clone() {
		// Each of the four edges is assigned onto the instance that base.Clone returns.
		c__str_rect clone = (c__str_rect)base.Clone();
		clone.l_left = this.l_left;
		clone.l_top = this.l_top;
		clone.l_right = this.l_right;
		clone.l_bottom = this.l_bottom;
		return clone;
	}
    public static explicit operator c__str_rect(PBAny v)
    {
    	// Only an unbounded array is rebuilt element by element; any other payload is cast
    	// straight to this class.
    	if (v.Value is PBUnboundedArray)
    	{
    		// Element 1 becomes l_left, 2 l_top, 3 l_right and 4 l_bottom, the order in which
    		// ToUnboundedAnyArray appends them, so the two must change together.
    		PBUnboundedArray val = (PBUnboundedArray)(PBArray)v;
	        c__str_rect retVal = new c__str_rect();
	        retVal.l_left = (PBLong)(PBAny)(object)((PBArray)val)[1];
	        retVal.l_top = (PBLong)(PBAny)(object)((PBArray)val)[2];
	        retVal.l_right = (PBLong)(PBAny)(object)((PBArray)val)[3];
	        retVal.l_bottom = (PBLong)(PBAny)(object)((PBArray)val)[4];
	        return retVal;
    	}
    	else
	        return (c__str_rect)v.Value;
    }
    public override PBUnboundedAnyArray ToUnboundedAnyArray()
    {
   		// Appends the edges in declaration order as a four-element Any array.
   		PBUnboundedAnyArray retVal = new PBUnboundedAnyArray();
        retVal.Add(new PBAny(l_left));
        retVal.Add(new PBAny(l_top));
        retVal.Add(new PBAny(l_right));
        retVal.Add(new PBAny(l_bottom));
        return retVal;
    }
}

/// <summary>
/// With Pack=1 and four ints, the fields sit at offsets 0, 4, 8 and 12, 16 bytes in all. Because
/// there are no strings, this layout matches the unicode struct byte for byte.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=1)]
[PBStructureLayoutAttribute("str_rect")]
internal struct c__str_rect_ansi
{
	public int l_left;
	public int l_top;
	public int l_right;
	public int l_bottom;

    public static implicit operator c__str_rect_ansi(c__str_rect other)
    {
        return new c__str_rect_ansi() { l_left = (int)other.l_left, l_top = (int)other.l_top, l_right = (int)other.l_right, l_bottom = (int)other.l_bottom };
    }

    public static implicit operator c__str_rect(c__str_rect_ansi other)
    {
        c__str_rect retVal = new c__str_rect();
        retVal.l_left = (PBLong)other.l_left;
        retVal.l_top = (PBLong)other.l_top;
        retVal.l_right = (PBLong)other.l_right;
        retVal.l_bottom = (PBLong)other.l_bottom;
        return retVal;
    }
}

/// <summary>
/// CharSet.Unicode has no effect here because no field is a string.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=1, CharSet=System.Runtime.InteropServices.CharSet.Unicode)]
[PBStructureLayoutAttribute("str_rect")]
internal struct c__str_rect_unicode
{
	public int l_left;
	public int l_top;
	public int l_right;
	public int l_bottom;

    public static implicit operator c__str_rect_unicode(c__str_rect other)
    {
        return new c__str_rect_unicode() { l_left = (int)other.l_left, l_top = (int)other.l_top, l_right = (int)other.l_right, l_bottom = (int)other.l_bottom };
    }

    public static implicit operator c__str_rect(c__str_rect_unicode other)
    {
        c__str_rect retVal = new c__str_rect();
        retVal.l_left = (PBLong)other.l_left;
        retVal.l_top = (PBLong)other.l_top;
        retVal.l_right = (PBLong)other.l_right;
        retVal.l_bottom = (PBLong)other.l_bottom;
        return retVal;
    }
}
