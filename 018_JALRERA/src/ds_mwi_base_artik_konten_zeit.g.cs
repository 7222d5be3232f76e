using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.Events;
using Sybase.PowerBuilder.WinWebControls;
using Sybase.PowerBuilder.WinWebDataWindow;


#region Imports from .\src\pbl\net_imports.pbl

[PBGroup(
	"ds_mwi_base_artik_konten_zeit", 
	PBGroupType.DataObject,
	"",
	@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl",
	null,
	"sqdataserviceamor3"
)]
internal class c__ds_mwi_base_artik_konten_zeit : c__ds_mwi_base  
{
	#region External DWObject Events
	#region External DWObject List
	
	[PBEvent("ds_mwi_base_artik_konten_zeit")]
	public virtual PBInt ds_mwi_base_artik_konten_zeit()
	{
		//*******************************************************************************************************************
		// Return:         PBInt, 1 = ok, -1 = error
		//*******************************************************************************************************************

		return c__const.ok;
	} 
	#endregion
	#endregion
	#region External DWObject Functions
	#region External DWObject List
	
	[PBFunction(
		"of_get_kontencode", 
		new string[] {
		@"long", @"datetime", @"datetime", @"ref long", @"boolean"}, 
		PBModifier.Public, 
		PBFunctionType.Function
	)]
	public virtual PBInt of_get_kontencode(PBLong al_art, PBDateTime adtm_gueltig_von, PBDateTime adtm_gueltig_bis, ref PBLong al_koc, PBBoolean ab_message)
	{
		//*******************************************************************************************************************
		// Description:    ds_Mwi_Base_artik_konten_Zeit::of_Get_kontenCode
		// Parameter:      
		//						al_art				long										by value
		//						adtm_gueltig_von	datetime									by value
		//						adtm_gueltig_bis	datetime									by value
		//						al_koc				long										by reference
		//						ab_message			boolean										by value
		// Return;      	integer										value
		//*******************************************************************************************************************

		PBString ls_where = new PBString("ds_Mwi_Base_artik_konten_Zeit::of_Get_kontenCode");
		c__tr_sys ltr_trans = null;
		PBArray lna_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
		PBDateTime ldtm_datf = PBDateTime.DefaultValue;
		PBDateTime ldtm_datt = PBDateTime.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_koc = PBLong.DefaultValue;
		PBBoolean lb_transinprogress = PBBoolean.DefaultValue;
		PBInt li_result = PBInt.DefaultValue;
		PBString ls_oldfilter = PBString.DefaultValue;
		
		li_result = c__const.error;
		ll_koc = (PBLong)new PBInt(0);
		
		this.of_parse_1_2113381388_1_ds_sys67915298(this, ref lna_sqlattrib);
		
		ls_oldfilter = ((c__n_cst_sqlattrib)lna_sqlattrib[(PBLong)new PBInt(1)]).s_where;
		
		if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(((c__n_cst_sqlattrib)(lna_sqlattrib[(PBLong)new PBInt(1)])).s_where))
		{
			((c__n_cst_sqlattrib)(lna_sqlattrib[lna_sqlattrib.Extend((int)new PBInt(1))])).s_where += new PBString(" AND ");
		}
		
		((c__n_cst_sqlattrib)(lna_sqlattrib[lna_sqlattrib.Extend((int)new PBInt(1))])).s_where += new PBString(" S6505KOT.ART = ") + PBSystemFunctions.String(al_art);
		
