[Sybase.PowerBuilder.PBFieldInfoCollection(new object[] {"DataObject",
"d_mwi_s1305lek",
typeof(Sybase.PowerBuilder.PBString)})]
[Sybase.PowerBuilder.PBGroup("ds_mwi_s1305lek", Sybase.PowerBuilder.PBGroupType.GroupInstanceNonVisual, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_mwi_s1305lek : c__ds_mwi_base
{
// Event named like the datastore; it does no work and always returns the const ok value.
[Sybase.PowerBuilder.PBEvent("ds_mwi_s1305lek")]

public virtual Sybase.PowerBuilder.PBInt ds_mwi_s1305lek()
{
	//Script Start
	return (Sybase.PowerBuilder.PBInt)c__const.ok;
	//Script End
}

// Sets ib_retrievenotfound. With false, of_getrow searches only the rows already in the buffer and
// returns 0 on a miss instead of calling of_retrievewhere.
[Sybase.PowerBuilder.PBFunction("of_setretrievenotfound", new string[] {"boolean"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual void of_setretrievenotfound(Sybase.PowerBuilder.PBBoolean ab_retrievenotfound)
{
	//Script Start
	ib_retrievenotfound = ab_retrievenotfound;
	//Script End
}
// Switch read by of_getrow. Its default is TRUE, so a miss in the buffer leads to a retrieve with
// a where clause built from the same keys, followed by a second find.
[Sybase.PowerBuilder.PBVariable(Sybase.PowerBuilder.VariableTypeKind.InstanceVariable, "ib_retrievenotfound", null, "ds_mwi_s1305lek", true, typeof(Sybase.PowerBuilder.PBBoolean), Sybase.PowerBuilder.PBModifier.ProtectedAccess, "= TRUE" )]
protected  Sybase.PowerBuilder.PBBoolean ib_retrievenotfound = new  Sybase.PowerBuilder.PBBoolean(true);




 

// Computes the value for one row without any RAB columns: LEK divided by LAGFAKPREIS*PREISFAK,
// then divided by ALTUNIFAK, then multiplied by ad_lagfak. Example: LEK 120, LAGFAKPREIS 2,
// PREISFAK 3, ALTUNIFAK 4 and ad_lagfak 10 give 120/6/4*10 = 50.
[Sybase.PowerBuilder.PBFunction("of_private_getlek", new string[] {"long", "double"},Sybase.PowerBuilder.PBModifier.ProtectedAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
private  Sybase.PowerBuilder.PBDouble of_private_getlek(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_vpe = Sybase.PowerBuilder.PBDouble.DefaultValue;
	
	// Row 0 is what of_getrow returns when nothing matched. Only zero takes this branch.
	if ((bool)(al_row == new Sybase.PowerBuilder.PBLong(0)))
	{
		
		ld_lek = new Sybase.PowerBuilder.PBDouble(0);
		
	}
	else
	{
		
		// ld_vpe is the divisor for LEK. Nothing here checks it for zero, so a zero LAGFAKPREIS or
		// PREISFAK reaches the division on the next line.
		ld_vpe = (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("LAGFAKPREIS"))) * (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PREISFAK")));
		ld_lek = (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("LEK")) / ld_vpe / this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("ALTUNIFAK"))) * ad_lagfak;
			
		
	}
	
	return ld_lek;
	//Script End
}

// Starts from the same base value as of_private_getlek. It then applies RABAUF and the percentages
// PROZRAB1 and PROZRAB2 in an order chosen by RABAUFBER, and multiplies by ad_lagfak last. It
// returns 0 for row 0. It also returns 0, before ad_lagfak is applied, when the base value is
// empty per of_isempty.
[Sybase.PowerBuilder.PBFunction("of_private_getlek_rab", new string[] {"long", "double"},Sybase.PowerBuilder.PBModifier.ProtectedAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
private  Sybase.PowerBuilder.PBDouble of_private_getlek_rab(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	// ld_rabau holds RABAUF after any scaling. ld_rab is reused, first for PROZRAB1 and then for
	// PROZRAB2.
	Sybase.PowerBuilder.PBDouble ld_vpe = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rabau = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rab = Sybase.PowerBuilder.PBDouble.DefaultValue;
	
	if ((bool)(al_row == new Sybase.PowerBuilder.PBLong(0)))
	{
		
		ld_lek = new Sybase.PowerBuilder.PBDouble(0);
		
	}
	else
	{
		
		ld_vpe = (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("LAGFAKPREIS"))) * (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PREISFAK")));
		// This is the base value before any RAB adjustment. Unlike in of_private_getlek, ad_lagfak
		// is not applied yet.
		ld_lek = (this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("LEK")) / ld_vpe / this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("ALTUNIFAK")));
	    
		// An empty base value ends the calculation early with 0, so RABAUF is never added to a
		// missing LEK.
		if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_lek))
		{
			ld_lek = new Sybase.PowerBuilder.PBDouble(0);
			return ld_lek;
		}
    
	// When ZUABKENNZ is 0, RABAUF is taken as it is. Any other value divides RABAUF by the same
	// ld_vpe used for the base. Example: RABAUF 12 with ld_vpe 6 gives 2.
	if ((bool)(this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("ZUABKENNZ")) == new Sybase.PowerBuilder.PBDouble(0)))
	{
		ld_rabau = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("RABAUF"));
	}
	else
	{
	 	ld_rabau = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("RABAUF")) / ld_vpe;
	}
	
	// An empty RABAUF counts as 0, so the additions below leave the value unchanged.
	if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_rabau))
	{
		ld_rabau = new Sybase.PowerBuilder.PBDouble(0);
	}
	
	// When RABAUFBER is 0, the percentages are applied first and RABAUF is added afterwards.
	// Otherwise RABAUF is added first, so the percentages reduce it too. Example with base 10,
	// RABAUF 2, PROZRAB1 10 and PROZRAB2 5: this branch gives 10*0.9*0.95+2 = 10.55, and the other
	// gives (10+2)*0.9*0.95 = 10.26.
	if ((bool)(this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("RABAUFBER")) == new Sybase.PowerBuilder.PBDouble(0)))
	{
		ld_rab = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PROZRAB1"));
	   if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_rab))
	   {
	       	// Each percentage reduces the value by that many hundredths, so PROZRAB1 10 multiplies
	       	// by 0.9. The two reductions chain: 10 and 5 together give 0.855, not 0.85.
	       	ld_lek = ld_lek * (new Sybase.PowerBuilder.PBDouble(1) - (ld_rab / new Sybase.PowerBuilder.PBDouble(100)));
	   }
		
		// An empty PROZRAB2 is skipped, which leaves the result of PROZRAB1 untouched.
		ld_rab = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PROZRAB2"));
		if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_rab))
		{
			ld_lek = ld_lek * (new Sybase.PowerBuilder.PBDouble(1) - (ld_rab / new Sybase.PowerBuilder.PBDouble(100)));
	    }
		
		ld_lek += ld_rabau;
	}
	else
	{
		// Because RABAUF is added before the percentages, PROZRAB1 and PROZRAB2 also reduce it.
		ld_lek += ld_rabau;
		ld_rab = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PROZRAB1"));
	   	if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_rab))
	   	{
			ld_lek = ld_lek * (new Sybase.PowerBuilder.PBDouble(1) - (ld_rab / new Sybase.PowerBuilder.PBDouble(100)));
	    }
		
		ld_rab = this.GetItemNumber(al_row, new Sybase.PowerBuilder.PBString("PROZRAB2"));
		if (!(bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(ld_rab))
		{
			ld_lek = ld_lek * (new Sybase.PowerBuilder.PBDouble(1) - (ld_rab / new Sybase.PowerBuilder.PBDouble(100)));
	    }
	}
	
	// The pack factor is applied last, to the price including RABAUF.
	ld_lek = ld_lek * ad_lagfak;
	
	}
	
	// Row 0 returns 0 from the first branch. Otherwise the product with ad_lagfak is returned.
	return ld_lek;
	//Script End
}

