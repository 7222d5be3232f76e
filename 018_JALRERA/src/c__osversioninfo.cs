/*
 * Holds five unsigned long fields and a 128-character array as a PowerBuilder structure and
 * converts it to and from PBAny form. ToUnboundedAnyArray writes the fields in declaration order
 * to positions 1 to 6, and the explicit conversion reads them back from the same positions. Adding
 * or reordering a field therefore means changing both. Clone assigns the numeric fields and gives
 * the copy its own character array.
 */
using Sybase.PowerBuilder; 


[Sybase.PowerBuilder.PBGroupAttribute("osversioninfo", Sybase.PowerBuilder.PBGroupType.Structure, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
	internal class c__osversioninfo : Sybase.PowerBuilder.PBStructure 
	{
		public override object Clone ()
		{
			c__osversioninfo ret = ((c__osversioninfo)base.Clone());
			ret.dwosversioninfosize = this.dwosversioninfosize;
			ret.dwmajorversion = this.dwmajorversion;
			ret.dwminorversion = this.dwminorversion;
			ret.dwbuildnumber = this.dwbuildnumber;
			ret.dwplatformid = this.dwplatformid;
			// The character array is an object, so it is cloned; plain assignment would leave both
			// structures sharing one buffer.
			ret.szcsdversion = ((Sybase.PowerBuilder.PBBoundedCharArray)this.szcsdversion.Clone());
			return ret;
		}

		public static explicit operator c__osversioninfo(Sybase.PowerBuilder.PBAny v)
		{
			if(v.Value is Sybase.PowerBuilder.PBUnboundedArray)
			{
			// Element 1 is read as dwosversioninfosize through element 6 as szcsdversion, each
			// cast through PBAny; this order must match ToUnboundedAnyArray.
			Sybase.PowerBuilder.PBUnboundedArray tmp = (Sybase.PowerBuilder.PBUnboundedArray)(Sybase.PowerBuilder.PBArray)v;
			c__osversioninfo ret = new c__osversioninfo();
			ret.dwosversioninfosize = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBAny)tmp[1]);
			ret.dwmajorversion = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBAny)tmp[2]);
			ret.dwminorversion = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBAny)tmp[3]);
			ret.dwbuildnumber = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBAny)tmp[4]);
			ret.dwplatformid = (Sybase.PowerBuilder.PBULong)((Sybase.PowerBuilder.PBAny)tmp[5]);
			ret.szcsdversion = (Sybase.PowerBuilder.PBBoundedCharArray)(Sybase.PowerBuilder.PBArray)((Sybase.PowerBuilder.PBAny)tmp[6]);
			return ret;
			}
			else
			return (c__osversioninfo)v.Value;
		}

		public override Sybase.PowerBuilder.PBUnboundedAnyArray ToUnboundedAnyArray()
		{
		// Six entries are added in declaration order, which the explicit conversion relies on.
		Sybase.PowerBuilder.PBUnboundedAnyArray tmp = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		tmp.Add(new Sybase.PowerBuilder.PBAny(dwosversioninfosize));
		tmp.Add(new Sybase.PowerBuilder.PBAny(dwmajorversion));
		tmp.Add(new Sybase.PowerBuilder.PBAny(dwminorversion));
		tmp.Add(new Sybase.PowerBuilder.PBAny(dwbuildnumber));
		tmp.Add(new Sybase.PowerBuilder.PBAny(dwplatformid));
		tmp.Add(new Sybase.PowerBuilder.PBAny(szcsdversion));
		return tmp;
		}

		public Sybase.PowerBuilder.PBULong dwosversioninfosize = Sybase.PowerBuilder.PBULong.DefaultValue;
		public Sybase.PowerBuilder.PBULong dwmajorversion = Sybase.PowerBuilder.PBULong.DefaultValue;
		public Sybase.PowerBuilder.PBULong dwminorversion = Sybase.PowerBuilder.PBULong.DefaultValue;
		public Sybase.PowerBuilder.PBULong dwbuildnumber = Sybase.PowerBuilder.PBULong.DefaultValue;
		public Sybase.PowerBuilder.PBULong dwplatformid = Sybase.PowerBuilder.PBULong.DefaultValue;
		[Sybase.PowerBuilder.PBArrayAttribute(typeof(Sybase.PowerBuilder.PBChar), new int[] { 1, 128 })]
		public Sybase.PowerBuilder.PBArray szcsdversion = new Sybase.PowerBuilder.PBBoundedCharArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[]{1, 128}, false));

		public c__osversioninfo ()
		{
		}
}
