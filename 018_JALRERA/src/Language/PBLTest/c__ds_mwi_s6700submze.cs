/*
 * Loads and exposes the sub-clients (MZE values) tied to the logged-in client's storage node
 * ('lag'), or to an AFS/HAU pair and the user's group. Logon events call the load methods. These
 * read the storage node from the drop-down manager's s6700mze store, or the group from the user's
 * permission row. They retrieve inside a read transaction that is committed only when this code
 * opened it. of_getmzearray then turns the drop-down manager's shared sub-client store into a
 * plain list of client numbers.
 */
using Sybase.PowerBuilder;
using System.CodeDom.Compiler;
namespace Language.PBLTest
{
	[PBGroupAttribute("ds_mwi_s6700submze", PBGroupType.PrivateType, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
	internal partial class c__ds_mwi_s6700submze: c__ds_sys_dddwdata
	{
		[PBEventAttribute("ds_mwi_s6700submze")]
		public virtual PBInt ds_mwi_s6700submze() {
			return c__const.ok;
		}
		
		/// <summary>
		/// Runs after logon so the sub-client list is loaded from the current client's storage
		/// node; the result code is discarded here.
		/// </summary>
		[PBEventAttribute("ue_logonok")]
		public virtual void ue_logonok() {
			of_getsubmandantenformze();
		}
		
		/// <summary>
		/// Takes the group from row 1 of the current user's permission record and retrieves with
		/// arguments in the order AFS, HAU, group.
		/// </summary>
		[PBEventAttribute("ue_logonokforafs")]
		public virtual void ue_logonokforafs(PBLong al_hau, PBLong al_afs) {
			PBString lstr_function = new PBString("ds_Mwi_s6700submze::ue_Logonokforafs");
			PBBoolean lb_transvoure = new PBBoolean();
			PBLong ll_rowcount = new PBLong();
			PBString ls_gruppe = new PBString();
			c__n_mwi_berechtmgr lpo_berechtmgr = null;
			c__ds_mwi_base lpo_berechtigung = null;
			lpo_berechtmgr = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getberechtmgr();
			lpo_berechtigung = lpo_berechtmgr.of_getx9102usr(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser());
			ls_gruppe = lpo_berechtigung.GetItemString(new PBInt(1), new PBString("GRP"));
			// This event uses the application-wide transaction rather than this store's own. A
			// read transaction is opened only if none is running, so an outer caller's transaction
			// is never committed early.
			if((bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
				{
				lb_transvoure = new PBBoolean(false);
				}
			else
				{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("SubMandantenForMZE"));
				lb_transvoure = new PBBoolean(true);
				}
			ll_rowcount = of_retrieve(al_afs, al_hau, ls_gruppe);
			// Retrievals yielding no rows, or failing, are both reduced to the error code.
			if((bool)(ll_rowcount < new PBInt(1)))
				{
				ll_rowcount = c__const.error;
				}
			if((bool)lb_transvoure)
				{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
				}
		}
		
		[PBFunctionAttribute("of_getsubmandantenformze", new string[]{}, PBModifier.Public, PBFunctionType.User)]
		public virtual PBLong of_getsubmandantenformze() {
			PBString lstr_function = new PBString("ds_mwi_s6700submze::of_Getsubmandantenformze");
			PBLong ll_rtn = new PBLong();
			PBLong ll_lag = new PBLong();
			PBLong ll_rownbr = new PBLong();
			c__n_mwi_dddwmgr dddwmgr = null;
			// The storage node comes from the row that the s6700mze store marks as the current
			// client; the decimal column is truncated to a long before use.
			dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
			ll_rownbr = dddwmgr.of_gets6700mze().of_getmandant();
			ll_lag = (PBLong)dddwmgr.of_gets6700mze().GetItemDecimal(ll_rownbr, new PBString("lag"));
			ll_rtn = of_getsubmandantenformze(ll_lag);
			return ll_rtn;
		}
		
		[PBFunctionAttribute("of_getsubmandantenformze", new string[]{"long"}, PBModifier.Public, PBFunctionType.User)]
		public virtual PBLong of_getsubmandantenformze(PBLong al_lag) {
			PBBoolean lb_transvoure = new PBBoolean();
			PBLong ll_rtn = new PBLong();
			c__tr_sys m_transroot = null;
			// A null storage node means the client master lacks the node setting: no retrieval is
			// done and error is returned.
			if((bool)!PBSystemFunctions.IsNull(al_lag))
				{
				m_transroot = of_gettransobject();
				if((bool)m_transroot.of_istransactioninprogress())
					{
					lb_transvoure = new PBBoolean(false);
					}
				else
					{
					m_transroot.of_dbstartreadtransaction(new PBString("SubMandantenForMZE"));
					lb_transvoure = new PBBoolean(true);
					}
				ll_rtn = of_retrieve(al_lag);
				// The commit pairs only with a transaction started just above, leaving a
				// caller-owned transaction open.
				if((bool)lb_transvoure)
					{
					m_transroot.of_dbcommit();
					}
				if((bool)(ll_rtn < new PBInt(1)))
					{
					ll_rtn = c__const.error;
					}
				}
			else
				{
				ll_rtn = c__const.error;
				// The message box is posted rather than called, so it is shown later and does not
				// block this return.
				Sybase.PowerBuilder.Win.PBSession.CurrentSession.PostMethod(c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg, "of_messagebox", new PBArgument[]{new PBArgument(new PBString("Am Mandantenstamm ist der Lagerknoten für Mandantenzuordnung nicht hinterlegt!"), ParameterStyle.ByValue, typeof(PBString))});
				}
			return ll_rtn;
		}
		
		/// <summary>
		/// Fills al_mze from the drop-down manager's shared s6700submze store, not from this
		/// instance. For example, with client 5 and rows whose MZE values are 5, 7, 9, it returns
		/// {5, 7, 9} when the login client is included and {7, 9} otherwise.
		/// </summary>
		[PBFunctionAttribute("of_getmzearray", new string[]{"boolean", "ref long"}, PBModifier.Public, PBFunctionType.User)]
		public virtual PBLong of_getmzearray_2_1746598010(PBBoolean ab_inclloginmze, [PBArrayAttribute(typeof(PBLong))] ref PBArray al_mze) {
			PBString lstr_function = new PBString("ds_mwi_s6700submze::of_Getmzearray");
			PBLong ll_rtn = new PBLong();
			PBLong ll_i = new PBLong();
			PBLong ll_rownbr = new PBLong();
			PBLong ll_clientid = new PBLong();
			PBArray ble_al_mze = new PBUnboundedLongArray();
			c__n_mwi_dddwmgr dddwmgr = null;
			c__n_mwi_clientmgr clientmgr = null;
			c__ds_mwi_s6700submze ds = null;
			ll_rtn = c__const.ok;
			// Clears any caller content first so the array holds only this call's values.
			al_mze.AssignFrom(ble_al_mze);
			clientmgr = (c__n_mwi_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());
			ll_clientid = clientmgr.of_getclientid();
			dddwmgr = (c__n_mwi_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
			ds = dddwmgr.of_gets6700submze();
			ll_rownbr = ds.RowCount();
			if((bool)ab_inclloginmze)
				{
				// The login client, when requested, always comes first.
				al_mze[al_mze.Extend(1)] = ll_clientid;
				}
			ll_i = new PBLong(1);
			while((bool)(ll_i <= ll_rownbr))
				{
				// Rows equal to the login client are skipped, so it never appears twice even when
				// it is included above.
				if((bool)((PBDouble)ll_clientid != ds.GetItemNumber(ll_i, new PBString("MZE"))))
					{
					al_mze[al_mze.Extend((int)(PBSystemFunctions.UpperBound(al_mze) + new PBLong(1)))] = (PBLong)ds.GetItemNumber(ll_i, new PBString("MZE"));
					}
				ll_i += 1;
				}
			return ll_rtn;
		}
		
		[PBEventAttribute("create")]
		public override void create() {
			base.create();
		}
		
		[PBEventAttribute("destroy")]
		public override void destroy() {
			base.destroy();
		}
		
		public c__ds_mwi_s6700submze() {
			_init();
		}
		/// <summary>
		/// An unbounded any-array payload is rebuilt into a new instance and yields null if filling
		/// adds nothing; any other payload is cast directly.
		/// </summary>
		public static explicit operator c__ds_mwi_s6700submze(PBAny v) {
			PBUnboundedAnyArray array;
			c__ds_mwi_s6700submze retVal;
			{
				if (v.Value is PBUnboundedAnyArray) {
					{
						array = (PBUnboundedAnyArray)v.Value;
						retVal = new c__ds_mwi_s6700submze();
						if (retVal.FromUnboundedAnyArray(array) > 0)
							return retVal;
						else
							return null;
					}
				}
				else {
					return (c__ds_mwi_s6700submze)v.Value;
				}
			}
		}
	}
}
