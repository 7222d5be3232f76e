/*
 * Binds the inherited delivery-note import to one format by overriding only the format id and
 * licence name, so of_insertpaket in the base class writes this format id into the package row it
 * creates, while parsing and saving stay inherited.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_galdeno_waab", PBGroupType.Exe, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, @"sqdataserviceamor3")]
class c__n_net_galdeno_waab : c__n_net_stammdaten_waab {

	public override PBLong of_getfmtid() {
		return c__mwc_fmtid.galdeno__153;
	}

	public override PBString of_getlicencename() {
		return new PBString(@"GALDENO");
	}

	[PBEventAttribute(@"create")]
	public override void create() {
		base.create();
	}

	[PBEventAttribute(@"destroy")]
	public override void destroy() {
		base.destroy();
	}

	public c__n_net_galdeno_waab() :
		base() {
		_init();
	}

	public static explicit operator c__n_net_galdeno_waab(PBAny v) {
		// Same unpacking rule as the base: an unbounded array fills a new instance, null unless
		// the fill returns a positive count.
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_net_galdeno_waab b = new c__n_net_galdeno_waab();
			if (b.FromUnboundedAnyArray(a) > 0)
				return b;
			else
				return null;
		} else {
			return (c__n_net_galdeno_waab)v.Value;
		}
	}

}
