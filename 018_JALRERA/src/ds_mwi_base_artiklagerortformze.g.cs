using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.Events;
using Sybase.PowerBuilder.WinWebControls;
using Sybase.PowerBuilder.WinWebDataWindow;


#region Imports from .\src\pbl\net_imports.pbl

[PBGroup(
	"ds_mwi_base_artiklagerortformze", 
	PBGroupType.DataObject,
	"",
	@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl",
	null,
	"sqdataserviceamor3"
)]
#region DataWindow Definition
[PBFieldInfoCollection(new object[] {

//////////////////////////////////////////////////////////////
//DataObject
//////////////////////////////////////////////////////////////
"DataObject", "d_mwi_s6010alg_retrieval", typeof(PBString)

})]
#endregion
internal class c__ds_mwi_base_artiklagerortformze : c__ds_mwi_base  
{
	#region External DWObject Events
	#region External DWObject List
	
	[PBEvent("ds_mwi_base_artiklagerortformze")]
	public virtual PBInt ds_mwi_base_artiklagerortformze()
	{
		return c__const.ok;
	} 
	#endregion
	#endregion
	#region External DWObject Functions
	#region External DWObject List
	
	[PBFunction(
		"of_getartiklagerort", 
		new string[] {
		@"long", @"long", @"datetime"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartiklagerort(PBLong al_mze, PBLong al_art, PBDateTime adtm_datbel)
	{
		//*******************************************************************************************************************
		// Call:           ds_Mwi_Base_artiklagerortFormze::of_Getartiklagerort
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_Mwi_Base_artiklagerortFormze::of_Getartiklagerort");
		PBLong ll_result = PBLong.DefaultValue;
		PBString ls_datbel = PBString.DefaultValue;
		PBString ls_datinv = PBString.DefaultValue;
		PBAny la_any = PBAny.DefaultValue;
		c__n_mwi_clientmgr lnv_clientmgr = null;
		
		ll_result = of_getartiklagerort(al_mze, al_art); //sy7341
		
		ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel); //sy6899
		
		
		lnv_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr()); //sy9383
		lnv_clientmgr.of_getclientcolumnvalue(al_mze, new PBString("ckinvdat"), ref la_any);
		
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(PBSystemFunctions.Long(la_any))) 
		{
			ls_datinv = new PBString(" (DATINV < ") + ls_datbel + new PBString(" OR ISNULL (DATINV)) "); //sy803
			
			this.SetFilter(ls_datinv);
			this.Filter();
			
			ll_result = this.RowCount();
		}
		
		
		return ll_result;
	} 
	