// Returns the plain, non-RAB value for the newest matching row of an article, with al_mandant used
// as the MZE key. The value is converted from the row's CUR into the currency that of_getaktcur
// gives for today. The LIE, UNI and LAGFAK filters are all null, so ad_lagfak only scales the
// result.
[Sybase.PowerBuilder.PBFunction("of_getlek_aktcur", new string[] {"long", "long", "double"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek_aktcur(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBLong ll_lie = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rate = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_euro = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBString ls_cur = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_uni = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_lieref = Sybase.PowerBuilder.PBString.DefaultValue;
	c__ds_mwi_euro luo_ds_euro = null;
	c__n_mwi_dddwmgr lnv_dddwmgr = null;
	
	
	// PBCheckNull wraps the manager returned by gmgr; its of_gets6800gsp supplies the target
	// currency below.
	lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
	
	// Null keys make of_getrow leave out the LIE, UNI and LAGFAK conditions.
	ll_lie.SetNull();
	ls_uni.SetNull();
	ld_euro.SetNull();
	
	ll_row = (Sybase.PowerBuilder.PBLong)of_getrow(al_artikel, ll_lie, al_mandant, ls_uni, ld_euro);
	// This runs before the row check. With row 0 it returns 0, and no rate is fetched.
	ld_lek = this.of_private_getlek(ll_row, ad_lagfak);
	if ((bool)(ll_row > new Sybase.PowerBuilder.PBLong(0)))
	{
		
	// The ds_mwi_euro helper is created for each call and destroyed right after the lookup, so no
	// rate carries over between calls.
	luo_ds_euro = (c__ds_mwi_euro)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_euro"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
	// The source currency is the CUR column of the found row, and the target is of_getaktcur for
	// today. The rate for that date is written into ld_rate by reference.
	luo_ds_euro.of_getrateforcurrencies(this.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("CUR")), lnv_dddwmgr.of_gets6800gsp().of_getaktcur(Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today())), Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()), ref ld_rate);
	c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(luo_ds_euro);
	}
	
	// The multiplication sits outside the row check, so it also runs on the 0 from a missing row.
	ld_lek = ld_lek * ld_rate;

	return ld_lek;
	//Script End
}

