/*
 * Answers the robot's question whether it may store a set of packs. The profile row for al_srvid
 * is looked up first. The request packs are then parsed into lds_xmlpack, and inside one read
 * session each pack's Scancode is decoded, turned into a where clause and looked up in S1000ART
 * for the profile's Mze. The handling and the article data are written back into the same pack
 * row. Only after the loop is the UTF-16LE response written: Type, the Return block, then one Pack
 * element per row.
 */
using Sybase.PowerBuilder;

/// <summary>Rowa handler for RowaInputRequest messages, created by c__n_net_rowa.of_einlagerung.</summary>
[PBGroup("n_net_rowa_einlagerung", PBGroupType.UserObject, "", "", null, "sqdataserviceamor3")]
internal class c__n_net_rowa_einlagerung : c__n_net_rowa_base
{
	public c__n_net_rowa_einlagerung()
	{
		this._init();
	}

	public override PBString of_gettype()
	{
		return c__mwi_rowaxml.value__rowainputrequest;
	}

	/// <summary>
	/// The robot asks whether it may store the packs: each Scancode is decoded and its article
	/// looked up in the profile's client; the answer gives per pack the handling (Allowed, or
	/// NoBatchNumber / NoExpiryDate where the article requires them, or Rejected with the reason)
	/// and the article's data.
	/// </summary>
	public override PBLong of_execute_4_345252223(c__n_net_errorrowa an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, [PBArray(typeof(PBString))] ref PBArray as_xmlout)
	{
		// ll_status changes only when the profile lookup or a database retrieve fails. A pack that
		// cannot be decoded or found is rejected on its own and leaves ll_status at ok.
		PBLong ll_status = c__const.ok;
		PBLong ll_rowprf = PBLong.DefaultValue;
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_session = PBLong.DefaultValue;
		PBString ls_where = PBString.DefaultValue;
		PBString ls_handling = PBString.DefaultValue;
		PBString ls_msg = PBString.DefaultValue;
		c__str_mwi_barcode lstr_barcode = new c__str_mwi_barcode();
		c__ds_mwi_s8040prf lds_s8040prf = ((c__n_mwi_dddwmgr)((c__n_sys_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.dddw)).of_gets8040prf();
		c__ds_sys lds_xmlpack = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_RowaXml_InputPack", "");
		c__ds_sys lds_s1000art = (c__ds_sys)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_net_Rowa_Input_s1000art", "");
		c__n_mwi_barcodedecoder ln_decoder = (c__n_mwi_barcodedecoder)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_BarcodeDecoder");
		c__n_mwi_barcode_whereart ln_whereart = (c__n_mwi_barcode_whereart)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_mwi_Barcode_WhereArt");
		c__n_net_xmlwrite ln_xmlwrite = (c__n_net_xmlwrite)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "n_net_XmlWrite");

		// of_getrowprf sets ll_rowprf, the profile row whose Mze and DtInt1 columns are read
		// below.
		if (of_getrowprf(an_error, lds_s8040prf, ref ll_rowprf, al_srvid) == c__const.error)
		{
			ll_status = c__const.error;
		}
		if (ll_status == c__const.ok)
		{
			of_parsexml(lds_xmlpack, as_xmlin);
			ln_xmlwrite.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
			ln_xmlwrite.of_writestartdocument();
			ln_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__response);
			ln_xmlwrite.of_writeelementstring(c__mwi_rowaxml.element__type, this.of_gettype());
			ll_session = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start("n_net_Rowa_Einlagerung::of_Execute", c__ta.read);
			// The loop stops at the first retrieve error, and the packs after it get no Handling
			// value.
			for (ll_row = 1; ll_row <= lds_xmlpack.RowCount() && ll_status == c__const.ok; ll_row++)
			{
				// Rejected is the default, so every error branch below leaves the pack rejected.
				// Only the batch, expiry and allowed branches replace it.
				ls_handling = c__mwi_rowaxml.value__rejected;
				lds_s1000art.Reset();
				// The branches are tested in order, and the first match decides. For example, an
				// article that needs both a batch number and an expiry date, sent with neither, is
				// answered NoBatchNumber.
				if (ln_decoder.of_decodebarcode_2_298640876(lds_xmlpack.GetItemString(ll_row, "Scancode"), ref lstr_barcode) == c__const.error)
				{
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_barcodenotdecode, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lds_xmlpack.GetItemString(ll_row, "Scancode") }));
				}
				else if (ln_whereart.of_getwhere_5_345252223(ref ls_where, lstr_barcode.l_typ, lstr_barcode.s_artikelnr, "s1000art", new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "art" })) != c__const.ok)
				{
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_nowherebarcodetyp, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { PBSystemFunctions.String(lstr_barcode.l_typ) }));
				}
				else if (lds_s1000art.of_retrievewhere(ls_where + " AND s1005arm.mze = " + PBSystemFunctions.String(lds_s8040prf.GetItemNumber(ll_rowprf, "Mze"))) < 0)
				{
					ll_status = c__const.error;
					an_error.of_adderrmsg_2_345252223(c__n_net_error.consterror_retrievedb, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { "S1000ART" }));
				}
				else if (lds_s1000art.RowCount() < 1)
				{
					an_error.of_adderrmsg_2_345252223(c__n_net_errorrowa.constrowaerror_artnumnotfound, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { lstr_barcode.s_artikelnr }));
				}
				else if (lds_s1000art.GetItemNumber(1, "s1005arm_ChaAus") == c__mwi_chaaus.muss__2 && c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)lds_xmlpack.GetItemString(ll_row, "BatchNumber")))
				{
					ls_handling = c__mwi_rowaxml.value__nobatchnumber;
				}
				else if (lds_s1000art.GetItemNumber(1, "s1005arm_VDatZuo") == c__mwi_vdatzuo.muss__2 && c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty((string)lds_xmlpack.GetItemString(ll_row, "ExpiryDate")))
				{
					ls_handling = c__mwi_rowaxml.value__noexpirydate;
				}
				else
				{
					ls_handling = c__mwi_rowaxml.value__allowed;
				}
				// A rejected pack takes the last message in an_error. That is the one added by the
				// branch above for this pack, because each error branch adds exactly one message.
				ls_msg = ls_handling == c__mwi_rowaxml.value__rejected ? an_error.of_geterrormsg(an_error.of_getcount()) : new PBString("");
				lds_xmlpack.SetItem(ll_row, "Handling", ls_handling);
				lds_xmlpack.SetItem(ll_row, "HandlingMsg", ls_msg);
				// Article data is also filled in for packs answered NoBatchNumber or NoExpiryDate.
				// Only packs whose article lookup never succeeded stay without it.
				if (lds_s1000art.RowCount() > 0)
				{
					// With DtInt1 = 1 the ArticleId is the artnum text. Otherwise it is the
					// numeric art turned into a string. The finished-storing handler uses the same
					// switch to look the article up again.
					lds_xmlpack.SetItem(ll_row, "ArticleId", lds_s8040prf.GetItemNumber(ll_rowprf, "DtInt1") == 1 ? lds_s1000art.GetItemString(1, "artnum") : PBSystemFunctions.String(lds_s1000art.GetItemNumber(1, "art")));
					lds_xmlpack.SetItem(ll_row, "ArticleName", lds_s1000art.GetItemString(1, "artbez"));
					lds_xmlpack.SetItem(ll_row, "DosageForm", PBSystemFunctions.String(lds_s1000art.GetItemNumber(1, "applform")));
					lds_xmlpack.SetItem(ll_row, "Lagfak", PBSystemFunctions.String(PBSystemFunctions.Long(lds_s1000art.GetItemNumber(1, "s1005arm_LagFakAbg"))));
					lds_xmlpack.SetItem(ll_row, "Uni", lds_s1000art.GetItemString(1, "s1005arm_UniAbg"));
				}
			}
			if (ll_session > 0)
			{
				c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_session, ll_status);
			}
			this.of_exportxml_return(ln_xmlwrite, an_error, c__mwi_rowaxml.value__ok);
			for (ll_row = 1; ll_row <= lds_xmlpack.RowCount(); ll_row++)
			{
				ln_xmlwrite.of_writestartelement(c__mwi_rowaxml.node__pack);
				// Each element name is also used as the lds_xmlpack column name, so every Pack
				// carries these seven values in this order.
				foreach (PBString ls_col in new PBString[] { c__mwi_rowaxml.element__handling, c__mwi_rowaxml.element__handlingmsg, c__mwi_rowaxml.element__articleid, c__mwi_rowaxml.element__articlename, c__mwi_rowaxml.element__dosageform, c__mwi_rowaxml.element__lagfak, c__mwi_rowaxml.element__uni })
				{
					ln_xmlwrite.of_writeelementstring(ls_col, lds_xmlpack.GetItemString(ll_row, ls_col));
				}
				ln_xmlwrite.of_writeendelement();
			}
			ln_xmlwrite.of_writeendelement();
			ln_xmlwrite.of_writeenddocument();
			// The document is stored into as_xmlout only when no retrieve failed. Otherwise the
			// caller gets the error status and as_xmlout is left as it was.
			if (ll_status == c__const.ok)
			{
				as_xmlout[as_xmlout.Extend(1)] = ln_xmlwrite.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
			}
		}
		// The helpers are destroyed on every path, including when the profile lookup fails.
		// lds_s8040prf is not destroyed here because it came from the dddw manager rather than
		// from gobj.of_create.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_whereart);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_decoder);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s1000art);
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xmlpack);
		return ll_status;
	}
}
