/*
 * Holds the parameters of one request in typed fields, which callers fill through one setter per
 * field. Most setters store their argument unchanged. Several string setters store an empty string
 * as null, and the PZN and article setters store 0 as null, so a value that was not given stays
 * null rather than empty or zero. Up to ten article numbers go into fixed slots chosen by index.
 * Attachments are collected as rows in a datastore that is created with the first attachment and
 * released by the destructor event.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_anforderungparm", PBGroupType.UserObject, "", 
	@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_anforderungparm
	: PBNonVisualObject
{
	public PBString is_lieferstelle;
	public PBString is_hausnummer;
	public PBString is_anfmaw;
	public PBString is_mitarbeiternr;
	public PBString is_mitarbeitername;
	public PBString is_belegnummer;
	public PBString is_unterzeichner;
	public PBString is_kmp;
	/// <summary>
	/// Set only through of_setunterzeichnungsdatum and stored unchanged, including a null date.
	/// </summary>
	public PBDate idt_unterzeichnungsdatum;
	public PBString is_anforderungsart;
	/// <summary>
	/// il_mze, il_afs, il_hau and il_tourid have no setter in this class and keep their default
	/// value unless a caller assigns them directly.
	/// </summary>
	public PBLong il_mze;
	public PBLong il_afs;
	public PBLong il_hau;
	public PBLong il_tourid;
	public PBLong il_anforderid;
	public PBLong il_nummer;
	public PBLong il_intartnr;
	public PBString is_freitext;
	public PBString is_episode;
	public PBDouble id_menge;
	public PBString is_erfasserkurz;
	public PBString is_infotext;
	public PBBoolean ib_austausch;
	/// <summary>
	/// Null when the caller passed 0 (see of_setpzn), otherwise the number as given.
	/// </summary>
	public PBLong il_pzn;
	public PBString is_abda_warengruppe;
	public PBDouble id_preisoeffapo;
	/// <summary>
	/// Ten fixed article slots, written by of_setartikel according to its index from 1 to 10; a
	/// slot that is never set keeps its default value.
	/// </summary>
	public PBLong il_artikel1;
	public PBLong il_artikel2;
	public PBLong il_artikel3;
	public PBLong il_artikel4;
	public PBLong il_artikel5;
	public PBLong il_artikel6;
	public PBLong il_artikel7;
	public PBLong il_artikel8;
	public PBLong il_artikel9;
	public PBLong il_artikel10;
	public PBLong il_abdamwst;
	public PBString is_schrankinfo;
	/// <summary>
	/// Null until the first of_setanhang call creates it; after that it holds one row per
	/// attachment, with columns id, typ, dateiname and kommentar.
	/// </summary>
	public c__ds_sys ids_anhaenge;

	public virtual void of_setlieferstelle(PBString lieferstelle)
	// PBDoc Type="Event" Name="of_setlieferstelle" Version="15.1.0.1160"
	{
		this.is_lieferstelle = lieferstelle;
	}

	public virtual void of_sethausnummer(PBString hausnummer)
	// PBDoc Type="Event" Name="of_sethausnummer" Version="15.1.0.1160"
	{
		this.is_hausnummer = hausnummer;
	}

	public virtual void of_setanfmaw(PBString anfmaw)
	// PBDoc Type="Event" Name="of_setanfmaw" Version="15.1.0.1160"
	{
		this.is_anfmaw = anfmaw;
	}

	public virtual void of_setmitarbeiternr(PBString value)
	// PBDoc Type="Event" Name="of_setmitarbeiternr" Version="15.1.0.1160"
	{
		// An empty string is stored as null, so a caller passing "" leaves the field null instead
		// of empty; any other string is stored as given.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_mitarbeiternr = value;
	}

	public virtual void of_setmitarbeitername(PBString value)
	// PBDoc Type="Event" Name="of_setmitarbeitername" Version="15.1.0.1160"
	{
		// Same empty-to-null rule as of_setmitarbeiternr.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_mitarbeitername = value;
	}

	public virtual void of_setbelegnummer(PBString value)
	// PBDoc Type="Event" Name="of_setbelegnummer" Version="15.1.0.1160"
	{
		// Unlike the name and signer setters, this setter stores an empty document number as an
		// empty string, not as null.
		this.is_belegnummer = value;
	}

	public virtual void of_setunterzeichner(PBString value)
	// PBDoc Type="Event" Name="of_setunterzeichner" Version="15.1.0.1160"
	{
		// Same empty-to-null rule as of_setmitarbeiternr.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_unterzeichner = value;
	}

	public virtual void of_setunterzeichnungsdatum(PBDate value)
	// PBDoc Type="Event" Name="of_setunterzeichnungsdatum" Version="15.1.0.1160"
	{
		this.idt_unterzeichnungsdatum = value;
	}

	public virtual void of_setanforderungsart(PBString value)
	// PBDoc Type="Event" Name="of_setanforderungsart" Version="15.1.0.1160"
	{
		this.is_anforderungsart = value;
	}

	public virtual void of_setnummer(PBLong value)
	// PBDoc Type="Event" Name="of_setnummer" Version="15.1.0.1160"
	{
		this.il_nummer = value;
	}

	public virtual void of_setintartnr(PBLong value)
	// PBDoc Type="Event" Name="of_setintartnr" Version="15.1.0.1160"
	{
		this.il_intartnr = value;
	}

	public virtual void of_setfreitext(PBString value)
	// PBDoc Type="Event" Name="of_setfreitext" Version="15.1.0.1160"
	{
		// Same empty-to-null rule as of_setmitarbeiternr.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_freitext = value;
	}

	public virtual void of_setepisode(PBString value)
	// PBDoc Type="Event" Name="of_setepisode" Version="15.1.0.1160"
	{
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_episode = value;
	}

	public virtual void of_setmenge(PBDouble value)
	// PBDoc Type="Event" Name="of_setmenge" Version="15.1.0.1160"
	{
		this.id_menge = value;
	}

	public virtual void of_seterfasserkurz(PBString value)
	// PBDoc Type="Event" Name="of_seterfasserkurz" Version="15.1.0.1160"
	{
		// Same empty-to-null rule as of_setmitarbeiternr.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_erfasserkurz = value;
	}

	public virtual void of_setinfotext(PBString value)
	// PBDoc Type="Event" Name="of_setinfotext" Version="15.1.0.1160"
	{
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_infotext = value;
	}

	public virtual void of_setaustausch(PBBoolean value)
	// PBDoc Type="Event" Name="of_setaustausch" Version="15.1.0.1160"
	{
		this.ib_austausch = value;
	}

	public virtual void of_setpzn(PBLong value)
	// PBDoc Type="Event" Name="of_setpzn" Version="15.1.0.1160"
	{
		// A value of 0 means no PZN and is stored as null; any other value, including a negative
		// one, is stored unchanged.
		if ((bool)(value == (PBLong)new PBInt(0)))
		{
			value.SetNull();
		}
		this.il_pzn = value;
	}

	public virtual void of_setabdawarengruppe(PBString value)
	// PBDoc Type="Event" Name="of_setabdawarengruppe" Version="15.1.0.1160"
	{
		// Same empty-to-null rule as the other string setters.
		if ((bool)(value == new PBString("")))
		{
			value.SetNull();
		}
		this.is_abda_warengruppe = value;
	}

	public virtual void of_setpreisoeffapo(PBDouble value)
	// PBDoc Type="Event" Name="of_setpreisoeffapo" Version="15.1.0.1160"
	{
		this.id_preisoeffapo = value;
	}

	public virtual void of_setabdamwst(PBLong value)
	// PBDoc Type="Event" Name="of_setabdamwst" Version="15.1.0.1160"
	{
		this.il_abdamwst = value;
	}

	public virtual void of_setartikel(PBLong value, PBLong index)
	// PBDoc Type="Event" Name="of_setartikel" Version="15.1.0.1160"
	{
		PBLong ll_index;
		// A value of 0 becomes null before a slot is chosen, so passing 0 sets the chosen slot to
		// null.
		bool lb_nomatch = !(bool)(value == (PBLong)new PBInt(0));
		if (!lb_nomatch) value.SetNull();
		// The chain below compares the index with 1 to 10 in turn and writes only the first match.
		// An index outside that range, such as 0 or 11, matches nothing and changes no field.
		// Example: value 4711 with index 3 sets il_artikel3 to 4711; value 0 with index 3 sets
		// il_artikel3 to null.
		ll_index = index;
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(1));
		if (!lb_nomatch) this.il_artikel1 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(2));
		if (!lb_nomatch) this.il_artikel2 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(3));
		if (!lb_nomatch) this.il_artikel3 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(4));
		if (!lb_nomatch) this.il_artikel4 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(5));
		if (!lb_nomatch) this.il_artikel5 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(6));
		if (!lb_nomatch) this.il_artikel6 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(7));
		if (!lb_nomatch) this.il_artikel7 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(8));
		if (!lb_nomatch) this.il_artikel8 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(9));
		if (!lb_nomatch) this.il_artikel9 = value;
		else {
		lb_nomatch = !(bool)(ll_index == (PBLong)new PBInt(10));
		if (!lb_nomatch) this.il_artikel10 = value;
		}
		}
		}
		}
		}
		}
		}
		}
		}
	}

	public virtual void of_setanforderid(PBLong value)
	// PBDoc Type="Event" Name="of_setanforderid" Version="15.1.0.1160"
	{
		this.il_anforderid = value;
	}

	public virtual void of_setkmp(PBString value)
	// PBDoc Type="Event" Name="of_setkmp" Version="15.1.0.1160"
	{
		this.is_kmp = value;
	}

	public virtual void of_setschrankinfo(PBString as_value)
	// PBDoc Type="Event" Name="of_setschrankinfo" Version="15.1.0.1160"
	{
		this.is_schrankinfo = as_value;
	}

	public virtual void of_setanhang(PBLong al_id, PBLong al_typ, PBString as_dateiname, PBString as_kommentar)
	// PBDoc Type="Event" Name="of_setanhang" Version="15.1.0.1160"
	{
		PBLong ll_row = PBLong.DefaultValue;

		// The datastore is created only on the first attachment, using the attachment dataobject,
		// so later calls add rows to the same store instead of replacing the rows already there.
		if ((bool)!PBSystemFunctions.IsValid(this.ids_anhaenge))
		{
			this.ids_anhaenge = (c__ds_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_sys"), new PBString("d_mwi_anforderungparm_anhaenge"), new PBString("")));
		}
		// InsertRow(0) appends after the last row, so attachments keep the order of the calls; the
		// returned row number is the target of the four SetItem calls.
		ll_row = this.ids_anhaenge.InsertRow(0);

		this.ids_anhaenge.SetItem(ll_row, new PBString("id"), al_id);
		this.ids_anhaenge.SetItem(ll_row, new PBString("typ"), al_typ);
		this.ids_anhaenge.SetItem(ll_row, new PBString("dateiname"), as_dateiname);
		this.ids_anhaenge.SetItem(ll_row, new PBString("kommentar"), as_kommentar);
	}

	[PBEvent("create")]
	public override void create()
	{
		base.create();
		// The constructor event is raised only after base creation has finished.
		this.TriggerEvent(new PBString("constructor"));
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event runs before base.destroy, so the attachment datastore is released
		// while the object is still intact.
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	[PBEvent("destructor")]
	[PBEventToken(PBEventTokens.pbm_destructor)]
	public override PBLong destructor(  )
	// PBDoc Type="Event" Name="destructor" Version="15.1.0.1160"
	{
		PBLong l_Rc = PBLong.DefaultValue;
		PBLong ll_rtn = PBLong.DefaultValue;

		// Releases the attachment datastore through the global object service; if of_setanhang was
		// never called, the field is still null here.
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_anhaenge);

		return l_Rc;
	}

	public c__n_net_anforderungparm() : base()
	{
		// Every field starts at its type's default value, and the attachment store starts as null,
		// which is the state that the lazy creation in of_setanhang checks for.
		this.is_lieferstelle = PBString.DefaultValue;
		this.is_hausnummer = PBString.DefaultValue;
		this.is_anfmaw = PBString.DefaultValue;
		this.is_mitarbeiternr = PBString.DefaultValue;
		this.is_mitarbeitername = PBString.DefaultValue;
		this.is_belegnummer = PBString.DefaultValue;
		this.is_unterzeichner = PBString.DefaultValue;
		this.is_kmp = PBString.DefaultValue;
		this.idt_unterzeichnungsdatum = PBDate.DefaultValue;
		this.is_anforderungsart = PBString.DefaultValue;
		this.il_mze = PBLong.DefaultValue;
		this.il_afs = PBLong.DefaultValue;
		this.il_hau = PBLong.DefaultValue;
		this.il_tourid = PBLong.DefaultValue;
		this.il_anforderid = PBLong.DefaultValue;
		this.il_nummer = PBLong.DefaultValue;
		this.il_intartnr = PBLong.DefaultValue;
		this.is_freitext = PBString.DefaultValue;
		this.is_episode = PBString.DefaultValue;
		this.id_menge = PBDouble.DefaultValue;
		this.is_erfasserkurz = PBString.DefaultValue;
		this.is_infotext = PBString.DefaultValue;
		this.ib_austausch = PBBoolean.DefaultValue;
		this.il_pzn = PBLong.DefaultValue;
		this.is_abda_warengruppe = PBString.DefaultValue;
		this.id_preisoeffapo = PBDouble.DefaultValue;
		this.il_artikel1 = PBLong.DefaultValue;
		this.il_artikel2 = PBLong.DefaultValue;
		this.il_artikel3 = PBLong.DefaultValue;
		this.il_artikel4 = PBLong.DefaultValue;
		this.il_artikel5 = PBLong.DefaultValue;
		this.il_artikel6 = PBLong.DefaultValue;
		this.il_artikel7 = PBLong.DefaultValue;
		this.il_artikel8 = PBLong.DefaultValue;
		this.il_artikel9 = PBLong.DefaultValue;
		this.il_artikel10 = PBLong.DefaultValue;
		this.il_abdamwst = PBLong.DefaultValue;
		this.is_schrankinfo = PBString.DefaultValue;
		this.ids_anhaenge = null;
		this._init();
	}

	public static explicit operator c__n_net_anforderungparm(PBAny v)
	{
		// A PBAny that holds an unbounded any array is rebuilt into a new instance; a result of 0
		// or less from FromUnboundedAnyArray gives null instead of a partly filled object. Any
		// other content is cast to this type directly.
		if (v.Value is PBUnboundedAnyArray)
		{
			var arr = (PBUnboundedAnyArray)v.Value;
			var res = new c__n_net_anforderungparm();
			if (res.FromUnboundedAnyArray(arr) > 0)
				return res;
			else
				return null;
		}
		else
		{
			return (c__n_net_anforderungparm)v.Value;
		}
	}

}