// Convenience overload that passes no LIE filter and today as the date, delegating to the
// five-argument overload that takes al_lieferant.
[Sybase.PowerBuilder.PBFunction("of_getlek_aktcur_withrab", new string[] {"long", "long", "double"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek_aktcur_withrab(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_lie = Sybase.PowerBuilder.PBLong.DefaultValue;
	
	// A null LIE tells of_getrow not to filter on LIE.
	ln_lie.SetNull();
	
	ld_lek = of_getlek_aktcur_withrab(al_artikel,al_mandant,ln_lie,ad_lagfak, Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));
	
	return ld_lek;
	//Script End
}

// Returns the RAB-adjusted value for the newest row matching article, MZE and, when not null, LIE.
// The value is converted into the currency that of_getaktcur gives for adtm_datbel, at that date's
// rate. When no row matches, it returns 0 without a rate lookup.
[Sybase.PowerBuilder.PBFunction("of_getlek_aktcur_withrab", new string[] {"long", "long", "long", "double", "datetime"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek_aktcur_withrab(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBLong al_lieferant, Sybase.PowerBuilder.PBDouble ad_lagfak, Sybase.PowerBuilder.PBDateTime adtm_datbel)
{
	//Script Start
	Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rate = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_euro = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBString ls_cur = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_lieref = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_uni = Sybase.PowerBuilder.PBString.DefaultValue;
	c__ds_mwi_euro luo_ds_euro = null;
	c__n_mwi_dddwmgr lnv_dddwmgr = null;
	
	lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
	// The UNI and LAGFAK filters are null here, so ad_lagfak is only the multiplier in
	// of_private_getlek_rab and not a lookup key.
	ls_lieref.SetNull();
	ld_euro.SetNull();
	
	// al_lieferant fills the LIE position, and al_mandant fills MZE.
	ll_row = (Sybase.PowerBuilder.PBLong)of_getrow(al_artikel,al_lieferant,al_mandant,ls_lieref,ld_euro);
	
	if ((bool)(ll_row > new Sybase.PowerBuilder.PBLong(0)))
	{
		ld_lek = of_private_getlek_rab(ll_row, ad_lagfak);
		
		luo_ds_euro = (c__ds_mwi_euro)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_euro"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
		// Both the target currency and the rate date come from adtm_datbel, whereas
		// of_getlek_aktcur always uses today.
		luo_ds_euro.of_getrateforcurrencies(this.GetItemString(ll_row, new Sybase.PowerBuilder.PBString("CUR")), lnv_dddwmgr.of_gets6800gsp().of_getaktcur(adtm_datbel), adtm_datbel, ref ld_rate);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(luo_ds_euro);
		
		ld_lek = ld_lek * ld_rate;
	}
	else
	{
		ld_lek = new Sybase.PowerBuilder.PBDouble(0);
	}
	
	return ld_lek;
	//Script End
}

// Returns the RAB-adjusted value in the row's own CUR, with no currency conversion. The row lookup
// uses only ART and MZE.
[Sybase.PowerBuilder.PBFunction("of_getlek_withrab", new string[] {"long", "long", "double"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek_withrab(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_lagfak = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_lie = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBString ls_lieref = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_uni = Sybase.PowerBuilder.PBString.DefaultValue;
	
	ln_lie.SetNull();
	ls_uni.SetNull();
	// ld_lagfak is the null filter passed to of_getrow, while the caller's ad_lagfak is kept
	// separate as the multiplier.
	ld_lagfak.SetNull();
	
	
	ln_row = (Sybase.PowerBuilder.PBLong)of_getrow(al_artikel, ln_lie, al_mandant, ls_uni, ld_lagfak);
	// There is no row check here because of_private_getlek_rab returns 0 for row 0.
	ld_lek = of_private_getlek_rab(ln_row, ad_lagfak);
	
	return ld_lek;
	//Script End
}

// Uses the same lookup as of_getlek_withrab but calls of_private_getlek, so no RAB columns are
// applied and the value stays in the row's CUR.
[Sybase.PowerBuilder.PBFunction("of_getlek", new string[] {"long", "long", "double"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_lagfak = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_lie = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBString ls_lieref = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_uni = Sybase.PowerBuilder.PBString.DefaultValue;
	
	ln_lie.SetNull();
	ls_uni.SetNull();
	ld_lagfak.SetNull();
	
	
	ln_row = (Sybase.PowerBuilder.PBLong)of_getrow(al_artikel, ln_lie, al_mandant, ls_uni, ld_lagfak);
	ld_lek = of_private_getlek(ln_row, ad_lagfak);
	
	return ld_lek;
	//Script End
}

// Finds the row with the newest DATLEK for an ART and MZE, narrowed by LIE, UNI and LAGFAK when
// those arguments are not null. If the buffer has no match and ib_retrievenotfound is true, it
// retrieves rows with a matching where clause and searches again. It returns 0 when there is still
// no match.
[Sybase.PowerBuilder.PBFunction("of_getrow", new string[] {"long", "long", "long", "string", "double"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBInt of_getrow(Sybase.PowerBuilder.PBLong al_art, Sybase.PowerBuilder.PBLong al_lie, Sybase.PowerBuilder.PBLong al_mze, Sybase.PowerBuilder.PBString as_uni, Sybase.PowerBuilder.PBDouble ad_lagfak)
{
	//Script Start
	Sybase.PowerBuilder.PBLong ln_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBString ls_findstr = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_findstr2 = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_wert = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_tmp = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_uni_sql = Sybase.PowerBuilder.PBString.DefaultValue;
	// Sorting DATLEK descending puts the newest entry first among matching rows. Ties on DATLEK
	// then follow ascending ART, MZE, UNI, LAGFAK, LIE and SNO.
	this.SetSort(new Sybase.PowerBuilder.PBString("DATLEK D, ART A, MZE A, UNI A, LAGFAK A, LIE A, SNO A"));
	this.Sort();
	
	// Rows with a null DATLEK are excluded from the buffer search.
	ls_findstr   = new Sybase.PowerBuilder.PBString("ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_art) + new Sybase.PowerBuilder.PBString(" AND MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mze) + new Sybase.PowerBuilder.PBString(" AND NOT IsNull(DATLEK)");
	if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_lie))
	{
		ls_findstr = ls_findstr + new Sybase.PowerBuilder.PBString(" AND LIE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_lie);
	}
	
	if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)as_uni))
	{
		// UNI is compared as a string literal inside single quotes.
		ls_findstr = ls_findstr + new Sybase.PowerBuilder.PBString(" AND UNI = '") + as_uni + new Sybase.PowerBuilder.PBString("'");
	}
	
	if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ad_lagfak))
	{
		// The platform's decimal separator is replaced with a period for the find expression. For
		// example, a comma locale turns 1,5 into 1.5.
		ls_tmp = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ad_lagfak);
		ls_tmp = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_tmp, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), new Sybase.PowerBuilder.PBString("."));
		ls_findstr = ls_findstr + new Sybase.PowerBuilder.PBString(" AND LAGFAK = ") + ls_tmp;
	}
	
	
	
	ln_row = of_find(ls_findstr);
	
	// On a miss with ib_retrievenotfound false, the function returns 0 without retrieving.
	if ((bool)(ln_row == new Sybase.PowerBuilder.PBLong(0)) && (bool)ib_retrievenotfound)
	{
		// The retrieve clause prefixes ART, MZE and LIE with S1305LEK. and has no DATLEK null
		// check. The later find still applies that check.
		ls_findstr2 = new Sybase.PowerBuilder.PBString("S1305LEK.ART = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_art) + new Sybase.PowerBuilder.PBString(" AND S1305LEK.MZE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_mze);
	    
		if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_lie))
		{
			ls_findstr2 = ls_findstr2 + new Sybase.PowerBuilder.PBString(" AND S1305LEK.LIE = ") + Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)al_lie);
		}
		
		if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)as_uni))
		{
			// Single quotes in as_uni are doubled so the value stays one string literal in the
			// where clause; for example, O'K becomes O''K.
			ls_uni_sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(as_uni, new Sybase.PowerBuilder.PBString("'"), new Sybase.PowerBuilder.PBString("''"));
			ls_findstr2 = ls_findstr2 + new Sybase.PowerBuilder.PBString(" AND UNI = '") + ls_uni_sql + new Sybase.PowerBuilder.PBString("'");
		}
		
		if (!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ad_lagfak))
		{
			// ls_tmp was set under the identical null check in the first block, so it already
			// holds the period-formatted LAGFAK.
			ls_findstr2 = ls_findstr2 + new Sybase.PowerBuilder.PBString(" AND LAGFAK = ") + ls_tmp;
		}
		
		// The retrieved rows are sorted again so the second find also picks the newest DATLEK.
		of_retrievewhere(ls_findstr2);
		this.SetSort(new Sybase.PowerBuilder.PBString("DATLEK D, ART A, MZE A, UNI A, LAGFAK A, LIE A, SNO A"));
		this.Sort();
		// The original find string is reused, so retrieved rows must also pass the DATLEK not-null
		// condition.
		ln_row = of_find(ls_findstr);
	}
	
	
	// The long row number is cast down to PBInt for the return type, and callers here cast it back
	// to PBLong.
	return (Sybase.PowerBuilder.PBInt)ln_row;
	//Script End
}

