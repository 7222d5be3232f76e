/*
 * Holds a flat set of string, number, date-time and flag values in public fields, which callers
 * fill through one setter per value and then read back. Many string setters turn an empty string
 * into null before storing it, while the rest store what they get unchanged, so a blank value
 * arrives differently depending on the setter. The three date-time fields start as null because
 * the constructor event, fired by create after the base create, nulls them; every other field
 * keeps its type's default value. A PBAny converts to this class either by filling a new instance
 * from an unbounded any-array or by a direct cast.
 */
namespace Datachannel.BRIRIRA {
	using Sybase.PowerBuilder;

	[Sybase.PowerBuilder.PBGroupAttribute("n_net_dokudatenparm",Sybase.PowerBuilder.PBGroupType.CustomClass,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl",null,"sqdataserviceamor3")]
	internal class n_net_dokudatenparm : Sybase.PowerBuilder.PBNonVisualObject {
		/// <summary>
		/// Stored exactly as given: unlike of_setunterzeichner and the other setters that test for
		/// "", an empty string stays an empty string here, as it does in every setter without that
		/// test.
		/// </summary>
		public virtual void of_setlieferstelle(Sybase.PowerBuilder.PBString a_lieferstelle) {
			this.is_lieferstelle = a_lieferstelle;
		}

		public virtual void of_sethausnummer(Sybase.PowerBuilder.PBString a_hausnummer) {
			this.is_hausnummer = a_hausnummer;
		}

		public virtual void of_setanfmaw(Sybase.PowerBuilder.PBString a_anfmaw) {
			this.is_anfmaw = a_anfmaw;
		}

		public virtual void of_setunterzeichner(Sybase.PowerBuilder.PBString a_value) {
			// An empty argument is set to null before storing, so is_unterzeichner never receives
			// "" through this setter; for example, passing "" leaves the field null, while passing
			// " " stores the single space.
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_unterzeichner = a_value;
		}

		public virtual void of_setintartnr(Sybase.PowerBuilder.PBLong a_value) {
			this.il_intartnr = a_value;
		}

		public virtual void of_setfreitext(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_freitext = a_value;
		}

		public virtual void of_setepisode(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_episode = a_value;
		}

		public virtual void of_setmenge(Sybase.PowerBuilder.PBDouble a_value) {
			this.id_menge = a_value;
		}

		public virtual void of_seterfasserkurz(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_erfasserkurz = a_value;
		}

		public virtual void of_setinfotext(Sybase.PowerBuilder.PBString a_value) {
			// Same empty-to-null rule as of_setunterzeichner, shared by of_setfreitext,
			// of_setepisode, of_seterfasserkurz, this setter, the patient and arzt setters,
			// of_setrezeptnummer, of_setbemerkung, of_setfachbereich and of_setbefund.
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_infotext = a_value;
		}

		public virtual void of_setextartnr(Sybase.PowerBuilder.PBString a_extartnr) {
			this.is_extartnr = a_extartnr;
		}

		public virtual void of_setbezeichnung(Sybase.PowerBuilder.PBString a_bezeichnung) {
			this.is_bezeichnung = a_bezeichnung;
		}

		public virtual void of_setchargennr(Sybase.PowerBuilder.PBString a_chargennr) {
			this.is_charge = a_chargennr;
		}

		public virtual void of_setkostenstelle(Sybase.PowerBuilder.PBString a_kostenstelle) {
			this.is_kostenstelle = a_kostenstelle;
		}

		public virtual void of_setapplikationsdatum(Sybase.PowerBuilder.PBDateTime a_value) {
			this.idtm_applikationsdatum = a_value;
		}

		public virtual void of_setbehandlungsid(Sybase.PowerBuilder.PBString a_value) {
			this.is_behandlungsid = a_value;
		}

		public virtual void of_setbehandlungsbezeichnung(Sybase.PowerBuilder.PBString a_value) {
			this.is_behandlungsbezeichnung = a_value;
		}

		public virtual void of_setopvne(Sybase.PowerBuilder.PBBoolean a_opvme) {
			this.ib_opvme = a_opvme;
		}

		/// <summary>
		/// A patient number of "" ends up as null in is_patnr, so code reading the field must test
		/// for null rather than for an empty string.
		/// </summary>
		public virtual void of_setpatientennummer(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_patnr = a_value;
		}

		public virtual void of_setpatientenname(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_patname = a_value;
		}

		public virtual void of_setpatientenvorname(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_patvorname = a_value;
		}

		/// <summary>
		/// Stored unchanged, so passing a null date gives the same null the constructor event sets
		/// at creation.
		/// </summary>
		public virtual void of_setpatientengeburtstag(Sybase.PowerBuilder.PBDateTime a_value) {
			this.idtm_patgebdat = a_value;
		}

		public virtual void of_setarztid(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_arztid = a_value;
		}

		public virtual void of_setarztname(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_arztname = a_value;
		}

		public virtual void of_setarztvorname(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_arztvorname = a_value;
		}

		public virtual void of_setrezeptnummer(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_rezeptnummer = a_value;
		}

		public virtual void of_setdokumentationsid(Sybase.PowerBuilder.PBString a_value) {
			// Emptiness here is decided by the application's string service of_isempty rather than
			// by comparing with "", so what counts as empty for is_dokumentationsid follows that
			// service, not the rule the other setters use.
			if(SQDataserviceBRIRIRA.GetCurrentApplication().gsrv.str.of_isempty(a_value)) {
				a_value.SetNull();
			}
			this.is_dokumentationsid = a_value;
		}

		public virtual void of_setdokutyp(Sybase.PowerBuilder.PBLong a_value) {
			this.il_dokutyp = a_value;
		}

		public virtual void of_setmengepatientenverbleib(Sybase.PowerBuilder.PBDouble a_value) {
			this.id_mengepatverbleib = a_value;
		}

		public virtual void of_setbemerkung(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_bemerkung = a_value;
		}

		public virtual void of_setpreisge(Sybase.PowerBuilder.PBDouble a_value) {
			this.id_preisge = a_value;
		}

		public virtual void of_setfachbereich(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_fachbereich = a_value;
		}

		public virtual void of_setbefund(Sybase.PowerBuilder.PBString a_value) {
			if(a_value == "") {
				a_value.SetNull();
			}
			this.is_befund = a_value;
		}

		public virtual void of_setunterzeichnungsdatum(Sybase.PowerBuilder.PBDateTime a_value) {
			this.idtm_unterzeichnungsdatum = a_value;
		}

		public virtual void of_setkmp(Sybase.PowerBuilder.PBString a_value) {
			this.is_kmp = a_value;
		}

		public virtual void of_setseriennummer(Sybase.PowerBuilder.PBString as_seriennr) {
			this.is_seriennr = as_seriennr;
		}

		/// <summary>
		/// base.create runs before the constructor event fires, so the event works on a fully
		/// set-up object; destroy mirrors this by firing destructor before base.destroy.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create() {
			base.create();
			this.TriggerEvent("constructor");
		}

		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy() {
			this.TriggerEvent("destructor");
			base.destroy();
		}

		[PBEventToken(PBEventTokens.constructor)]
		[Sybase.PowerBuilder.PBEventAttribute("constructor")]
		public override Sybase.PowerBuilder.PBLong constructor() {
			// The C# constructor gave these date-times their type's default value; setting them
			// null here makes an unset date read as null, while strings, numbers and the flag keep
			// their defaults.
			this.idtm_applikationsdatum.SetNull();
			this.idtm_patgebdat.SetNull();
			this.idtm_unterzeichnungsdatum.SetNull();

			return new Sybase.PowerBuilder.PBLong(0);
		}

		/// <summary>
		/// Gives every field its type's default value and then calls _init; the date-times become
		/// null only later, when create fires the constructor event.
		/// </summary>
		public n_net_dokudatenparm() {
			this.il_intartnr = Sybase.PowerBuilder.PBLong.DefaultValue;
			this.is_extartnr = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_bezeichnung = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_charge = Sybase.PowerBuilder.PBString.DefaultValue;
			this.id_menge = Sybase.PowerBuilder.PBDouble.DefaultValue;
			this.is_hausnummer = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_anfmaw = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_kostenstelle = Sybase.PowerBuilder.PBString.DefaultValue;
			this.idtm_applikationsdatum = Sybase.PowerBuilder.PBDateTime.DefaultValue;
			this.is_behandlungsid = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_behandlungsbezeichnung = Sybase.PowerBuilder.PBString.DefaultValue;
			this.ib_opvme = Sybase.PowerBuilder.PBBoolean.DefaultValue;
			this.is_episode = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_patnr = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_patname = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_patvorname = Sybase.PowerBuilder.PBString.DefaultValue;
			this.idtm_patgebdat = Sybase.PowerBuilder.PBDateTime.DefaultValue;
			this.is_arztid = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_arztname = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_arztvorname = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_rezeptnummer = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_dokumentationsid = Sybase.PowerBuilder.PBString.DefaultValue;
			this.il_dokutyp = Sybase.PowerBuilder.PBLong.DefaultValue;
			this.id_mengepatverbleib = Sybase.PowerBuilder.PBDouble.DefaultValue;
			this.is_bemerkung = Sybase.PowerBuilder.PBString.DefaultValue;
			this.id_preisge = Sybase.PowerBuilder.PBDouble.DefaultValue;
			this.is_fachbereich = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_lieferstelle = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_unterzeichner = Sybase.PowerBuilder.PBString.DefaultValue;
			this.idtm_unterzeichnungsdatum = Sybase.PowerBuilder.PBDateTime.DefaultValue;
			this.is_erfasserkurz = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_befund = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_infotext = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_freitext = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_kmp = Sybase.PowerBuilder.PBString.DefaultValue;
			this.is_seriennr = Sybase.PowerBuilder.PBString.DefaultValue;
			this._init();
		}

		/// <summary>
		/// The fields are public, so callers may read or write them directly; writing them directly
		/// skips the empty-to-null rule the setters apply.
		/// </summary>
		public Sybase.PowerBuilder.PBLong il_intartnr;

		public Sybase.PowerBuilder.PBString is_extartnr;

		public Sybase.PowerBuilder.PBString is_bezeichnung;

		public Sybase.PowerBuilder.PBString is_charge;

		public Sybase.PowerBuilder.PBDouble id_menge;

		public Sybase.PowerBuilder.PBString is_hausnummer;

		public Sybase.PowerBuilder.PBString is_anfmaw;

		public Sybase.PowerBuilder.PBString is_kostenstelle;

		public Sybase.PowerBuilder.PBDateTime idtm_applikationsdatum;

		public Sybase.PowerBuilder.PBString is_behandlungsid;

		public Sybase.PowerBuilder.PBString is_behandlungsbezeichnung;

		public Sybase.PowerBuilder.PBBoolean ib_opvme;

		public Sybase.PowerBuilder.PBString is_episode;

		public Sybase.PowerBuilder.PBString is_patnr;

		public Sybase.PowerBuilder.PBString is_patname;

		public Sybase.PowerBuilder.PBString is_patvorname;

		public Sybase.PowerBuilder.PBDateTime idtm_patgebdat;

		public Sybase.PowerBuilder.PBString is_arztid;

		public Sybase.PowerBuilder.PBString is_arztname;

		public Sybase.PowerBuilder.PBString is_arztvorname;

		public Sybase.PowerBuilder.PBString is_rezeptnummer;

		public Sybase.PowerBuilder.PBString is_dokumentationsid;

		public Sybase.PowerBuilder.PBLong il_dokutyp;

		public Sybase.PowerBuilder.PBDouble id_mengepatverbleib;

		public Sybase.PowerBuilder.PBString is_bemerkung;

		public Sybase.PowerBuilder.PBDouble id_preisge;

		public Sybase.PowerBuilder.PBString is_fachbereich;

		public Sybase.PowerBuilder.PBString is_lieferstelle;

		public Sybase.PowerBuilder.PBString is_unterzeichner;

		public Sybase.PowerBuilder.PBDateTime idtm_unterzeichnungsdatum;

		public Sybase.PowerBuilder.PBString is_erfasserkurz;

		public Sybase.PowerBuilder.PBString is_befund;

		public Sybase.PowerBuilder.PBString is_infotext;

		public Sybase.PowerBuilder.PBString is_freitext;

		public Sybase.PowerBuilder.PBString is_kmp;

		public Sybase.PowerBuilder.PBString is_seriennr;

		/// <summary>
		/// An unbounded any-array is unpacked into a freshly built instance through
		/// FromUnboundedAnyArray; any other value goes to the direct cast below.
		/// </summary>
		public static explicit operator n_net_dokudatenparm(Sybase.PowerBuilder.PBAny v) {
			if(v.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray pbaa = (PBUnboundedAnyArray)v.Value;
				n_net_dokudatenparm obj = new n_net_dokudatenparm();
				if((obj.FromUnboundedAnyArray(pbaa)>0)) {
					return obj;
				}

				// A result of 0 or less from FromUnboundedAnyArray is treated as failure: the new
				// instance is dropped and null is returned instead of a partly filled object.
				return null;
			}
			else {
				 // A null Value casts to null, while a value of any other class throws
				 // InvalidCastException.
				 return (n_net_dokudatenparm)v.Value;
			}
		}
	}
}
