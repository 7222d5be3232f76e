/*
 * Base protocol manager that writes protocol entries through a database protocol object and tracks
 * which protocol ids are currently open. The constructor event builds the writer (in_db) and the
 * id list (in_protlist) with the virtual of_createdbprotocol and of_createprotlist. It then gets a
 * transaction from ue_gettransaction and gives it to of_settransaction, which connects it if
 * needed. of_startprotocol opens a protocol and records its id. of_protocol_5_345252223 writes a
 * line only for a recorded id. of_endprotocol writes a closing line, ends the protocol, and
 * forgets the id once ending succeeds. Each of these can first run its texts through f_txt
 * translation.
 */
using System.Data.OleDb;
using System.Data.Odbc;
using System.Data.SqlClient;
using Sybase.PowerBuilder;
using PBSwitchStatement;
using Group_mwiwcf_mwi_zentenor24.mwiwcf_nv;
using Group_pabwcf_pab_zentenor24.pabwcf_nv;

namespace Group_pabwcf_pab_zentenor24.pabwcf_nv {
    #region BaseClasses 

    [Sybase.PowerBuilder.PBGroup("n_sys_baseprotocolmgr", Sybase.PowerBuilder.PBGroupType.Class, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
    internal partial class c__n_sys_baseprotocolmgr : c__n_sys_basemgr {
        #region Instance Variables 

        /// <summary>
        /// Protocol writer. It is created in the constructor event and passed to the application's
        /// of_destroy in the destructor event.
        /// </summary>
        protected n_sys_dbprotocol in_db;
    
        /// <summary>
        /// Ids started by this manager and not yet ended. The code treats a c.error result from
        /// of_find as "not open" and skips the write or end.
        /// </summary>
        protected n_sys_container__long in_protlist;
    
        /// <summary>
        /// Cached transaction. ue_gettransaction fills it on first use and reuses it while IsValid
        /// holds.
        /// </summary>
        protected tr_sys itr_trans = null;

        #endregion

        [Sybase.PowerBuilder.PBEvent("n_sys_baseprotocolmgr")]
        public virtual Sybase.PowerBuilder.PBInt n_sys_baseprotocolmgr() {
            return (Sybase.PowerBuilder.PBInt) c.ok;
        }

        [Sybase.PowerBuilder.PBEvent("ue_gettransaction")]
        public virtual tr_sys ue_gettransaction() {
            Sybase.PowerBuilder.PBString ls_section = Sybase.PowerBuilder.PBString.DefaultValue;
            n_sys_transactionmgr ln_trans = null;

            // Resolves the transaction only when no valid one is cached, so repeated calls return
            // the same object.
            if (!Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject) itr_trans)) {
                ln_trans = c__sqdataserviceamor3.GetCurrentApplication().gmgr.trans;
                ls_section = ue_gettranssectionname();
                // Subclasses choose the branch by overriding ue_usetranscopy; this base class
                // answers true.
                if (ue_usetranscopy()) {
                    // Creates a separate transaction for the section, names it PROTOCOL and
                    // registers it with the global transaction manager. If creation fails,
                    // itr_trans stays invalid and the next call tries again.
                    itr_trans = ln_trans.of_createonetransaction(ref ls_section);
                    if (Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject) itr_trans)) {
                        itr_trans.of_setname(new PBString("PROTOCOL"));
                        ln_trans.of_addtransaction(itr_trans);
                    }
                } else {
                    // Shares the transaction the global manager already holds for this section.
                    itr_trans = ln_trans.of_gettransaction(ls_section);
                }
            }