// Overload keyed by UNI instead of LIE: LIE is null, while as_uni and ad_lagfak narrow the lookup.
// ad_lagfak also scales the RAB-adjusted value. Both the currency and the rate use adtm_datbel,
// and no match yields 0.
[Sybase.PowerBuilder.PBFunction("of_getlek_aktcur_withrab", new string[] {"long", "long", "string", "double", "datetime"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlek_aktcur_withrab(Sybase.PowerBuilder.PBLong al_artikel, Sybase.PowerBuilder.PBLong al_mandant, Sybase.PowerBuilder.PBString as_uni, Sybase.PowerBuilder.PBDouble ad_lagfak, Sybase.PowerBuilder.PBDateTime adtm_datbel)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rate = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_row = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBLong ln_lie = Sybase.PowerBuilder.PBLong.DefaultValue;
	Sybase.PowerBuilder.PBString ls_cur = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBString ls_lieref = Sybase.PowerBuilder.PBString.DefaultValue;
	c__ds_mwi_euro luo_ds_euro = null;
	c__n_mwi_dddwmgr lnv_dddwmgr = null;
	
	lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
	
	ln_lie.SetNull();
	ln_row = (Sybase.PowerBuilder.PBLong)of_getrow(al_artikel,ln_lie,al_mandant,as_uni,ad_lagfak);
	
	if ((bool)(ln_row > new Sybase.PowerBuilder.PBLong(0)))
	{
		ld_lek = of_private_getlek_rab(ln_row, ad_lagfak);
		
		luo_ds_euro = (c__ds_mwi_euro)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_euro"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
		luo_ds_euro.of_getrateforcurrencies(this.GetItemString(ln_row, new Sybase.PowerBuilder.PBString("CUR")), lnv_dddwmgr.of_gets6800gsp().of_getaktcur(adtm_datbel), adtm_datbel, ref ld_rate);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(luo_ds_euro);
		
		ld_lek = ld_lek * ld_rate;
	}
	else
	{
		ld_lek = new Sybase.PowerBuilder.PBDouble(0);
	}
	
	return ld_lek;
	//Script End
}

// Computes the value for a row the caller already holds, with or without RAB depending on
// ab_withrab. It converts from CUR only when ab_haucur is true, using adtm_datforcur for both the
// target currency and the rate.
[Sybase.PowerBuilder.PBFunction("of_getlekforrow", new string[] {"long", "double", "boolean", "boolean", "datetime"},Sybase.PowerBuilder.PBModifier.DefaultAccess, Sybase.PowerBuilder.PBFunctionType.FunctionInstanceType)]
 
public virtual Sybase.PowerBuilder.PBDouble of_getlekforrow(Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBDouble ad_lagfak, Sybase.PowerBuilder.PBBoolean ab_withrab, Sybase.PowerBuilder.PBBoolean ab_haucur, Sybase.PowerBuilder.PBDateTime adtm_datforcur)
{
	//Script Start
	Sybase.PowerBuilder.PBDouble ld_lek = Sybase.PowerBuilder.PBDouble.DefaultValue;
	Sybase.PowerBuilder.PBDouble ld_rate = Sybase.PowerBuilder.PBDouble.DefaultValue;
	c__ds_mwi_euro luo_ds_euro = null;
	c__n_mwi_dddwmgr lnv_dddwmgr = null;
	
	lnv_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
	
	// al_row is used as given, and row 0 gives 0 from either helper.
	if ((bool)ab_withrab)
	{
		ld_lek = of_private_getlek_rab(al_row, ad_lagfak);
	}
	else
	{
		ld_lek = of_private_getlek(al_row, ad_lagfak);
	}
	
	// Conversion runs only when the value rounded to four decimals is positive. For example,
	// 0.00004 rounds to 0 and skips it, as do zero and negative values. The returned value itself
	// is not rounded.
	if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ld_lek, new Sybase.PowerBuilder.PBInt(4)) > new Sybase.PowerBuilder.PBDecimal(new decimal(0))))
	{
		if ((bool)ab_haucur)
		{
			luo_ds_euro = (c__ds_mwi_euro)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new Sybase.PowerBuilder.PBString("ds_mwi_euro"), (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString("")));
			luo_ds_euro.of_getrateforcurrencies(this.GetItemString(al_row, new Sybase.PowerBuilder.PBString("CUR")), lnv_dddwmgr.of_gets6800gsp().of_getaktcur(adtm_datforcur), adtm_datforcur, ref ld_rate);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(luo_ds_euro);
			
			// When ab_haucur is false, the value stays in the row's CUR.
			ld_lek = ld_lek * ld_rate;
		}
	}
	
	return ld_lek;
	//Script End
}
// Runs only the ancestor's create.
[Sybase.PowerBuilder.PBEvent("create")]
public override void create()
{
	//Script Start
	base.create();
	//Script End
}

