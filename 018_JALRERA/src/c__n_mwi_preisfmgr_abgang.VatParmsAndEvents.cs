/*
 * Works out the VAT code and rate for an outgoing price calculation, picks a price from a
 * customer's active conditions, reads this manager's configuration flags and releases its
 * datastores on teardown. The tax lookups use datastores from the application's dropdown manager.
 * An article's tax code is found first. It is then either swapped for an internal code or passed,
 * with the house's nation, to of_umschltax. Finally, the rate valid on the document date
 * idtm_datbel is read. The surcharge variant tries the billing profile's tax code first and falls
 * back to the article path when that code is empty.
 */
using System;
using Sybase.PowerBuilder;

internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
{
	/// <summary>
	/// Returns ok when the article exists for the article and mandant in an_preisini; otherwise it
	/// returns error and leaves as_tax and ad_tax as passed in. ab_intern chooses between the
	/// internal-code swap and the nation-based remapping.
	/// </summary>
	public virtual PBLong of_getmwstartikel
	(
		[PBReadOnly]
		c__n_mwi_preisfabgini an_preisini,
		[PBReadOnly]
		PBBoolean ab_intern,
		ref PBString as_tax,
		ref PBDouble ad_tax
	)
	{
		PBLong li_ret = PBLong.DefaultValue;
		PBLong li_row = PBLong.DefaultValue;
		PBLong li_rows = PBLong.DefaultValue;
		PBString ls_nat = PBString.DefaultValue;
		PBString ls_natint = PBString.DefaultValue;
		c__ds_mwi_s1000art lds_s1000art = null;
		c__ds_mwi_s6610hau lds_s6610hau = null;
		c__ds_mwi_x8023tax lds_x8023tax = null;
		c__ds_mwi_x8028tad lds_x8028tad = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;
		c__n_mwi_stringsrv ln_stringsrv = null;

		li_ret = c__const.ok;

		ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
		ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

		lds_s1000art = ln_dddwmgr.of_gets1000art();
		lds_s6610hau = ln_dddwmgr.of_gets6610hau();
		lds_x8023tax = ln_dddwmgr.of_getx8023tax();
		lds_x8028tad = ln_dddwmgr.of_getx8028tad();

		// A row number above zero means the article was found; zero or less takes the error
		// branch.
		li_row = lds_s1000art.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
		if (li_row > 0)
		{
			as_tax = lds_s1000art.GetItemString(li_row, "Tax");
			if (ab_intern)
			{
				// Only articles with Vkz 1 switch to the internal code, and only when the tax
				// table has a non-empty TaxInt for their code; otherwise the article's own code
				// stays.
				if (lds_s1000art.GetItemNumber(li_row, "Vkz") == 1)
				{
					li_rows = lds_x8023tax.of_gettax(as_tax);
					if (li_rows > 0)
					{
						ls_natint = lds_x8023tax.GetItemString(li_rows, "TaxInt");
						if (!ln_stringsrv.of_isempty(ls_natint))
							as_tax = ls_natint;
					}
				}
			}
			else
			{
				// If the house is not found, ls_nat keeps its default value and of_umschltax is
				// still called with it.
				li_rows = lds_s6610hau.of_find("HAU = " + PBSystemFunctions.String(an_preisini.il_haus));
				if (li_rows > 0)
				{
					ls_nat = lds_s6610hau.GetItemString(li_rows, "Nat");
				}
				of_umschltax(an_preisini, ls_nat, ref as_tax);
			}
			// The rate comes from the row valid for this code on the document date. A missing row
			// gives 0.0 instead of an error, so the return value does not separate a missing rate
			// from a zero rate.
			li_rows = lds_x8028tad.of_gettax(as_tax, an_preisini.idtm_datbel);
			if (li_rows > 0)
			{
				ad_tax = lds_x8028tad.GetItemNumber(li_rows, "TaxSet");
			}
			else
			{
				ad_tax = 0.0;
			}
		}
		else
		{
			li_ret = c__const.error;
		}
		return li_ret;
	}

	/// <summary>
	/// Returns the tax code and rate for a surcharge, using the billing profile from
	/// of_getfakturaprofil in preference to the article. It returns error only when the article
	/// fallback fails to find the article.
	/// </summary>
	public virtual PBLong of_getmwstaufschlag
	(
		[PBReadOnly]
		c__n_mwi_preisfabgini an_preisini,
		ref PBString as_tax,
		ref PBDouble ad_tax
	)
	{
		PBLong li_ret = PBLong.DefaultValue;
		PBLong li_rows = PBLong.DefaultValue;
		PBString ls_nat = PBString.DefaultValue;
		c__ds_mwi_s6610hau lds_s6610hau = null;
		c__ds_mwi_s6612prf lds_s6612prf = null;
		c__ds_mwi_x8028tad lds_x8028tad = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;

		li_ret = c__const.ok;

		ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());

		lds_s6610hau = ln_dddwmgr.of_gets6610hau();
		lds_s6612prf = ln_dddwmgr.of_gets6612prf();
		lds_x8028tad = ln_dddwmgr.of_getx8028tad();
		// A profile without a matching row is treated like a profile with an empty TAX value, so
		// both lead to the article fallback.
		li_rows = lds_s6612prf.of_find("PRF = " + PBSystemFunctions.String(this.of_getfakturaprofil(an_preisini)));

		if (li_rows > 0)
		{
			as_tax = lds_s6612prf.GetItemString(li_rows, "TAX");
		}
		else
		{
			as_tax = "";
		}

		// The fallback already sets ad_tax. The rate lookup below then repeats the same lookup
		// with the same code and date. If the fallback returns error, that lookup is skipped.
		if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_tax))
		{
			li_ret = this.of_getmwstartikel(an_preisini, (PBBoolean)false, ref as_tax, ref ad_tax);
		}
		else
		{
			li_rows = lds_s6610hau.of_find("HAU = " + PBSystemFunctions.String(an_preisini.il_haus));
			if (li_rows > 0)
			{
				ls_nat = lds_s6610hau.GetItemString(li_rows, "Nat");
			}
			of_umschltax(an_preisini, ls_nat, ref as_tax);
		}

		if (li_ret == c__const.ok)
		{
			li_rows = lds_x8028tad.of_gettax(as_tax, an_preisini.idtm_datbel);
			if (li_rows > 0)
			{
				ad_tax = lds_x8028tad.GetItemNumber(li_rows, "TaxSet");
			}
			else
			{
				ad_tax = 0.0;
			}
		}

		return li_ret;
	}

	/// <summary>
	/// Chooses a price from the active conditions for this mandant, article and customer that are
	/// valid on the document date. Every matching row is copied into ids_preiskond, which is
	/// cleared first.
	/// </summary>
	PBLong of_getpreiskondition_auswahl
	(
		[PBReadOnly]
		c__n_mwi_preisfabgini an_preisini,
		[PBReadOnly]
		PBBoolean ab_intern,
		ref PBDouble ad_preis
	)
	{
		PBDouble ld_rate = PBDouble.DefaultValue;
		PBLong li_ret = PBLong.DefaultValue;
		PBLong li_rows = PBLong.DefaultValue;
		PBLong li_row = PBLong.DefaultValue;
		PBString ls_cur = PBString.DefaultValue;
		PBString ls_curvk = PBString.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		c__ds_sys lds_sys = null;
		c__ds_mwi_s6800gsp lds_s6800gsp = null;
		c__n_mwi_dddwmgr ln_dddwmgr = null;

		ln_dddwmgr = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw);
		lds_s6800gsp = ln_dddwmgr.of_gets6800gsp();

		this.ids_preiskond.Reset();

		// This datastore is created for this call and destroyed on both exit paths.
		lds_sys = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_mwi_PreisfAbg_KondAuswahl", ""));

		// The document date is turned into a database literal for the filter. The validity range
		// datf..datt includes both ends.
		ls_curvk = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
		ls_where = "s1430kon.aktiv = 1 AND " +
			"s1430kon.mze = " + PBSystemFunctions.String(an_preisini.il_mandant) + " AND " +
			"s1430kon.art = " + PBSystemFunctions.String(an_preisini.il_artikel) + " AND " +
			"s1430kon.kdn = " + PBSystemFunctions.String(an_preisini.il_kunde) + " AND " +
			"s1430kon.datf <= " + ls_curvk + " AND " +
			"s1430kon.datt >= " + ls_curvk;

		lds_sys.of_retrievewhere(ls_where);
		li_rows = lds_sys.RowCount();

		if (li_rows > 0)
		{
			lds_sys.RowsCopy(1, li_rows, new PBDWBufferValue(PBDWBuffer.Primary), this.ids_preiskond, 1, new PBDWBufferValue(PBDWBuffer.Primary));
			// With exactly one condition, its price and currency are used directly. Its Menge, Uni
			// and Lagfak are not copied into in_preis, unlike on the chooser path.
			if (li_rows == 1)
			{
				ad_preis = lds_sys.GetItemNumber(1, "cf_Preis");
				ls_cur = lds_sys.GetItemString(1, "Cur");

				li_ret = c__const.ok;
			}
			else
			{
				// When several conditions match, a chooser window is opened with the datastore,
				// customer and il_afs. The chosen row comes back as a Long parameter on the
				// message object.
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open("w_mwi_PreisfAbg_KondAuswahl", c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), (c__ds_sys)PBSystemFunctions.PBCheckNull(lds_sys), (PBAny)an_preisini.il_kunde, (PBAny)an_preisini.il_afs);

				if (c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(c__sqdataserviceamor3.GetCurrentApplication().@const.@null, "Long") == c__const.ok)
				{
					li_row = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(1);
					if (li_row > 0)
					{
						ad_preis = lds_sys.GetItemNumber(li_row, "cf_Preis");
						ls_cur = lds_sys.GetItemString(li_row, "Cur");
						this.in_preis.id_menge = lds_sys.GetItemNumber(li_row, "Menge");
						this.in_preis.is_uni = lds_sys.GetItemString(li_row, "Uni");
						this.in_preis.id_lagfak = lds_sys.GetItemNumber(li_row, "Lagfak");

						li_ret = c__const.ok;
					}
					else
					{
						// If no row was chosen, the method uses the general condition lookup and
						// returns its result at once, skipping the currency conversion below.
						li_ret = this.of_getpreiskondition(an_preisini, ab_intern, ref ad_preis);
						c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
						return li_ret;
					}
				}
			}
		}
		else
		{
			// With no matching condition, the price is 0.0 and the result is error.
			ad_preis = 0.0;
			li_ret = c__const.error;
		}

		if (li_ret == c__const.ok)
		{
			// For internal pricing, the target currency is the one current on the document date;
			// otherwise it is the caller's is_cur.
			if (ab_intern)
			{
				ls_curvk = lds_s6800gsp.of_getaktcur(an_preisini.idtm_datbel);
			}
			else
			{
				ls_curvk = an_preisini.is_cur;
			}

			// Prices are converted only when the currencies differ. For example, a price of 10
			// with a rate of 1.1 becomes 11.
			if (ls_curvk != ls_cur)
			{
				this.ids_euro.of_getrateforcurrencies(ls_cur, ls_curvk, an_preisini.idtm_datbel, ref ld_rate);
				ad_preis = ad_preis * ld_rate;
			}
		}

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);

		return li_ret;
	}

	/// <summary>
	/// Toggles il_buffer only between buffer_1 and bufferwithretrieve_2. Any other value is left
	/// alone, and a request that matches the current state changes nothing.
	/// </summary>
	public virtual void of_setbufferwithretrieve
	(
		PBBoolean ab_bufferwithretrieve
	)
	{
		if ((this.il_buffer == buffer_1) && (ab_bufferwithretrieve))
		{
			this.il_buffer = bufferwithretrieve_2;
		}
		else if ((this.il_buffer == bufferwithretrieve_2) && (!ab_bufferwithretrieve))
		{
			this.il_buffer = buffer_1;
		}
	}

	/// <summary>
	/// Each flag is true only when its parameter parses to exactly 1. Empty, non-numeric or any
	/// other value gives false.
	/// </summary>
	public virtual void of_readparms()
    {
		PBString ls_parm = PBString.DefaultValue;
		c__n_mwi_parametermgr ln_parametermgr = null;

		ln_parametermgr = (c__n_mwi_parametermgr)(c__n_sys_parametermgr)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr());

		ln_parametermgr.of_getparm(c__mwi_parm.sect_buchprog, c__mwi_parm.parm_freekonfipreis, ref ls_parm);
		if (PBSystemFunctions.Long(ls_parm) == 1)
		{
			this.ib_parmfreekonfigpreisfindung = true;
		}
		else
		{
			this.ib_parmfreekonfigpreisfindung = false;
		}

		// ls_parm is cleared before each read so that a read which does not set it cannot carry
		// over the previous parameter's value.
		ls_parm = "";
		ln_parametermgr.of_getparm(c__mwi_parm.sect_buchprog, c__mwi_parm.parm_kompreisf, ref ls_parm);
		if (PBSystemFunctions.Long(ls_parm) == 1)
		{
			this.ib_parmpreisimmerneuermitteln = true;
		}
		else
		{
			this.ib_parmpreisimmerneuermitteln = false;
		}

		ls_parm = "";
		ln_parametermgr.of_getparm(c__mwi_parm.sect_integ, c__mwi_parm.parm_erlbucheighau, ref ls_parm);
		if (PBSystemFunctions.Long(ls_parm) == 1)
		{
			this.ib_parmerloesbuchungimeigenenhaus = true;
		}
		else
		{
			this.ib_parmerloesbuchungimeigenenhaus = false;
		}

		ls_parm = "";
		ln_parametermgr.of_getparm(c__mwi_parm.sect_buchprog, c__mwi_parm.parm_kom_aufschlag_haustd, ref ls_parm);
		if (PBSystemFunctions.Long(ls_parm) == 1)
        {
			this.ib_parmermittlungaufschlageigeneshaus = true;
		}
		else
        {
			this.ib_parmermittlungaufschlageigeneshaus = false;
        }
    }

	/// <summary>
	/// Marks the billing profile as not yet calculated and sets the stored profile back to 0.
	/// </summary>
	public virtual void of_resetfakturaprofil()
    {
		this.ib_fakturaprofilcalculated = false;
		this.il_fakturaprofil = 0;
    }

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

	/// <summary>
	/// Releases the price object and all seventeen datastores held in fields through the
	/// application's object service, then runs the base destructor.
	/// </summary>
	[PBEventToken(PBEventTokens.pbm_destructor), PBEvent("destructor")]
	public override PBLong destructor()
	{
		PBString ls_temp = new PBString("n_mwi_preisfmgr_abgang::Destructor");
		PBLong result = PBLong.DefaultValue;

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.in_preis);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_agr);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_kunde);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_haus);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_prl);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_pznabda);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_aufauart);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_aufagp);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_aufkoa);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_aufbegschl);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_preisgdp);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_preisfvk);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_preiskond);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_preisprl);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_preispfand);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_euro);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_artlist);

		base.destructor();
		return 0;
	}
}
