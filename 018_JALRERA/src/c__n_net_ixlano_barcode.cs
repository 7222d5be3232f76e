/*
 * Adapts the inherited barcode master-data handler to the barcode decoder format by overriding its
 * licence name and its format id.
 */
using Sybase.PowerBuilder;

[PBGroup("n_net_ixlano_barcode", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_ixlano_barcode : c__n_net_stammdaten_barcode {
	/// <summary>
	/// This event does no work and always returns c__const.ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("n_net_ixlano_barcode")]
	public virtual Sybase.PowerBuilder.PBLong n_net_ixlano_barcode() {
		return c__const.ok;
	}

	/// <summary>
	/// Gives this handler the fixed licence name BARDECODE in place of the inherited one.
	/// </summary>
	public override Sybase.PowerBuilder.PBString of_getlicencename() {
		return new Sybase.PowerBuilder.PBString("BARDECODE");
	}

	/// <summary>
	/// Callers of of_getfmtid on this class receive barcodedecoder__147.
	/// </summary>
	public override Sybase.PowerBuilder.PBLong of_getfmtid() {
		return c__mwc_fmtid.barcodedecoder__147;
	}

	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create() {
		base.create();
	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy() {
		base.destroy();
	}

	// constructor
	public c__n_net_ixlano_barcode() {
		_init();
	}

    static public explicit operator c__n_net_ixlano_barcode(Sybase.PowerBuilder.PBAny v)
    {
        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray obj = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__n_net_ixlano_barcode instance = new c__n_net_ixlano_barcode();

            if (instance.FromUnboundedAnyArray(obj) > 0)
            {
                return instance;
            }

            return null;
        }

        return (c__n_net_ixlano_barcode)v.Value;
    }
}