// Runs only the ancestor's destroy.
[Sybase.PowerBuilder.PBEvent("destroy")]
public override void destroy()
{
	//Script Start
	base.destroy();
	//Script End
}

// Handles exactly one parameter: a string is passed to of_settransobject and gives ok, while any
// other type gives error. Any other parameter count goes to the ancestor's ue_getparameter.
[Sybase.PowerBuilder.PBEvent("ue_getparameter")]
public override Sybase.PowerBuilder.PBInt ue_getparameter()
{
	//Script Start
	Sybase.PowerBuilder.PBInt ln_parmcount = Sybase.PowerBuilder.PBInt.DefaultValue;
	Sybase.PowerBuilder.PBInt rc = Sybase.PowerBuilder.PBInt.DefaultValue;
	Sybase.PowerBuilder.PBString ls_trans = Sybase.PowerBuilder.PBString.DefaultValue;
	Sybase.PowerBuilder.PBInt li = Sybase.PowerBuilder.PBInt.DefaultValue;
	
	
	ln_parmcount = c__sqdataserviceamor3.GetCurrentApplication().message.of_getnrofparms(this);
	if ((bool)(ln_parmcount == new Sybase.PowerBuilder.PBInt(1)))
	{
		if ((bool)((Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new Sybase.PowerBuilder.PBString("String")) == c__const.ok))
		{
			//parm 1 is string
			ls_trans = ((Sybase.PowerBuilder.PBString)(c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new Sybase.PowerBuilder.PBInt(1))));
			// The string parameter is handed to of_settransobject unchanged.
			of_settransobject(ls_trans);
			rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
		}
		else
		{
			rc = (Sybase.PowerBuilder.PBInt)c__const.error;
		}
	}
	else
	{
		rc = base.ue_getparameter();
	}
	
	return rc;
	//Script End
}

