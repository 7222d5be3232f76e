/*
 * Collects errors as rows of a numeric id plus a formatted message, and reports them back as a
 * count, single rows, one joined text or an XML document. of_adderrmsg is the way rows get in: it
 * creates the datastore on first use, has of_geterrtxt turn the id and a string array into message
 * text, and appends the row. Every reader works on that same datastore, ids_errormsg. of_getcount,
 * of_haserrorid, of_hasonlyerrorid and of_exportxml check first whether it exists, while
 * of_geterrormsg and of_geterrormsgandid expect at least one row to have been added. The
 * destructor frees the datastore through the application's gobj.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;

[PBGroupAttribute(@"n_net_error", PBGroupType.u_nonvisual, @"", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
partial class c__n_net_error : c__n_sys
	{
	// Instance variables
	protected c__ds_sys ids_errormsg;
	// constants
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_exception;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_nokfzaccessin;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_nokfzaccessout;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_nolicence;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_srvnotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_kfznotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_prfnotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_retrievedb;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_savedb;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_paketgenid;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_segmentnotinxml;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_keynotinxml;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_keyinvalidinxml;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_prffieldempty;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_matchinguninotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_mzenotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_artnotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_artmzenotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_haunotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_haumzenotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_afsnotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_afsmzenotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_afsdatumnotfound;
	[Sybase.PowerBuilder.PBConstantAttribute()]
	  public static Sybase.PowerBuilder.PBLong consterror_lienotfound;

	/// <summary>
	/// Gives the error ids the consecutive values 1 to 24. The same values are the branch keys in
	/// of_geterrtxt and the numbers stored in the ErrorId column, so changing one changes which
	/// message text a stored id gets.
	/// </summary>
	static c__n_net_error()
		{
		consterror_exception = new PBLong(1);
		consterror_nokfzaccessin = new PBLong(2);
		consterror_nokfzaccessout = new PBLong(3);
		consterror_nolicence = new PBLong(4);
		consterror_srvnotfound = new PBLong(5);
		consterror_kfznotfound = new PBLong(6);
		consterror_prfnotfound = new PBLong(7);
		consterror_retrievedb = new PBLong(8);
		consterror_savedb = new PBLong(9);
		consterror_paketgenid = new PBLong(10);
		consterror_segmentnotinxml = new PBLong(11);
		consterror_keynotinxml = new PBLong(12);
		consterror_keyinvalidinxml = new PBLong(13);
		consterror_prffieldempty = new PBLong(14);
		consterror_matchinguninotfound = new PBLong(15);
		consterror_mzenotfound = new PBLong(16);
		consterror_artnotfound = new PBLong(17);
		consterror_artmzenotfound = new PBLong(18);
		consterror_haunotfound = new PBLong(19);
		consterror_haumzenotfound = new PBLong(20);
		consterror_afsnotfound = new PBLong(21);
		consterror_afsmzenotfound = new PBLong(22);
		consterror_afsdatumnotfound = new PBLong(23);
		consterror_lienotfound = new PBLong(24);
		}

	public c__n_net_error()
		{
		// The datastore is not built here; it stays null until of_adderrmsg first needs it, so an
		// object that records no error never creates one.
		this.ids_errormsg = null;
		this._init();

		return;
		}

	[Sybase.PowerBuilder.PBEventAttribute(@"n_net_error")]
	public virtual Sybase.PowerBuilder.PBInt n_net_error()
		{
		// Only returns the shared ok constant, with no other work.
		return c__const.ok;
		}

	/// <summary>
	/// Picks a message template by al_errid and fills its %1, %2, %3 placeholders from as_arrmsg
	/// through c__f_txt.f_txt__ARRAY_any. For example, id 7 with the array ("P1", "XML") gives the
	/// profile text with '%1' replaced by P1 and '%2' by XML. An id with no branch leaves ls_result
	/// at PBString.DefaultValue. That value is then stored as the row's message.
	/// </summary>
	public virtual PBString of_geterrtxt_2_345252223([PBReadOnlyAttribute] PBLong al_errid, [PBReadOnlyAttribute][PBArrayAttribute(typeof(PBString))] PBArray as_arrmsg)
		{
		PBString ls_result = PBString.DefaultValue;
		if (al_errid == c__n_net_error.consterror_exception)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("EXCEPTION: %1<CR>Funktion: %2"), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_nokfzaccessin)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Der Typ '%1' kann dem Format '%2' nicht als Eingang zugeordnet werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_nokfzaccessout)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Der Typ '%1' kann dem Format '%2' nicht als Ausgang zugeordnet werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_nolicence)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Keine Lizenz für Modul '%1' vorhanden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_srvnotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der Bezeichnung '%1' konnte kein Kommunikationspartner ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_kfznotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Der Kommunikationspartner '%1' ist Format '%2' und Format-Typ '%3' nicht zugeordnet."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_prfnotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Für Kommunikationspartner '%1' und Format '%2' konnte kein Schnittstellenprofil ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_retrievedb)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Fehler beim Einlesen der Daten aus Tabelle '%1'."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_savedb)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Fehler beim Speichern der Daten in Tabelle '%1'."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_paketgenid)
		{
			// The package-id error has no placeholders, so as_arrmsg is ignored and the
			// single-argument f_txt is used.
			ls_result = c__f_txt.f_txt(new PBString("Fehler beim Erzeugen der Paket-ID."));
		}
		else if (al_errid == c__n_net_error.consterror_segmentnotinxml)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Im XML-Dokument konnte das Segment '%1' nicht gefunden werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_keynotinxml)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Im XML-Dokument konnte der Key '%1' im Segment '%2' nicht gefunden werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_keyinvalidinxml)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Im XML-Dokument ist der Wert des Key '%1' im Segment '%2' ungültig."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_prffieldempty)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Am Schnittstellenprofil '%1' muss im Feld '%2' ein Wert eingetragen werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_matchinguninotfound)
		{
			// For this id the first array element (PowerBuilder arrays are 1-based) is already the
			// whole message and is returned unchanged, without going through a template.
			ls_result = (PBString)as_arrmsg[new PBLong(1)];
		}
		else if (al_errid == c__n_net_error.consterror_mzenotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte kein Mandant ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_artnotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte kein Artikel ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_artmzenotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Der Artikel '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_haunotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte kein Haus ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_haumzenotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Das Haus '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_afsnotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte keine Anforderungsstelle ermittelt werden."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_afsmzenotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle '%1' ist dem Mandanten '%2' nicht zugeordnet."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_afsdatumnotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Die Anforderungsstelle '%1' ist zum Datum '%2' keinem Haus zugeordnet."), as_arrmsg);
		}
		else if (al_errid == c__n_net_error.consterror_lienotfound)
		{
			ls_result = c__f_txt.f_txt__ARRAY_any(new PBString("Mit der internen Nummer '%1' konnte kein Lieferant ermittelt werden."), as_arrmsg);
		}

		return ls_result;
		}

	/// <summary>
	/// Appends one error row. Adding the same id twice gives two rows, because nothing checks for
	/// duplicates.
	/// </summary>
	public virtual void of_adderrmsg_2_345252223([PBReadOnlyAttribute] PBLong al_errid, [PBReadOnlyAttribute][PBArrayAttribute(typeof(PBString))] PBArray as_arrmsg)
		{
		PBLong ll_newrow = PBLong.DefaultValue;
		// On the first call the datastore is created through the application's gobj with the
		// d_net_ErrorMsg dataobject; later calls reuse it.
		if (!PBSystemFunctions.IsValid(ids_errormsg))
		{
			ids_errormsg = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"ds_sys"), new PBString(@"d_net_ErrorMsg"), new PBString(@"")));
		}

		// In PowerBuilder, InsertRow(0) inserts after the last row, so rows keep the order in
		// which errors were added. The XML export and the joined text depend on that order.
		ll_newrow = ids_errormsg.InsertRow(new PBInt(0));
		ids_errormsg.SetItem(ll_newrow, new PBString(@"ErrorId"), al_errid);
		// The message text is built now, when the error is added, and stored in the row; it is not
		// rebuilt when read.
		ids_errormsg.SetItem(ll_newrow, new PBString(@"ErrorMsg"), this.of_geterrtxt_2_345252223(al_errid, as_arrmsg));
		}

	/// <summary>
	/// Returns 0 when no error has been added yet, because the datastore does not exist then.
	/// </summary>
	public virtual PBLong of_getcount()
		{
		PBLong ll_result = PBLong.DefaultValue;
		if (PBSystemFunctions.IsValid(ids_errormsg))
		{
			ll_result = ids_errormsg.RowCount();
		}
		else
		{
			ll_result = new PBLong(0);
		}

		return ll_result;
		}

	/// <summary>
	/// al_row is 1-based and should be between 1 and of_getcount(). Callers check the count first,
	/// as of_getxmlerrormsg does.
	/// </summary>
	public virtual PBString of_geterrormsg([PBReadOnlyAttribute] PBLong al_row)
		{
		PBString ls_result = PBString.DefaultValue;
		ls_result = ids_errormsg.GetItemString(al_row, new PBString(@"ErrorMsg"));
		return ls_result;
		}

	/// <summary>
	/// Always returns c__const.ok, whether or not anything was written. With no rows, as_xml stays
	/// an empty string instead of an empty Error document, so callers can test the string for
	/// emptiness.
	/// </summary>
	public virtual PBLong of_exportxml(ref PBString as_xml)
		{
		c__n_net_xmlwrite ln_xmlwrite;

		// as_xml is cleared first so that a value passed in by the caller never comes back when
		// there is nothing to export.
		as_xml = new PBString(@"");
		if (PBSystemFunctions.IsValid(ids_errormsg))
		{
			if (ids_errormsg.RowCount() > 0)
			{
				// A temporary UTF-8 XML writer is created through gobj and freed through gobj at
				// the end of the block. The order start document, start Error, the positions, end
				// element, end document must be kept, or the result will not be well formed.
				ln_xmlwrite = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString(@"n_net_XmlWrite")));

				ln_xmlwrite.of_init(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF8));
				ln_xmlwrite.of_writestartdocument();
				ln_xmlwrite.of_writestartelement(new PBString(@"Error"));

				this.of_exportxml_pos(ln_xmlwrite);

				ln_xmlwrite.of_writeendelement();
				ln_xmlwrite.of_writeenddocument();
				as_xml = ln_xmlwrite.of_savetostring(new Sybase.PowerBuilder.PBEncodingValue(Sybase.PowerBuilder.PBEncoding.UTF8));
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwrite);
			}
		}

		return c__const.ok;
		}

	// Subroutines
	private void of_exportxml_pos([PBReadOnlyAttribute] c__n_net_xmlwrite an_xmlwrite)
		{
		// Writes one Position element per row, each holding an Id and a Msg child, in row order.
		// Two rows give Error > Position(Id 1, Msg …) > Position(Id 8, Msg …).
		PBLong ll_row = PBLong.DefaultValue;
		PBLong ll_rows = PBLong.DefaultValue;
		PBLong ll_id = PBLong.DefaultValue;
		PBString ls_msg = PBString.DefaultValue;
		ll_rows = ids_errormsg.RowCount();
		for (ll_row = new PBInt(1); ll_row <= ll_rows; ll_row += new PBInt(1))
		{
			an_xmlwrite.of_writestartelement(new PBString(@"Position"));
			ll_id = (PBLong)ids_errormsg.GetItemNumber(ll_row, new PBString(@"ErrorId"));
			an_xmlwrite.of_writeelementlong(new PBString(@"Id"), ll_id);
			ls_msg = ids_errormsg.GetItemString(ll_row, new PBString(@"ErrorMsg"));
			an_xmlwrite.of_writeelementstring(new PBString(@"Msg"), ls_msg);

			an_xmlwrite.of_writeendelement();
		}
		}

	/// <summary>
	/// Builds a find expression such as "ErrorId = 5". A result above 0 means a matching row
	/// exists. Without a datastore the result stays at PBBoolean's default.
	/// </summary>
	public virtual PBBoolean of_haserrorid([PBReadOnlyAttribute] PBLong al_id)
		{
		PBBoolean lb_result = PBBoolean.DefaultValue;
		if (PBSystemFunctions.IsValid(ids_errormsg))
		{
			lb_result = (ids_errormsg.of_find(new PBString(@"ErrorId = ") + PBSystemFunctions.String(al_id))) > 0;
		}

		return lb_result;
		}

	/// <summary>
	/// True only if some row has al_id and no row has a different id. Rows with ids {5, 5} give
	/// true for 5, but {5, 7} give false. The single &amp; means both finds always run.
	/// </summary>
	public virtual PBBoolean of_hasonlyerrorid([PBReadOnlyAttribute] PBLong al_id)
		{
		PBBoolean lb_result = PBBoolean.DefaultValue;
		if (PBSystemFunctions.IsValid(ids_errormsg))
		{
			lb_result = ((ids_errormsg.of_find(new PBString(@"ErrorId = ") + PBSystemFunctions.String(al_id))) > 0)
				 & ((ids_errormsg.of_find(new PBString(@"ErrorId <> ") + PBSystemFunctions.String(al_id))) == 0);
		}

		return lb_result;
		}

	/// <summary>
	/// Joins all messages with c__ch.cr_nl between them and no separator at the end. Three rows
	/// give m1 + cr_nl + m2 + cr_nl + m3. With no rows the result is an empty string.
	/// </summary>
	public virtual PBString of_getxmlerrormsg()
		{
		PBLong ll_count = PBLong.DefaultValue;
		PBLong ll_i = PBLong.DefaultValue;
		PBString ls_text = PBString.DefaultValue;
		ll_count = this.of_getcount();

		if (ll_count > 0)
		{
			// The first message starts the text, so the loop starts at row 2 and adds a separator
			// before each later message.
			ls_text = this.of_geterrormsg(new PBInt(1));

			for (ll_i = new PBInt(2); ll_i <= ll_count; ll_i += new PBInt(1))
			{
				ls_text += c__ch.cr_nl + this.of_geterrormsg(ll_i);
			}
		}
		else
		{
			ls_text = new PBString(@"");
		}

		return ls_text;
		}

	/// <summary>
	/// Like of_geterrormsg, but it also returns the row's stored ErrorId through the al_errid
	/// reference. Same 1-based row range applies.
	/// </summary>
	public virtual PBString of_geterrormsgandid([PBReadOnlyAttribute] PBLong al_row, ref PBLong al_errid)
		{
		PBString ls_result = PBString.DefaultValue;
		ls_result = ids_errormsg.GetItemString(al_row, new PBString(@"ErrorMsg"));

		al_errid = (PBLong)ids_errormsg.GetItemNumber(al_row, new PBString(@"ErrorId"));
		return ls_result;
		}

	[Sybase.PowerBuilder.PBEventAttribute(@"create")]
	public override void create()
		{
		base.create();
		return;
		}

	[Sybase.PowerBuilder.PBEventAttribute(@"destroy")]
	public override void destroy()
		{
		base.destroy();
		return;
		}

	[Sybase.PowerBuilder.PBEventAttribute(@"destructor"), Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_destructor)]
	public override Sybase.PowerBuilder.PBLong destructor()
		{
		// Frees the error datastore through gobj before the base destructor runs. Objects that
		// never added an error still have a null reference here.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_errormsg);
		base.destructor();
		return new PBLong(0);
		}

		/// <summary>
		/// Cast a variable as type n_net_error
		/// </summary>
		/// <remarks>Casts as Sybase PowerBuilder user object types to verify that an
		/// object of type Sybase.PowerBuilder.Object was actually been created as that type,
		/// and then returns the object cast as that type.</remarks>
		/// <returns>A n_net_error object if successful, null if not</returns>
		public static explicit operator c__n_net_error(PBAny v)
		{
			// An unbounded any array gets a new instance filled by FromUnboundedAnyArray. A result
			// of 0 or less falls through to return null.
			if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
			{
				Sybase.PowerBuilder.PBUnboundedAnyArray ua = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
				c__n_net_error o = new c__n_net_error();
				if (o.FromUnboundedAnyArray(ua) > 0)
				{
					return o;
				}
			}
			else
			{
				// Any other value is cast directly. A value of another type makes the C# cast
				// throw InvalidCastException instead of returning null.
				return (c__n_net_error)v.Value;
			}
			return null;
		}
}