	[PBFunction(
		"of_getartlagforchklagcha", 
		new string[] {
		@"long", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartlagforchklagcha(PBLong al_mze, PBLong al_art)
	{
		//*******************************************************************************************************************
		// Call:           ds_Mwi_Base_artiklagerortFormze::of_Getartlagforchklagcha
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_Mwi_Base_artiklagerortFormze::of_Getartlagforchklagcha");
		PBLong ll_rows = PBLong.DefaultValue;
		PBLong ll_lag = PBLong.DefaultValue;
		PBArray la_value = new PBUnboundedAnyArray();
		PBString ls_old_dataobject = PBString.DefaultValue;
		c__tr_sys lnv_trans = null;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		
		lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()); //sy7028
		ll_lag = lnv_dddwmgr.of_gets6700mze().of_getlagerknoten(al_mze);
		
		// Value array
		la_value[la_value.Extend((int)new PBInt(1))] = ll_lag;
		la_value[la_value.Extend((int)new PBInt(2))] = al_art;
		
		// Set new dataobject
		ls_old_dataobject = this.DataObject;
		lnv_trans = this.of_gettransobject();
		this.DataObject = new PBString("d_mwi_s6010alg_chklagcha");
		this.of_settransobject(lnv_trans);
		// Retrieve
		ll_rows = this.of_retrieveandcommit_2_1875022291853463(this, new PBString("Lesen Artikellagerorteformze"), (PBUnboundedAnyArray)la_value.ToUnbounded(typeof(PBAny)));
		// Reset dataobject and transaction
		this.DataObject = ls_old_dataobject;
		this.of_settransobject(lnv_trans);
		
		return ll_rows;
	} 
	
	[PBFunction(
		"of_getartiklagerort", 
		new string[] {
		@"long", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartiklagerort(PBLong al_mze, PBLong al_art)
	{
		//*******************************************************************************************************************
		// Call:           ds_Mwi_Base_artiklagerortFormze::of_Getartiklagerort
		//*******************************************************************************************************************

		PBLong ll_result = PBLong.DefaultValue;
		PBLong ll_lag = PBLong.DefaultValue;
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		
		lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()); //sy7028
		ll_lag = lnv_dddwmgr.of_gets6700mze().of_getlagerknoten(al_mze);
		if (PBSystemFunctions.IsNull(al_art))
		{
			return c__const.error;
		}
		ll_result = this.of_getartlagforlag(ll_lag, al_art);
		return ll_result;
	} 
	
	[PBFunction(
		"of_retrieveartiklagerortforbuffer", 
		new string[] {
		@"long", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_retrieveartiklagerortforbuffer_2_1746598010(PBLong al_mze, [PBArray(typeof(PBLong))] PBArray al_art)
	{
		//*******************************************************************************************************************
		// Description:    ds_mwi_base_artiklagerortFormze::of_Retrieveartiklagerortforbuffer
		// Return;		    PBLong
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_mwi_base_artiklagerortformze::of_Retrieveartiklagerortforbuffer");
		PBLong ll_lag = PBLong.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBString ls_clause = PBString.DefaultValue;
		c__n_mwi_sqlsrv lnv_sqlsrv = null;
		PBArray lna_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		c__n_mwi_dddwmgr lnv_dddwmgr = null;
		
		//First assemble where statement
		lnv_sqlsrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv(); 		//sy8815
		lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()); //sy7028
		ll_lag = lnv_dddwmgr.of_gets6700mze().of_getlagerknoten(al_mze);
		ls_clause = of_getinclauseforarray_2_187501397437200(lnv_sqlsrv, (PBUnboundedAnyArray)al_art.ToUnbounded(typeof(PBAny)), c__dw.@long);
		
		// Parse existing where statement and assemble new one
		of_parse_1_2113381388_1_ds_sys67915298(this, ref lna_sqlattrib);
		((c__n_cst_sqlattrib)lna_sqlattrib[lna_sqlattrib.Extend((int)new PBInt(1))]).s_where = new PBString(" (S6010ALG.LAG IN (SELECT S6002LAK.LAG FROM S6002LAK WHERE S6002LAK.LAGFOLG = ") + PBSystemFunctions.String(ll_lag) + new PBString(" ) OR ( S6010ALG.LAG = ") + PBSystemFunctions.String(ll_lag) + new PBString(") ) AND (S6010ALG.ART ") + ls_clause + new PBString(")"); //sy26
		of_assemble_1_2113381388_1_ds_426656963(this, lna_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		
		//Then retrieve
		ll_rows = this.of_retrieveandcommit(new PBString("Lesen Artikellagerorteformze"));
		
		return ll_rows;
	} 
	
	[PBFunction(
		"of_getartlagforlag", 
		new string[] {
		@"long", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartlagforlag(PBLong al_lag, PBLong al_art)
	{
		//*******************************************************************************************************************
		// Call:           ds_mwi_base_artiklagerortFormze::of_Getartlagforlag
		// Return;		    PBLong
		//*******************************************************************************************************************

		PBString ls_param = new PBString("ds_mwi_base_artiklagerortformze::of_Getartlagforlag");
		PBLong ll_rows = PBLong.DefaultValue;
		PBArray lna_value = new PBUnboundedAnyArray();
		
		// Value array
		lna_value[lna_value.Extend((int)new PBInt(1))] = al_lag;
		lna_value[lna_value.Extend((int)new PBInt(2))] = al_art;
		
		// Retrieve
		ll_rows = this.of_retrieveandcommit_2_1875022291853463(this, new PBString("Lesen Artikellagerorte für Lager"), (PBUnboundedAnyArray)lna_value.ToUnbounded(typeof(PBAny)));
		
		return ll_rows;
	} 
	
	[PBFunction(
		"of_getartiklagerortfrombuffer", 
		new string[] {
		@"long", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartiklagerortfrombuffer(PBLong al_mze, PBLong al_art)
	{
		//*******************************************************************************************************************
		// Description:    ds_mwi_base_artiklagerortFormze::of_Getartiklagerortfrombuffer
		// Return;		    PBLong
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_mwi_base_artiklagerortformze::of_Getartiklagerortfrombuffer");
		PBLong ll_rows = PBLong.DefaultValue;
		
		this.SetFilter(new PBString("")); //sy803
		this.Filter();
		
		if (this.RowCount() > (PBLong)new PBInt(0))
		{
			this.SetFilter(new PBString("art = ") + PBSystemFunctions.String(al_art)); //sy803
			this.Filter();
			
			ll_rows = this.RowCount();
		}
		else
		{
			ll_rows = this.of_getartiklagerort(al_mze, al_art);
		}
		
		
		return ll_rows;
	} 
	
	[PBFunction(
		"of_getartlagforlag", 
		new string[] {
		@"long", @"long", @"datetime", @"long"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBLong of_getartlagforlag(PBLong al_lag, PBLong al_art, PBDateTime adtm_datbel, PBLong al_mze)
	{
		//*******************************************************************************************************************
		// Call:           ds_mwi_base_artiklagerortFormze::of_Getartlagforlag
		// Return;		    PBLong
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_mwi_base_artiklagerortformze::of_Getartlagforlag");
		PBLong ll_result = PBLong.DefaultValue;
		PBLong ll_lag = PBLong.DefaultValue;
		PBString ls_datbel = PBString.DefaultValue;
		PBString ls_datinv = PBString.DefaultValue;
		PBAny la_any = PBAny.DefaultValue;
		
		c__n_mwi_clientmgr lnv_clientmgr = null;
		
		lnv_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());//sy9383
		
		if (!PBSystemFunctions.IsNull(al_lag)) 
		{
			// use lag from param
			ll_lag = al_lag;
		}
		else
		{
			// get lag for article datagroup
			lnv_clientmgr.of_getclientcolumnvalue(al_mze, new PBString("lag"), ref la_any);
			ll_lag = PBSystemFunctions.Long(la_any);
		}
		
		
		ll_result = this.of_getartlagforlag(ll_lag, al_art); //sy7341
		
		ls_datbel = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(adtm_datbel);
		
		lnv_clientmgr.of_getclientcolumnvalue(al_mze, new PBString("ckinvdat"), ref la_any);
		
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(PBSystemFunctions.Long(la_any))) 
		{
			ls_datinv = new PBString(" (DATINV < ") + ls_datbel + new PBString(" OR ISNULL (DATINV)) "); //sy803
			
			this.SetFilter(ls_datinv);
			this.Filter();
			
			ll_result = this.RowCount();
		}
		
		
		return ll_result;
	} 
	#endregion
	#endregion
	#region External DWObject Scripts
	#region External DWObject List
	
	[PBEvent("create")]
	public override void create()
	{
		//*******************************************************************************************************************
		// Description:    ds_mwi_base_artiklagerortFormze::create
		// Parameter:      (None)
		// Return:         (None)
		//*******************************************************************************************************************

		base.create();

		return;
	} 
	
	[PBEvent("destroy")]
	public override void destroy()
	{
		//*******************************************************************************************************************
		// Description:    ds_mwi_base_artiklagerortFormze::destroy
		// Parameter:      (None)
		// Return:         (None)
		//*******************************************************************************************************************

		base.destroy();

		return;
	} 
	
	[PBEvent("ue_getparameter")]
	public override PBInt ue_getparameter()
	{
		//*******************************************************************************************************************
		// Description:    ds_Mwi_Base_artiklagerortFormze::ue_GetParameter
		// Return:         PBInt
		//*******************************************************************************************************************
		PBString ls_where = new PBString("ds_Mwi_Base_artiklagerortFormze::ue_GetParameter");
		PBString ls_transname = PBString.DefaultValue;
		PBInt li_result = PBInt.DefaultValue;
		
		if ((c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("string")) == c__const.ok)) 
		{
			ls_transname = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1)); 
			this.of_settransobject(ls_transname);
			return c__const.ok;
		}
		return c__const.error;
	} 
	
	[PBEvent("documentation")]
	public override void documentation()
	{
	} 
	#endregion
	#endregion
	#region Ancestor-Functions
	#region Ancestor Function List
	
	public PBLong of_retrieveandcommit_2_1875022291853463(c__ds_mwi_base this__object, PBString as_transname, PBArray aa_args)
	{
		// preprocessing Argument list
		PBArray pba_aa_args = new PBUnboundedAnyArray();
		pba_aa_args.AssignFrom(aa_args);
		PBLong pb_method_result = this__object.of_retrieveandcommit_2_1875022546(as_transname, pba_aa_args);
		return pb_method_result;
	} 
	
	public PBString of_getinclauseforarray_2_187501397437200(c__n_mwi_sqlsrv this__object, PBArray aa_any, PBLong al_columntype)
	{
		// preprocessing Argument list
		PBArray pba_aa_any = new PBUnboundedAnyArray();
		pba_aa_any.AssignFrom(aa_any);
		// original call
		PBString pb_method_result = this__object.of_getinclauseforarray_2_1875022546(pba_aa_any, al_columntype);
		return pb_method_result;
	} 
	
	public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
	{
		// original call
		this__object.of_parse_1_2113381388(ref an_sqlattrib);

	} 
	
	public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
	{
		// preprocessing Argument list
		PBArray pba_an_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		pba_an_sqlattrib.AssignFrom(an_sqlattrib);
		PBString pb_method_result = this__object.of_assemble_1_2113381388(pba_an_sqlattrib);
		return pb_method_result;
	} 
	#endregion
	#endregion
	#region Nested User Objects
	#region Nested User Object List
	
	#region Constructors
	public c__ds_mwi_base_artiklagerortformze() : base()
	{
		_init();
	} 
	#endregion
	
	#region Cast Operators
	public static explicit operator c__ds_mwi_base_artiklagerortformze(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			var temp = (PBUnboundedAnyArray)v.Value;
			var result = new c__ds_mwi_base_artiklagerortformze();
			if (result.FromUnboundedAnyArray(temp) > 0)
			{
				return result;
			}
			return null;
		}
		return (c__ds_mwi_base_artiklagerortformze)v.Value;
	} // Explicit NVO type converter
	#endregion

	#endregion
	#endregion
} // End of c__ds_mwi_base_artiklagerortformze
#endregion