// Runs the ancestor constructor, then calls of_resetbeforeretrieve with false. It returns 0
// whatever the ancestor returned into rc.
[Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_constructor)]
[Sybase.PowerBuilder.PBEvent("constructor")]
public override Sybase.PowerBuilder.PBLong constructor()
{
	//Script Start
	Sybase.PowerBuilder.PBLong rc = Sybase.PowerBuilder.PBLong.DefaultValue;
	rc = base.constructor();
	
	of_resetbeforeretrieve(new Sybase.PowerBuilder.PBBoolean(false));
	return new Sybase.PowerBuilder.PBLong(0);
	//Script End
}
// Default constructor, with _init as its only setup step.
public c__ds_mwi_s1305lek()
{
	this._init();
}

// Conversion from PBAny. An unbounded any array builds a new instance filled by
// FromUnboundedAnyArray, and yields null if that call returns 0 or less. Any other value is cast
// directly, which throws InvalidCastException when it is not this type.
public static explicit operator c__ds_mwi_s1305lek(Sybase.PowerBuilder.PBAny v)
{
	if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
	{
		Sybase.PowerBuilder.PBUnboundedAnyArray array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
		c__ds_mwi_s1305lek returnVal = new c__ds_mwi_s1305lek();
		if (returnVal.FromUnboundedAnyArray(array) > 0)
		{
			return returnVal;
		}
		else
		{
			return null;
		}
	}
	else
	{
		return (c__ds_mwi_s1305lek)(v.Value);
	}
}
}
