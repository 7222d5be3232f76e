/*
 * Adds a SQL Server hint to SELECT statements before they run on this PowerBuilder data store,
 * when the current application's transaction object says MAXDOP should be limited. It also lets a
 * PBAny be converted into an instance, either by filling a new object from an unbounded array or
 * by a direct cast.
 */
using Sybase.PowerBuilder;

[PBGroup("ds_mwi_s9650spp_insert_maxdopoption",PBGroupType.DataWindow,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\securpharm.pbl",null,"sqdataserviceamor3")]
internal partial class c__ds_mwi_s9650spp_insert_maxdopoption : c__ds_mwi_base {



	[PBEvent("ds_mwi_s9650spp_insert_maxdopoption")]
	public virtual PBInt ds_mwi_s9650spp_insert_maxdopoption() {
		return (PBInt)c__const.ok;
	}
	
	[PBEvent("sqlpreview")]
	[PBEventToken(PBEventTokens.SQLPreview)]
	public override PBLong sqlpreview(PBSQLPreviewFunctionValue request, PBSQLPreviewTypeValue sqltype, PBString sqlsyntax, PBDWBufferValue buffer, PBLong row) {
		PBInt li_rc = PBInt.DefaultValue;
		PBString ls_null = PBString.DefaultValue;
		PBLong row_count = PBLong.DefaultValue;
		// Only SELECT previews are changed; all other statement types go to the base handler
		// untouched.
		if ((bool)(sqltype == new PBSQLPreviewTypeValue(PBSQLPreviewType.PreviewSelect))) {
			if ((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_getmaxdop()) {
				// The hint goes on the end, so "SELECT a FROM t" becomes "SELECT a FROM t OPTION
				// (MAXDOP 1)".
				sqlsyntax+=new PBString(" OPTION (MAXDOP 1)");
			}
			// This runs even when no hint was added, which resubmits the unchanged text.
			SetSQLPreview(sqlsyntax);
		}
		return base.sqlpreview(request, sqltype, sqlsyntax, buffer, row);
	}

	[PBEvent("create")]
	public override void create() {
		base.create();
		return;
	}

	[PBEvent("destroy")]
	public override void destroy() {
		base.destroy();
		return;
	}

	public c__ds_mwi_s9650spp_insert_maxdopoption() {
		this._init();
	}

	public static explicit operator c__ds_mwi_s9650spp_insert_maxdopoption(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			var objs = (PBUnboundedAnyArray)(object)v.Value;
			var obj = new c__ds_mwi_s9650spp_insert_maxdopoption();
			// A fill result of zero or less gives null rather than a partly filled object.
			if (obj.FromUnboundedAnyArray(objs) > 0) {
				return obj;
			} else {
				return null;
			}
		}
		// Any other payload is cast directly, so a value of a different type throws
		// InvalidCastException.
		return (c__ds_mwi_s9650spp_insert_maxdopoption)v.Value;
	}

}
