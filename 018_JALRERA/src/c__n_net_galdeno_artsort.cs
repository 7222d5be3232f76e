/*
 * Specializes the inherited article-sort service for one format by overriding three values: the
 * format id, a fixed licence name string and the name of the data object to use. create and
 * destroy only delegate to the base class, and the constructor runs the shared initialisation.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_net_galdeno_artsort", PBGroupType.Exe, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, @"sqdataserviceamor3")]
class c__n_net_galdeno_artsort : c__n_net_stammdaten_artsort {

	[PBEventAttribute(@"n_net_galdeno_artsort")]
	public virtual PBLong n_net_galdeno_artsort() {
		return c__const.ok;
	}

	public override PBLong of_getfmtid() {
		return c__mwc_fmtid.galdeno__153;
	}

	public override PBString of_getlicencename() {
		return new PBString(@"GALDENO");
	}

	public override PBString of_getdataobject_date() {
		return new PBString(@"d_net_galdeno_artsort");
	}

	[PBEventAttribute(@"create")]
	public override void create() {
		base.create();
	}

	[PBEventAttribute(@"destroy")]
	public override void destroy() {
		base.destroy();
	}

	public c__n_net_galdeno_artsort() :
		base() {
		_init();
	}

	public static explicit operator c__n_net_galdeno_artsort(PBAny v) {
		// An unbounded any-array is unpacked into a fresh instance, giving null when
		// FromUnboundedAnyArray returns zero or less; any other wrapped value is cast directly.
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_net_galdeno_artsort b = new c__n_net_galdeno_artsort();
			if (b.FromUnboundedAnyArray(a) > 0)
				return b;
			else
				return null;
		} else {
			return (c__n_net_galdeno_artsort)v.Value;
		}
	}

}
