/*
 * Records packs the robot has finished storing. The request packs are parsed, their trimmed
 * ArticleIds are collected, and all matching articles are retrieved in one array retrieve for the
 * profile's Mze. The result goes through of_versorgeart. A package header is then created through
 * of_inserts8800pak with one quantity-1 position per pack, and both are saved in one write
 * session. Each step runs only while ll_status is still ok, and the plain Type/Return response is
 * written only on success.
 */
using Sybase.PowerBuilder;

/// <summary>Rowa handler for RowaInputFinished messages, created by c__n_net_rowa.of_einlagerungfertig.</summary>
[PBGroup("n_net_rowa_einlagerungfertig", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_einlagerungfertig : c__n_net_rowa_base
{
	public c__n_net_rowa_einlagerungfertig()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_rowaxml.value__rowainputfinished;
	}

	/// <summary>
	/// The robot has stored the packs: they are saved as a package in S8800PAK (format type
	/// Einlagerung) with one S8810KPO line per pack, its article found from the ArticleId that the
	/// input request answered.
	/// </summary>
	public override PBLong of_execute_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
	{
		PBLong ll_status = c__const.ok;
		PBLong ll_rowprf = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_new = PBLong.DefaultValue;
		PBLong ll_paket = PBLong.DefaultValue;
		PBLong ll_session = PBLong.DefaultValue;
		PBString ls_column = "s1000art.art";
		PBArray ls_articleid = new PBUnboundedStringArray();
		c__n_mwi_dssrv ln_ds = (c__n_mwi_dssrv)((c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds);
		c__ds_mwi_s8040prf lds_s8040prf = ((c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw)).of_gets8040prf();
		c__ds_sys lds_xmlpack = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_RowaXml_InputPack", "");
		c__ds_sys lds_s1000art = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_Rowa_Input_s1000art", "");
		c__ds_mwi_base lds_s8800pak = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_Rowa_OutputRequestMessage_s8800pak", "");
		c__ds_mwi_base lds_s8810kpo = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_mwi_base", "d_net_Rowa_OutputRequestMessage_s8810kpo", "");

		if (of_getrowprf(an_error, lds_s8040prf, ref ll_rowprf, al_srvid) == c__const.error)
		{
			ll_status = c__const.error;
		}
		if (ll_status == c__const.ok)
		{
			of_parsexml(lds_xmlpack, as_xmlin);
			for (ll_row = 1; ll_row <= lds_xmlpack.RowCount(); ll_row++)
			{
				// Extend grows the array to ll_row entries and returns the slot for this pack, so
				// the array holds one trimmed ArticleId per pack in row order.
				ls_articleid[ls_articleid.Extend((int)ll_row)] = PBSystemFunctions.Trim(lds_xmlpack.GetItemString(ll_row, "ArticleId"));
			}
			if (lds_s8040prf.GetItemNumber(ll_rowprf, "DtInt1") == 1)
			{
				ls_column = "s1000art.artnum";
			}
			ll_session = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Rowa_EinlagerungFertig::of_Execute", c__ta.read);
			// The retrieve is skipped when there are no packs. ll_status then stays ok, and the
			// later steps still run with zero positions.
			if (lds_xmlpack.RowCount() > 0 && ln_ds.of_retrievearray_5_345252223(ref ls_articleid, ls_column, "s1005arm.mze = " + ln_ds.of_getitemforsql(lds_s8040prf, ll_rowprf, "Mze"), "n_net_Rowa_EinlagerungFertig::of_Execute - S1000ART", lds_s1000art) < 0)
			{
				ll_status = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S1000ART" }));
			}
			// The read session is finished on both outcomes of the retrieve and receives
			// ll_status.
			if (ll_session > 0)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_session, ll_status);
			}
		}
		if (ll_status == c__const.ok)
		{
			ll_status = of_versorgeart(an_error, lds_xmlpack, lds_s8040prf, lds_s1000art, ll_rowprf);
		}
		if (ll_status == c__const.ok)
		{
			// of_inserts8800pak returns the new package key in ll_paket, and every position below
			// is tied to that key.
			ll_status = of_inserts8800pak(an_error, lds_s8800pak, ref ll_paket, lds_s8040prf.GetItemNumber(ll_rowprf, "Mze"), al_srvid, c__mwc_fmttyp.einlagerung__32);
		}
		if (ll_status == c__const.ok)
		{
			for (ll_row = 1; ll_row <= lds_xmlpack.RowCount(); ll_row++)
			{
				// lds_s8810kpo starts empty and InsertRow(0) appends, so ll_new runs 1, 2, 3 and
				// also serves as Pos. For example, the third pack becomes position 3.
				ll_new = lds_s8810kpo.InsertRow(0);
				lds_s8810kpo.SetItem(ll_new, "Paket", ll_paket);
				lds_s8810kpo.SetItem(ll_new, "Pos", ll_new);
				lds_s8810kpo.SetItem(ll_new, "Status", c__mwc_status.in_konvertiert__20);
				lds_s8810kpo.SetItem(ll_new, "Mze", lds_s8040prf.GetItemNumber(ll_rowprf, "Mze"));
				lds_s8810kpo.SetItem(ll_new, "Art", lds_xmlpack.GetItemNumber(ll_row, "Art"));
				// The text is cut before it is trimmed: ArticleId to 50 characters and BatchNumber
				// to 30. For example, "  ABC " becomes "ABC".
				lds_s8810kpo.SetItem(ll_new, "ArtId", PBSystemFunctions.Trim(PBSystemFunctions.Left(lds_xmlpack.GetItemString(ll_row, "ArticleId"), 50)));
				lds_s8810kpo.SetItem(ll_new, "ChaDes", PBSystemFunctions.Trim(PBSystemFunctions.Left(lds_xmlpack.GetItemString(ll_row, "BatchNumber"), 30)));
				lds_s8810kpo.SetItem(ll_new, "GMengeGE", 1);
			}
			ll_session = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Rowa_EinlagerungFertig::of_Save", c__ta.write);
			// The header is saved before the positions. Because of the short-circuit, the
			// positions are not saved when the header save fails. The write session is then
			// finished with the resulting status.
			if (lds_s8800pak.ue_save() < 0 || lds_s8810kpo.ue_save() < 0)
			{
				ll_status = c__const.error;
				an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_savedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S8800PAK/S8810KPO" }));
			}
			if (ll_session > 0)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_session, ll_status);
			}
		}
		// On any earlier failure no response is built. as_xmlout keeps its old content, and the
		// messages stay in an_error.
		if (ll_status == c__const.ok)
		{
			c__n_net_xmlwrite ln_xmlwrite = (c__n_net_xmlwrite)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite");
			ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
			ln_xmlwrite.of_writestartdocument();
			ln_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__response);
			ln_xmlwrite.of_writeelementstring(c__mwi_rowaxml.element__type, this.of_gettype());
			this.of_exportxml_return(ln_xmlwrite, an_error, c__mwi_rowaxml.value__ok);
			ln_xmlwrite.of_writeendelement();
			ln_xmlwrite.of_writeenddocument();
			as_xmlout[as_xmlout.Extend(1)] = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8810kpo);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s8800pak);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlpack);
		return ll_status;
	}
}