            return itr_trans;
        }

        [Sybase.PowerBuilder.PBEvent("ue_usetranscopy")]
        public virtual Sybase.PowerBuilder.PBBoolean ue_usetranscopy() {
            return new Sybase.PowerBuilder.PBBoolean(true);
        }

        /// <summary>
        /// If the global transaction manager already holds transactions, the section of the
        /// application's sqlca is used. With a count of zero, it falls back to the manager's
        /// ue_getdbsectionname.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("ue_gettranssectionname")]
        public virtual Sybase.PowerBuilder.PBString ue_gettranssectionname() {
            Sybase.PowerBuilder.PBString ls_section = Sybase.PowerBuilder.PBString.DefaultValue;
            n_sys_transactionmgr ln_trans = null;

            ln_trans = c__sqdataserviceamor3.GetCurrentApplication().gmgr.trans;
            if (ln_trans.of_count() > 0) {
                ls_section = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_getsection();
            } else {
                ls_section = ln_trans.ue_getdbsectionname();
            }

            return ls_section;
        }

        /// <summary>
        /// Writes one line to an open protocol. Example: for an id that of_startprotocol never
        /// recorded, of_find gives c.error, which is returned with nothing written. For an open id,
        /// the possibly translated action and text go to in_db.of_writeline, whose result is
        /// returned after of_protocolwfl is called.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_protocol_5_345252223([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_protocolid, Sybase.PowerBuilder.PBString as_action, Sybase.PowerBuilder.PBString as_text, [Sybase.PowerBuilder.PBArray (typeof(Sybase.PowerBuilder.PBString))] Sybase.PowerBuilder.PBArray as_arrparm, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBBoolean ab_translate) {
            Sybase.PowerBuilder.PBLong ll_index = Sybase.PowerBuilder.PBLong.DefaultValue;

            ll_index = in_protlist.of_find(al_protocolid);
            if (ll_index != c.error) {
                if (ab_translate) {
                    of_translate(ref as_action);
                    // The action is translated alone, while the text is translated together with
                    // as_arrparm through the forwarder below.
                    of_translate_2_345252223_2_n_s1613890425(this, ref as_text, ref as_arrparm);
                }
                ll_index = in_db.of_writeline(al_protocolid, as_action, as_text);
                of_protocolwfl(al_protocolid, as_action, as_text);
            }

            return ll_index;
        }

        /// <summary>
        /// If in_db returns c.error, nothing is recorded, so later writes and ends for that id are
        /// skipped. On success, the id is added and a START line carrying the header is written.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_startprotocol(Sybase.PowerBuilder.PBString as_section, Sybase.PowerBuilder.PBString as_object, Sybase.PowerBuilder.PBString as_control_function, Sybase.PowerBuilder.PBString as_header, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_kennzprot, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBBoolean ab_translate) {
            Sybase.PowerBuilder.PBLong ll_id = Sybase.PowerBuilder.PBLong.DefaultValue;

            if (ab_translate) {
                of_translate(ref as_section);
                of_translate(ref as_object);
                of_translate(ref as_control_function);
                of_translate(ref as_header);
            }

            ll_id = in_db.of_startprotocol(as_section, as_object, as_control_function, as_header, al_kennzprot);

            if (ll_id != c.error) {
                in_protlist.of_add(ll_id);
                in_db.of_writeline(ll_id, c__f_txt.f_txt(new PBString("START")), as_header);
            }

            return ll_id;
        }

        public virtual void of_translate(ref Sybase.PowerBuilder.PBString as_text) {
            as_text = c__f_txt.f_txt(as_text);
        }

        public virtual void of_translate_2_345252223(ref Sybase.PowerBuilder.PBString as_text, [Sybase.PowerBuilder.PBArray (typeof(Sybase.PowerBuilder.PBString))] ref Sybase.PowerBuilder.PBArray as_arrparm) {
            // When as_arrparm has at least one element (UpperBound greater than 0), the array form
            // f_txt__ARRAY_any is used; an empty array falls back to plain f_txt.
            if (Sybase.PowerBuilder.PBSystemFunctions.UpperBound((Sybase.PowerBuilder.PBAny) as_arrparm) > 0) {
                as_text = c__f_txt.f_txt__ARRAY_any(as_text, as_arrparm);
            } else {
                as_text = c__f_txt.f_txt(as_text);
            }
        }

        /// <summary>
        /// Only acts for a recorded id. It writes an ENDE line with empty text, then ends the
        /// protocol in in_db. The id is removed only when that returns c.ok, so a failed end leaves
        /// the id open for another attempt. For an unknown id, the PBLong default in ll_rc is
        /// returned.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBLong of_endprotocol([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_protocolid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_result) {
            Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_index = Sybase.PowerBuilder.PBLong.DefaultValue;

            ll_index = in_protlist.of_find(al_protocolid);
            if (ll_index != c.error) {
                in_db.of_writeline(al_protocolid, c__f_txt.f_txt(new PBString("ENDE")), new PBString(""));
                ll_rc = in_db.of_endprotocol(al_protocolid, al_result);

                if (ll_rc == c.ok) {
                    in_protlist.of_removeat(ll_index);
                }
            }

            return ll_rc;
        }

        /// <summary>
        /// Connects first if needed, then gives the transaction to in_db. atr_trans must not be
        /// null, because of_isconnected is called on it directly.
        /// </summary>
        public virtual void of_settransaction([Sybase.PowerBuilder.PBReadOnly] tr_sys atr_trans) {
            if (!atr_trans.of_isconnected()) {
                atr_trans.of_dbconnect();
            }
            in_db.of_settransobject(atr_trans);
        }

        public virtual void of_createprotlist() {
            in_protlist = (c__n_sys_container__long) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(_gobjGetCurrentApp().of_create(this, new PBString("n_sys_Container__Long")));
        }

        public virtual void of_createdbprotocol() {
            in_db = (n_sys_dbprotocol) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(_gobjGetCurrentApp().of_create(this, new PBString("n_sys_DbProtocol")));
        }

        /// <summary>
        /// Empty hook called after each line written by of_protocol_5_345252223. Overriding it adds
        /// work without changing the write path.
        /// </summary>
        public virtual void of_protocolwfl([Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBLong al_protocolid, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_action, [Sybase.PowerBuilder.PBReadOnly] Sybase.PowerBuilder.PBString as_text) {
        }

        [Sybase.PowerBuilder.PBEvent("create")]
        public override void create() {
            base.create();
        }

        [Sybase.PowerBuilder.PBEvent("destroy")]
        public override void destroy() {
            base.destroy();
        }

        /// <summary>
        /// Order matters here. in_db must exist before of_settransaction uses it, and both create
        /// methods are virtual, so subclasses pick the concrete classes. The event reports 0
        /// whatever the base returned.
        /// </summary>
        [Sybase.PowerBuilder.PBEvent("constructor")]
        [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_constructor)]
        public override Sybase.PowerBuilder.PBLong constructor() {
            Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;

            ll_count = base.constructor();

            of_createdbprotocol();
            of_createprotlist();
            of_settransaction(ue_gettransaction());

            return new PBLong(0);
        }

        [Sybase.PowerBuilder.PBEvent("destructor")]
        [Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_destructor)]
        public override Sybase.PowerBuilder.PBLong destructor() {
            Sybase.PowerBuilder.PBLong ll_count = Sybase.PowerBuilder.PBLong.DefaultValue;

            // Writer and id list are released before the base destructor runs.
            _gobjGetCurrentApp().of_destroy(in_db);
            _gobjGetCurrentApp().of_destroy(in_protlist);

            base.destructor();

            return new PBLong(0);
        }

        /// <summary>
        /// Calls of_translate_2_345252223 on the object passed in. Called with this, as in
        /// of_protocol_5_345252223, it still reaches any override of that method.
        /// </summary>
        public void of_translate_2_345252223_2_n_s1613890425(c__n_sys_baseprotocolmgr this__object, ref Sybase.PowerBuilder.PBString as_text, ref Sybase.PowerBuilder.PBArray as_arrparm) {
            this__object.of_translate_2_345252223(ref as_text, ref as_arrparm);
        }

        public c__n_sys_baseprotocolmgr() {
            in_db = null;
            in_protlist = null;
            itr_trans = null;
            _init();
        }

        public static explicit operator c__n_sys_baseprotocolmgr(Sybase.PowerBuilder.PBAny v) {
            if (!(v.Value is PBUnboundedAnyArray)) return (c__n_sys_baseprotocolmgr) v.Value;
            PBUnboundedAnyArray unboundedPowerObjectArray = (PBUnboundedAnyArray) v.Value;
            c__n_sys_baseprotocolmgr o = new c__n_sys_baseprotocolmgr();
            return o.FromUnboundedAnyArray(unboundedPowerObjectArray) <= 0 ? null : o;
        }
    }
  #endregion
}