		of_assemble_1_2113381388_1_ds_426656963(this, lna_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		
		// first check if transaction is in progress -> on 'dynamic unsaved' dataobject problem
		
		ltr_trans = this.of_gettransobject();
		
		if (ltr_trans.of_istransactioninprogress()) 
		{
			lb_transinprogress = false;
		}
		else
		{
			ltr_trans.of_dbstartreadtransaction(new PBString("Artikelkontencodes"));
			lb_transinprogress = true;
		}
		
		
		// retrieve dataobject with dynamicly changed where
		
		ll_rows = this.ue_load(true);
		
		// restore the original where clause
		((c__n_cst_sqlattrib)(lna_sqlattrib[lna_sqlattrib.Extend((int)new PBInt(1))])).s_where = ls_oldfilter;
		of_assemble_1_2113381388_1_ds_426656963(this, lna_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
		
		if ((ll_rows != c__const.error) & (ll_rows > (PBLong)new PBInt(0))) 
		{
			/* Nachträgliches Sortieren nach Datum von */
			this.SetSort(new PBString("datf D")); //sy803
			this.Sort();
			
			for (ll_row = (PBLong)new PBInt(1);ll_row <= ll_rows;ll_row += (PBLong)1)
			{
				ldtm_datf = this.GetItemDateTime(ll_row, new PBString("datf"));
				ldtm_datt = this.GetItemDateTime(ll_row, new PBString("datt"));
				
				/* Werte für gültig von und gültig bis können auch leer sein,
				   daher zusätzlich auf ungültige Werte prüfen:	*/
				
				if (((c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_isvalid(ldtm_datf) == new PBBoolean(false) | ldtm_datf <= adtm_gueltig_von) & (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_isvalid(ldtm_datt) == new PBBoolean(false) | ldtm_datt >= adtm_gueltig_bis))) 
				{
					ll_koc = ll_row;
					break;
				}
			}
			
			if (ll_koc > (PBLong)new PBInt(0)) 
			{
				al_koc = (PBLong)this.GetItemNumber(ll_koc, new PBString("koc"));
				li_result = c__const.ok;
			}
		}
		
		if (lb_transinprogress == new PBBoolean(true)) 
		{
			ltr_trans.of_dbcommit();
		}
		
		if ((PBLong)li_result == c__const.error & ab_message == new PBBoolean(true)) 
		{
			c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_NOT_EXISTS_ARTIKELKONTENCODE"), new PBIconValue(PBIcon.StopSign));
		}
		
		
		return li_result;
	} 
	#endregion
	#endregion
	#region External DWObject Scripts
	#region External DWObject List
	
	[PBEvent("create")]
	public override void create()
	{
		//*******************************************************************************************************************
		// Description:    ds_mwi_base_artik_konten_zeit::create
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
		// Description:    ds_mwi_base_artik_konten_zeit::destroy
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
		// Description:    ds_Mwi_Base_Artik_Konten_Zeit::ue_GetParameter
		// Call:           Pass parameters to datawindow (retrieve, setting objects etc.)
		// Parameter:      (None)
		// Return:         PBInt
		//*******************************************************************************************************************
		PBString ls_where = new PBString("ds_Mwi_Base_Artik_Konten_Zeit::ue_GetParameter");
		PBString ls_transname = PBString.DefaultValue;
		PBInt li_ret = PBInt.DefaultValue;
		PBInt li_result = PBInt.DefaultValue;
		
		if ((c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("string")) == c__const.ok)) //sy7430
		{
			this.DataObject = new PBString("d_mwi_Kontencode_ArtikelCheckSRV");
			ls_transname = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1)); //sy9278
			this.of_settransobject(ls_transname);
			li_result = c__const.ok;
		}
		else
		{
			li_result = c__const.error;
		}
		return li_result;
	} 
	#endregion
	#endregion
	#region Ancestor-Functions
	#region Ancestor Function List
	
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
	public c__ds_mwi_base_artik_konten_zeit() : base()
	{
		_init();
	} 
	#endregion
	
	#region Cast Operators
	public static explicit operator c__ds_mwi_base_artik_konten_zeit(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			var temp = (PBUnboundedAnyArray)v.Value;
			var result = new c__ds_mwi_base_artik_konten_zeit();
			if (result.FromUnboundedAnyArray(temp) > 0)
			{
				return result;
			}
			return null;
		}
		return (c__ds_mwi_base_artik_konten_zeit)v.Value;
	} // Explicit NVO type converter
	#endregion

	#endregion
	#endregion
} // End of c__ds_mwi_base_artik_konten_zeit
#endregion
