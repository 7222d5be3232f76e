/*
 * Declares the message manager variant that registers four DataWindow-based text sources on top of
 * the base c__n_sys_messagemgr behaviour. It also lets a PBAny be converted into an instance,
 * either by direct cast or by rebuilding from an unbounded any-array.
 */
using Sybase.PowerBuilder;

internal class c__n_mwi_messagemgr : c__n_sys_messagemgr
{
	public c__n_mwi_messagemgr()
	{
		this._init();
	}

	#region User Event Functions

	[PBEvent("ue_registerdatasources")]
	public override PBInt ue_registerdatasources()
	{
		PBString ls_name = "n_Mwi_MessageMgr::ue_RegisterDatasources";
		// The base handler runs first, then the four data objects are registered in order; their
		// return codes are not checked, so the event reports c__const.ok regardless.
		base.ue_registerdatasources();
		of_registerdwdata("d_mwi_MessageText");
		of_registerdwdata("d_mwi_StatusText");
		of_registerdwdata("d_mwi_OtherText");
		of_registerdwdata("d_mwc_MessageText");

		return (PBInt)c__const.ok;
	} 

	#endregion

	#region Construction Destruction

	[PBEvent("create")]
	public override void create()
	{
		base.create();
	} 

	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	} 

	#endregion

	/// <summary>
	/// A wrapped PBUnboundedAnyArray yields a fresh instance, or null when FromUnboundedAnyArray
	/// returns 0 or less; any other wrapped value is cast directly, so an unrelated type throws
	/// InvalidCastException.
	/// </summary>
	public static explicit operator c__n_mwi_messagemgr(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			c__n_mwi_messagemgr result = new c__n_mwi_messagemgr();
			if (result.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0)
				return result;
			return null;
		}
		else
			return (c__n_mwi_messagemgr)v.Value;
	}
}
