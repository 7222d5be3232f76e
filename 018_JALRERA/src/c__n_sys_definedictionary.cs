/*
 * Keeps named settings in a string-to-string dictionary. Plain values live under "SET_" keys,
 * ranges under "SET_FROM_"/"SET_TO_", lists under "SET_LIST_", and per-column values under
 * id%%column keys; descriptions are kept apart under "DES_KEY_" and "DES_VAL_" keys. A stored
 * value may carry a description after a tab, which the readers split off again. A caller can mark
 * the next write as generic, so the overridden of_atkeyput stores it under a "GENERIC_" key with a
 * kind prefix. When a plain key is missing, of_get falls back to that generic entry and, if
 * interpretation is on, decodes it into a concrete date, year, month or day through the
 * application's datetime service.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;

[PBGroup("n_sys_definedictionary", PBGroupType.Object, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_sys_definedictionary : c__n_sys_stringstringdictionary {
    /// <summary>
    /// Prefix put in front of a key by of_atkeyput when the entry is generic; of_get and the year
    /// adjustment look generic entries up with it. It is set once in the static constructor.
    /// </summary>
    [PBConstant]
    protected static PBString generic;
    /// <summary>
    /// When true, generic entries read by of_get are decoded through of_interpretvalue, and year
    /// keys get the month adjustment. The constructor turns it on.
    /// </summary>
    protected PBBoolean ib_interpretgenericvalues;
    /// <summary>
    /// One-shot flag set by of_setnextentrygeneric and cleared by the very next of_atkeyput,
    /// whichever define method makes that call.
    /// </summary>
    protected PBBoolean ib_nextentryisgeneric;
    /// <summary>
    /// Kind text written in front of the next generic value as kind + "_". The read side takes the
    /// first two characters as the type and drops three, so it expects a two-character kind.
    /// </summary>
    protected PBString is_genkind;
    [PBEvent("n_sys_definedictionary")]
    public virtual PBInt n_sys_definedictionary() {
        return c__const.ok;
    }
    /// <summary>
    /// Stores a switch as "1" or "0" under "SET_" + key, followed by a tab and the description. For
    /// a true switch with description "d", this writes "1\td".
    /// </summary>
    public virtual PBInt of_define([PBReadOnly] PBString as_key, PBBoolean ab_onoff, [PBReadOnly] PBString as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        if (ab_onoff)
            ls_value = (PBString)"1";
        else
            ls_value = (PBString)"0";
        li_rc = this.of_atkeyput((PBString)"SET_" + as_key, ls_value + "\t" + as_descr, true);
        return li_rc;
    }
    /// <summary>
    /// Same encoding without a description, so the stored value is just "1" or "0". of_get then
    /// yields an empty description.
    /// </summary>
    public virtual PBInt of_define([PBReadOnly] PBString as_key, PBBoolean ab_onoff) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        if (ab_onoff)
            ls_value = (PBString)"1";
        else
            ls_value = (PBString)"0";
        li_rc = this.of_atkeyput((PBString)"SET_" + as_key, ls_value, true);
        return li_rc;
    }
    /// <summary>
    /// Writes each end of a range under its own key, so the two ends can be set or cleared on their
    /// own. It always returns ok; the put results are not checked.
    /// </summary>
    public virtual PBInt of_definerange([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_from, [PBReadOnly] PBString as_to) {
        PBInt li_rc = PBInt.DefaultValue;
        c__n_sys_stringsrv ln_string = null;
        ln_string = (c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        li_rc = c__const.ok;
        // An empty end is removed rather than stored as empty. of_getrange therefore sees it as
        // missing. Removal goes through of_removekey, so a pending generic flag is not used up
        // here.
        if (!ln_string.of_isempty(as_from)) {
            this.of_atkeyput((PBString)"SET_FROM_" + as_key, as_from, true);
        }
        else {
            this.of_removekey((PBString)"SET_FROM_" + as_key);
        }
        if (!ln_string.of_isempty(as_to)) {
            this.of_atkeyput((PBString)"SET_TO_" + as_key, as_to, true);
        }
        else {
            this.of_removekey((PBString)"SET_TO_" + as_key);
        }
        return li_rc;
    }
    /// <summary>
    /// Like the three-argument range, but each end may carry a description. The description is
    /// appended after a tab only when it is not empty.
    /// </summary>
    public virtual PBInt of_definerange([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_from, [PBReadOnly] PBString as_fromdescr, [PBReadOnly] PBString as_to, [PBReadOnly] PBString as_todescr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_tovalue = PBString.DefaultValue;
        c__n_sys_stringsrv ln_string = null;
        ln_string = (c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        li_rc = c__const.ok;
        if (!ln_string.of_isempty(as_from)) {
            ls_value = as_from;
            if (as_fromdescr != (PBString)"") {
                ls_value = ls_value + "\t" + as_fromdescr;
            }
            this.of_atkeyput((PBString)"SET_FROM_" + as_key, ls_value, true);
        }
        else {
            this.of_removekey((PBString)"SET_FROM_" + as_key);
        }
        if (!ln_string.of_isempty(as_to)) {
            ls_tovalue = as_to;
            if (as_todescr != (PBString)"") {
                ls_tovalue = ls_tovalue + "\t" + as_todescr;
            }
            this.of_atkeyput((PBString)"SET_TO_" + as_key, ls_tovalue, true);
        }
        else {
            this.of_removekey((PBString)"SET_TO_" + as_key);
        }
        return li_rc;
    }
    /// <summary>
    /// Convenience overload that returns only the value part and discards the description.
    /// </summary>
    public virtual PBInt of_get([PBReadOnly] PBString as_key, ref PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_description = PBString.DefaultValue;
        li_rc = this.of_get(as_key, ref as_value, ref ls_description);
        return li_rc;
    }
    /// <summary>
    /// Looks up the plain entry first and the generic entry only if that fails. On failure as_value
    /// and as_descr are left as they came in, and the lookup's result code is returned.
    /// </summary>
    public virtual PBInt of_get([PBReadOnly] PBString as_key, ref PBString as_value, ref PBString as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        li_rc = (PBInt)this.of_lookup((PBString)"SET_" + as_key, ref ls_value);
        if ((PBLong)li_rc != c__const.ok) {
            // The generic fallback only runs when no plain "SET_" entry exists. This is why
            // of_atkeyput removes the plain key when it writes a generic one.
            li_rc = (PBInt)this.of_lookup(generic + "SET_" + as_key, ref ls_value);
            if ((PBLong)li_rc == c__const.ok) {
                if (this.of_interpretgenericvalues()) {
                    // The result of of_interpretvalue is ignored. It strips the three-character
                    // prefix before checking the type, so an undecodable value still comes back
                    // bare, the same as in the non-interpreting branch.
                    this.of_interpretvalue(as_key, ref ls_value);
                }
                else {
                    // Drops the two-character kind and its underscore without decoding. For
                    // example, a stored kind-prefixed "ab_-1" becomes "-1".
                    ls_value = (PBString)PBSystemFunctions.Mid(ls_value, 4);
                }
            }
        }
        if ((PBLong)li_rc == c__const.ok) {
            // Splits at the first tab. Everything before it is the value and everything after it
            // is the description, so for "5\tfive" the value is "5" and the description is "five".
            ll_pos = (PBLong)PBSystemFunctions.Pos(ls_value, (PBString)"\t");
            if (ll_pos > 0) {
                as_value = (PBString)PBSystemFunctions.Left(ls_value, ll_pos - 1);
                as_descr = (PBString)PBSystemFunctions.Mid(ls_value, ll_pos + 1);
            }
            else {
                as_value = ls_value;
                as_descr = (PBString)"";
            }
            // This runs for plain entries as well, but of_interpretyearwithgenericmonth only
            // changes keys ending in "JAHR" that also have a matching generic month entry.
            if (this.of_interpretgenericvalues()) {
                this.of_interpretyearwithgenericmonth(as_key, ref as_value);
            }
        }
        return li_rc;
    }
    /// <summary>
    /// Reads a switch. It is true only when the value part is exactly "1"; any other text,
    /// including a description-only value, reads as false.
    /// </summary>
    public virtual PBInt of_get([PBReadOnly] PBString as_key, ref PBBoolean ab_onoff, ref PBString as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        li_rc = (PBInt)this.of_get(as_key, ref ls_value, ref as_descr);
        ab_onoff = ls_value == (PBString)"1";
        return li_rc;
    }
    public virtual PBInt of_get([PBReadOnly] PBString as_key, ref PBBoolean ab_onoff) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_descr = PBString.DefaultValue;
        li_rc = (PBInt)this.of_get(as_key, ref ls_value, ref ls_descr);
        ab_onoff = ls_value == (PBString)"1";
        return li_rc;
    }
    /// <summary>
    /// Reads both range ends and discards the descriptions. The same dummy variable receives both
    /// descriptions.
    /// </summary>
    public virtual PBInt of_getrange([PBReadOnly] PBString as_key, ref PBString as_from, ref PBString as_to) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_dummy = PBString.DefaultValue;
        li_rc = (PBInt)this.of_getrange(as_key, ref as_from, ref ls_dummy, ref as_to, ref ls_dummy);
        return li_rc;
    }
    /// <summary>
    /// Reads "FROM_" and "TO_" through of_get, which puts "SET_" in front, matching the keys
    /// written by of_definerange. It returns error only when both ends are missing. If only one end
    /// is missing, that end is returned as empty strings with ok.
    /// </summary>
    public virtual PBInt of_getrange([PBReadOnly] PBString as_key, ref PBString as_from, ref PBString as_fromdescr, ref PBString as_to, ref PBString as_todescr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBBoolean lb_hasfrom = PBBoolean.DefaultValue;
        li_rc = c__const.ok;
        if ((PBLong)this.of_get((PBString)"FROM_" + as_key, ref as_from, ref as_fromdescr) != c__const.ok) {
            as_from = (PBString)"";
            as_fromdescr = (PBString)"";
            // The flag records that the FROM end was missing. The TO branch uses it to tell the
            // both-missing case apart.
            lb_hasfrom = true;
        }
        if ((PBLong)this.of_get((PBString)"TO_" + as_key, ref as_to, ref as_todescr) != c__const.ok) {
            if (lb_hasfrom) {
                li_rc = c__const.error;
            }
            else {
                as_to = (PBString)"";
                as_todescr = (PBString)"";
            }
        }
        return li_rc;
    }
    /// <summary>
    /// Reads a list and keeps only the values. The descriptions go into a local array that is
    /// thrown away, through the forwarding helper of_get_3_1718855842_3_n_sys_de562879617.
    /// </summary>
    public virtual PBInt of_get_2_345252223([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))]
ref PBArray as_values) {
        PBArray lenumeratedvalues = new PBUnboundedStringArray();
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_get_3_1718855842_3_n_sys_de562879617(this, as_key, ref as_values, ref lenumeratedvalues);
        return li_rc;
    }
    /// <summary>
    /// Null values are stored as empty. A tab is always written, even when the description is
    /// empty, which of_get reads back as an empty description.
    /// </summary>
    public virtual PBInt of_define([PBReadOnly] PBString as_key, PBString as_value, [PBReadOnly] PBString as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_value))
            as_value = (PBString)"";
        li_rc = this.of_atkeyput((PBString)"SET_" + as_key, as_value + "\t" + as_descr, true);
        return li_rc;
    }
    public virtual PBInt of_define([PBReadOnly] PBString as_key, PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_value))
            as_value = (PBString)"";
        li_rc = this.of_atkeyput((PBString)"SET_" + as_key, (PBString)as_value, true);
        return li_rc;
    }
    /// <summary>
    /// A where clause is an ordinary value stored under "SET_WC_" + id.
    /// </summary>
    public virtual PBInt of_definewhereclause([PBReadOnly] PBString as_id, [PBReadOnly] PBString as_wc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_define((PBString)"WC_" + as_id, as_wc);
        return li_rc;
    }
    public virtual PBInt of_getwhereclause([PBReadOnly] PBString as_id, ref PBString as_wc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_get((PBString)"WC_" + as_id, ref as_wc);
        return li_rc;
    }
    /// <summary>
    /// Column keys are id + "%%" + lower-cased column. The same column name in any letter case
    /// therefore reaches the same entry.
    /// </summary>
    public virtual PBInt of_getcolumn([PBReadOnly] PBString as_id, [PBReadOnly] PBString as_col, ref PBString as_value, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_get(as_id + "%%" + PBSystemFunctions.Lower(as_col), ref as_value, ref as_desc);
        return li_rc;
    }
    /// <summary>
    /// Row-specific column values add "%%" + row number. For id "T", column "Name" and row 3, the
    /// key becomes "SET_T%%name%%3". The two-argument of_define is used when there is no
    /// description, so no trailing tab is stored.
    /// </summary>
    public virtual PBInt of_definecolumn([PBReadOnly] PBString as_id, [PBReadOnly] PBLong al_row, [PBReadOnly] PBString as_col, [PBReadOnly] PBString as_value, [PBReadOnly] PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        if ((PBBoolean)(as_desc == (PBString)"")) {
            li_rc = this.of_define(as_id + "%%" + PBSystemFunctions.Lower(as_col) + "%%" + PBSystemFunctions.String(al_row), as_value);
        }
        else {
            li_rc = this.of_define(as_id + "%%" + PBSystemFunctions.Lower(as_col) + "%%" + PBSystemFunctions.String(al_row), as_value, as_desc);
        }
        return li_rc;
    }
    public virtual PBInt of_getcolumn([PBReadOnly] PBString as_id, [PBReadOnly] PBLong al_row, [PBReadOnly] PBString as_col, ref PBString as_value, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_get(as_id + "%%" + PBSystemFunctions.Lower(as_col) + "%%" + PBSystemFunctions.String(al_row), ref as_value, ref as_desc);
        return li_rc;
    }
    /// <summary>
    /// Reads the count stored by of_setrowcount. A negative result from of_get is reported as
    /// error; otherwise the value text is converted with Long.
    /// </summary>
    public virtual PBLong of_getrowcount([PBReadOnly] PBString as_id) {
        PBInt li_rc = PBInt.DefaultValue;
        PBLong ll_rc = PBLong.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_desc = PBString.DefaultValue;
        li_rc = (PBInt)this.of_get(as_id + "%%RowCount%%RowCount", ref ls_value, ref ls_desc);
        if ((PBLong)li_rc < 0) {
            ll_rc = c__const.error;
        }
        else {
            ll_rc = PBSystemFunctions.Long(ls_value);
        }
        return ll_rc;
    }
    /// <summary>
    /// The count is stored as text under id + "%%RowCount%%RowCount", using the same SET_ path as
    /// column values.
    /// </summary>
    public virtual PBInt of_setrowcount([PBReadOnly] PBString as_id, [PBReadOnly] PBLong al_rows) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_define(as_id + "%%RowCount%%RowCount", PBSystemFunctions.String(al_rows));
        return li_rc;
    }
    /// <summary>
    /// Defines a list without descriptions by passing an empty description array, so no tabs are
    /// written.
    /// </summary>
    public virtual PBInt of_define_2_345252223([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))]
[PBReadOnly]
PBArray as_values) {
        PBInt li_rc = PBInt.DefaultValue;
        PBArray lenumeratedvalues = new PBUnboundedStringArray();
        li_rc = this.of_define_3_1718855842(as_key, as_values, lenumeratedvalues);
        return li_rc;
    }
    /// <summary>
    /// Parses the "SET_LIST_" entry back into parallel arrays and returns the number of items. It
    /// returns error when the key is missing, and in that case the caller's arrays are left
    /// unchanged.
    /// </summary>
    public virtual PBInt of_get_3_1718855842([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))]
ref PBArray as_values, [PBArray(typeof(PBString))]
ref PBArray as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBInt li_index = PBInt.DefaultValue;
        PBString ls_valuesdescr = PBString.DefaultValue;
        PBString ls_valdescr = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_descr = PBString.DefaultValue;
        PBArray ldummyarray = new PBUnboundedStringArray();
        PBLong ll_pos = PBLong.DefaultValue;
        c__n_sys_stringsrv ln_string = null;
        ln_string = (c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        if ((PBLong)this.of_lookup((PBString)"SET_LIST_" + as_key, ref ls_valuesdescr) == c__const.ok) {
            // Both output arrays are reset to empty before filling, so items from an earlier call
            // cannot remain past the new count.
            as_values.AssignFrom(ldummyarray);
            as_descr.AssignFrom(ldummyarray);
            // Each loop takes one comma-separated token off the front until the string is used up.
            // A stored empty string yields 0 items.
            while (ls_valuesdescr != (PBString)"") {
                ls_valdescr = ln_string.of_gettoken(ref ls_valuesdescr, ",");
                ll_pos = (PBLong)PBSystemFunctions.Pos(ls_valdescr, (PBString)"\t");
                if (ll_pos > 0) {
                    ls_value = (PBString)PBSystemFunctions.Left(ls_valdescr, ll_pos - 1);
                    ls_descr = (PBString)PBSystemFunctions.Mid(ls_valdescr, ll_pos + 1);
                    // Restores the commas that of_define_3_1718855842 encoded as ":;:" inside
                    // descriptions.
                    ls_descr = ln_string.of_globalreplace(ls_descr, ":;:", ",");
                } else {
                    ls_value = ls_valdescr;
                    ls_descr = (PBString)"";
                }
                li_index++;
                // Extend grows the arrays so that items are written at positions 1..n in order.
                as_values[as_values.Extend((int)(PBLong)li_index)] = ls_value;
                as_descr[as_descr.Extend((int)(PBLong)li_index)] = ls_descr;
            }
            li_rc = li_index;
        } else {
            li_rc = c__const.error;
        }
        return li_rc;
    }
    /// <summary>
    /// Joins the values with commas into one string. Each value may be followed by a tab and its
    /// description, and the result is stored under "SET_LIST_" + key.
    /// </summary>
    public virtual PBInt of_define_3_1718855842([PBReadOnly] PBString as_key, [PBArray(typeof(PBString))]
[PBReadOnly]
PBArray as_values, [PBArray(typeof(PBString))]
[PBReadOnly]
PBArray as_descr) {
        PBInt li_rc = PBInt.DefaultValue;
        PBInt li_index = PBInt.DefaultValue;
        PBInt li_valuesupperbound = PBInt.DefaultValue;
        PBInt li_descrupperbound = PBInt.DefaultValue;
        PBString ls_valuesdescr = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_descr = PBString.DefaultValue;
        c__n_sys_stringsrv ln_string = null;
        ln_string = (c__n_sys_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
        li_valuesupperbound = (PBInt)PBSystemFunctions.UpperBound(as_values);
        li_descrupperbound = (PBInt)PBSystemFunctions.UpperBound(as_descr);
        // Only the values array decides how many items there are. Extra descriptions are ignored,
        // and missing ones simply leave the value without a tab.
        for (li_index = (PBInt)1; li_index <= li_valuesupperbound; li_index += (PBInt)(short)1) {
            if (li_index > 1)
                ls_valuesdescr += ",";
            ls_value = (PBString)as_values[(PBLong)li_index];
            // Null values are written as empty strings so that the item positions stay intact.
            if (PBSystemFunctions.IsNull(ls_value))
                ls_value = (PBString)"";
            ls_valuesdescr += ls_value;
            if (li_index <= li_descrupperbound)
                if ((PBString)as_descr[(PBLong)li_index] != (PBString)"") {
                    // Commas inside a description are encoded as ":;:" so they do not split the
                    // list. For values ("a","b") and descriptions ("x,y"), the stored text is
                    // "a\tx:;:y,b".
                    ls_descr = ln_string.of_globalreplace((PBString)as_descr[(PBLong)li_index], ",", ":;:");
                    ls_valuesdescr += "\t" + ls_descr;
                }
        }
        li_rc = this.of_atkeyput((PBString)"SET_LIST_" + as_key, ls_valuesdescr, true);
        return li_rc;
    }
    /// <summary>
    /// Same column key as of_getcolumn, without a row. An empty description selects the overload
    /// that writes no tab.
    /// </summary>
    public virtual PBInt of_definecolumn([PBReadOnly] PBString as_id, [PBReadOnly] PBString as_col, [PBReadOnly] PBString as_value, [PBReadOnly] PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        if ((PBBoolean)(as_desc == (PBString)"")) {
            li_rc = this.of_define(as_id + "%%" + PBSystemFunctions.Lower(as_col), as_value);
        } else {
            li_rc = this.of_define(as_id + "%%" + PBSystemFunctions.Lower(as_col), as_value, as_desc);
        }
        return li_rc;
    }
    /// <summary>
    /// Key descriptions for a column are stored under "DES_KEY_COL_" + key + "%%" + lower-cased
    /// column. These are not "SET_" keys, so of_get never reaches them.
    /// </summary>
    public virtual PBInt of_definekeydescription(PBString as_key, PBString as_col, PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_value))
            as_value = (PBString)"";
        li_rc = this.of_atkeyput((PBString)"DES_KEY_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col), as_value, true);
        return li_rc;
    }
    public virtual PBInt of_definekeydescription(PBString as_key, PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_value))
            as_value = (PBString)"";
        li_rc = this.of_atkeyput("DES_KEY_" + as_key, (PBString)as_value, true);
        return li_rc;
    }
    /// <summary>
    /// Value descriptions for a column use the "DES_VAL_COL_" prefix with the same key and column
    /// layout as the key descriptions. of_getalldescriptions pairs the two.
    /// </summary>
    public virtual PBInt of_definevaluedescription(PBString as_key, PBString as_col, PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_desc))
            as_desc = (PBString)"";
        li_rc = this.of_atkeyput((PBString)"DES_VAL_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col), (PBString)as_desc, true);
        return li_rc;
    }
    public virtual PBInt of_definevaluedescription(PBString as_key, PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        if (PBSystemFunctions.IsNull(as_value))
            as_value = (PBString)"";
        li_rc = this.of_atkeyput("DES_VAL_" + as_key, (PBString)as_value, true);
        return li_rc;
    }
    /// <summary>
    /// Walks every dictionary pair and collects each "DES_KEY_" entry together with its matching
    /// "DES_VAL_" entry. The pairs go into the two arrays at the same index, counting from 1. The
    /// arrays are not cleared first, and the method always returns ok.
    /// </summary>
    public virtual PBInt of_getalldescriptions_2_1718855842([PBArray(typeof(PBString))]
ref PBArray as_keydes, [PBArray(typeof(PBString))]
ref PBArray as_valuedes) {
        PBInt li_rc = PBInt.DefaultValue;
        PBString ls_key = PBString.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_col = PBString.DefaultValue;
        PBLong li_index = PBLong.DefaultValue;
        PBLong li_rowvalue = PBLong.DefaultValue;
        PBLong li_rowpos = PBLong.DefaultValue;
        li_rc = c__const.ok;
        if ((PBLong)this.of_getfirstpair(ref ls_key, ref ls_value) == c__const.ok) {
            li_index = 0;
            do {
                // Only key descriptions drive the index. A value description without a key
                // description is never listed.
                if (PBSystemFunctions.Left(ls_key, 8) == (PBString)"DES_KEY_") {
                    ls_key = PBSystemFunctions.Mid(ls_key, 9);
                    li_index++;
                    // Column entries look like "COL_" + key + "%%" + column. For "COL_K%%name",
                    // the key becomes "K" and the column becomes "name".
                    if (PBSystemFunctions.Left(ls_key, 4) == (PBString)"COL_") {
                        ls_key = PBSystemFunctions.Mid(ls_key, 5);
                        li_rowpos = PBSystemFunctions.Pos(ls_key, (PBString)"%%");
                        ls_col = PBSystemFunctions.Mid(ls_key, li_rowpos + 2);
                        ls_key = PBSystemFunctions.Left(ls_key, li_rowpos - 1);
                        as_keydes[as_keydes.Extend((int)li_index)] = ls_value;
                        // Looks up the matching value description. If it is missing or null, an
                        // empty string is stored so that the two arrays stay aligned.
                        li_rowvalue = (PBLong)this.of_getvaluedescription(ls_key, ls_col, ref ls_value);
                        if (li_rowvalue == c__const.error)
                            ls_value = (PBString)"";
                        if (PBSystemFunctions.IsNull(ls_value))
                            ls_value = (PBString)"";
                        as_valuedes[as_valuedes.Extend((int)li_index)] = ls_value;
                    } else {
                        as_keydes[as_keydes.Extend((int)li_index)] = ls_value;
                        li_rowvalue = (PBLong)this.of_getvaluedescription(ls_key, ref ls_value);
                        if (li_rowvalue == c__const.error)
                            ls_value = (PBString)"";
                        if (PBSystemFunctions.IsNull(ls_value))
                            ls_value = (PBString)"";
                        as_valuedes[as_valuedes.Extend((int)li_index)] = ls_value;
                    }
                }
            } while ((PBLong)this.of_getnextpair(ref ls_key, ref ls_value) == c__const.ok);
        }
        return li_rc;
    }
    public virtual PBInt of_getkeydescription(PBString as_key, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_lookup("DES_KEY_" + as_key, ref as_desc);
        return li_rc;
    }
    public virtual PBInt of_getkeydescription(PBString as_key, PBString as_col, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_lookup((PBString)"DES_KEY_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col), ref as_desc);
        return li_rc;
    }
    public virtual PBInt of_getvaluedescription(PBString as_key, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_lookup("DES_VAL_" + as_key, ref as_desc);
        return li_rc;
    }
    public virtual PBInt of_getvaluedescription(PBString as_key, PBString as_col, ref PBString as_desc) {
        PBInt li_rc = PBInt.DefaultValue;
        li_rc = this.of_lookup((PBString)"DES_VAL_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col), ref as_desc);
        return li_rc;
    }
    public virtual PBBoolean of_haskeydescription(PBString as_key) {
        return this.of_haskey("DES_KEY_" + as_key);
    }
    public virtual PBBoolean of_haskeydescription(PBString as_key, PBString as_col) {
        return this.of_haskey((PBString)"DES_KEY_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col));
    }
    public virtual PBBoolean of_hasvaluedescription(PBString as_key) {
        return this.of_haskey("DES_VAL_" + as_key);
    }
    public virtual PBBoolean of_hasvaluedescription(PBString as_key, PBString as_col) {
        return this.of_haskey((PBString)"DES_VAL_COL_" + as_key + "%%" + PBSystemFunctions.Lower(as_col));
    }
    /// <summary>
    /// When a generic write is pending, it removes any plain entry under the same key and stores
    /// kind + "_" + value under "GENERIC_" + key. It then clears the pending state, so only one
    /// write is affected. Every other write passes straight to the base dictionary.
    /// </summary>
    public override PBInt of_atkeyput([PBReadOnly] PBString as_key, [PBReadOnly] PBString as_value, PBBoolean ab_add) {
        PBInt li_rc = PBInt.DefaultValue;
        if (this.ib_nextentryisgeneric) {
            // Removing the plain key is what lets of_get reach the generic entry, because of_get
            // tries the plain key first.
            this.of_removekey(as_key);
            li_rc = (PBInt)base.of_atkeyput((PBString)generic + as_key, (PBString)this.is_genkind + "_" + as_value, ab_add);
            this.ib_nextentryisgeneric = false;
            this.is_genkind = "";
        } else {
            li_rc = (PBInt)base.of_atkeyput(as_key, as_value, ab_add);
        }
        return li_rc;
    }
    /// <summary>
    /// Returns the previous setting, so a caller can switch interpretation off for a while and
    /// restore it afterwards.
    /// </summary>
    public virtual PBBoolean of_setinterpretgenericvalues(PBBoolean ab_interpret) {
        PBBoolean lb_rc = PBBoolean.DefaultValue;
        lb_rc = this.ib_interpretgenericvalues;
        this.ib_interpretgenericvalues = ab_interpret;
        return lb_rc;
    }
    public virtual PBBoolean of_interpretgenericvalues() {
        return this.ib_interpretgenericvalues;
    }
    /// <summary>
    /// Decodes one generic value of the form two-character type, one separator character, then the
    /// value with an optional tab and description. The type selects one of the datetime service's
    /// decode calls. It returns ok only when a decode happened, but the prefix is stripped in every
    /// case.
    /// </summary>
    public virtual PBInt of_interpretvalue([PBReadOnly] PBString as_key, ref PBString as_value) {
        PBInt li_rc = PBInt.DefaultValue;
        PBDateTime ldt_dateortime = PBDateTime.DefaultValue;
        PBLong ll_month = PBLong.DefaultValue;
        PBLong ll_year = PBLong.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBLong ll_tabpos = PBLong.DefaultValue;
        PBString ls_value = PBString.DefaultValue;
        PBString ls_descr = PBString.DefaultValue;
        PBString ls_type = PBString.DefaultValue;
        li_rc = c__const.error;
        ls_type = (PBString)PBSystemFunctions.Left(as_value, 2);
        // Everything from the fourth character on is kept, so the type and its separator are gone
        // even if no branch below matches.
        as_value = (PBString)PBSystemFunctions.Mid(as_value, 4);
        if (ls_type == c__def.dt) {
            ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, (PBString)" ");
            ll_tabpos = (PBLong)PBSystemFunctions.Pos(as_value, (PBString)"\t");
            // For dates, the value ends at the first space or the first tab, whichever comes
            // earlier. The rest, including that separator, is kept as the description.
            if (ll_tabpos > 0 & (ll_pos == 0 | ll_tabpos < ll_pos)) {
                ll_pos = ll_tabpos;
            }
            if (ll_pos > 0) {
                ls_value = (PBString)PBSystemFunctions.Left(as_value, ll_pos - 1);
                ls_descr = (PBString)PBSystemFunctions.Mid(as_value, ll_pos);
            } else {
                ls_value = as_value;
                ls_descr = (PBString)"";
            }
            if (PBSystemFunctions.IsDate(ls_value)) {
                ldt_dateortime = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_decodedatetime(
                    PBSystemFunctions.DateTime(PBSystemFunctions.Date(ls_value)));
                // A decoded date equal to what Date gives for an unparsable string is not
                // accepted, and as_value then stays undecoded.
                if (PBSystemFunctions.Date(ldt_dateortime) != PBSystemFunctions.Date("invalid")) {
                    // Rewrites the date as yyyy-mm-dd and puts the kept description back with its
                    // leading tab or space. of_get can then still split off the description.
                    ls_value = PBSystemFunctions.String(PBSystemFunctions.Date(ldt_dateortime), "yyyy-mm-dd");
                    as_value = ls_value + ls_descr;
                    li_rc = c__const.ok;
                }
            }
        }
        else if (ls_type == c__def.jj) {
            ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, (PBString)"\t");
            if (ll_pos > 0) {
                ls_value = (PBString)PBSystemFunctions.Left(as_value, ll_pos - 1);
                ls_descr = (PBString)PBSystemFunctions.Mid(as_value, ll_pos);
            }
            else {
                ls_value = as_value;
                ls_descr = (PBString)"";
            }
            // Only negative numbers are decoded, and their absolute value is passed to the
            // service. For the text "-2\tlabel", the service gets 2, and its result n gives
            // "n\tlabel". Non-negative values stay as they are.
            if (PBSystemFunctions.Long(ls_value) < 0) {
                ll_year = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_decodeyear(
                    (PBInt)(PBSystemFunctions.Long(ls_value) * -1));
                as_value = (PBString)(PBSystemFunctions.String(ll_year) + ls_descr);
                li_rc = c__const.ok;
            }
        }
        else if (ls_type == c__def.mm) {
            ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, (PBString)"\t");
            if (ll_pos > 0) {
                ls_value = (PBString)PBSystemFunctions.Left(as_value, ll_pos - 1);
                ls_descr = (PBString)PBSystemFunctions.Mid(as_value, ll_pos);
            }
            else {
                ls_value = as_value;
                ls_descr = (PBString)"";
            }
            if (PBSystemFunctions.Long(ls_value) < 0) {
                ll_month = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_decodemonth(
                    PBSystemFunctions.Long(ls_value) * -1);
                as_value = (PBString)(PBSystemFunctions.String(ll_month) + ls_descr);
                li_rc = c__const.ok;
            }
        }
        else if (ls_type == c__def.dd) {
            ll_pos = (PBLong)PBSystemFunctions.Pos(as_value, (PBString)"\t");
            if (ll_pos > 0) {
                ls_value = (PBString)PBSystemFunctions.Left(as_value, ll_pos - 1);
                ls_descr = (PBString)PBSystemFunctions.Mid(as_value, ll_pos);
            }
            else {
                ls_value = as_value;
                ls_descr = (PBString)"";
            }
            if (PBSystemFunctions.Long(ls_value) < 0) {
                ll_month = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_decodeday(
                    (PBInt)(PBSystemFunctions.Long(ls_value) * -1));
                as_value = (PBString)(PBSystemFunctions.String(ll_month) + ls_descr);
                li_rc = c__const.ok;
            }
        }
        return li_rc;
    }
    /// <summary>
    /// Arms a one-shot flag. The next of_atkeyput on this object, from any define method, stores
    /// its value as generic with this kind.
    /// </summary>
    public virtual void of_setnextentrygeneric(PBString as_genkind) {
        this.ib_nextentryisgeneric = true;
        this.is_genkind = as_genkind;
    }
    /// <summary>
    /// For keys ending in "JAHR" (in any case), it shifts the year by a month offset derived from a
    /// matching generic month entry. It always returns ok, and as_year is unchanged unless every
    /// condition holds.
    /// </summary>
    public virtual PBInt of_interpretyearwithgenericmonth(PBString as_key, ref PBString as_year) {
        PBBoolean lb_dummy = PBBoolean.DefaultValue;
        PBBoolean lb_ok = PBBoolean.DefaultValue;
        PBDateTime ldt_month = PBDateTime.DefaultValue;
        PBInt li_rc = PBInt.DefaultValue;
        PBLong ll_year = PBLong.DefaultValue;
        PBLong ll_monthadd = PBLong.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBString ls_key = PBString.DefaultValue;
        PBString ls_month = PBString.DefaultValue;
        PBString ls_type = PBString.DefaultValue;
        PBString ls_valueyear = PBString.DefaultValue;
        li_rc = c__const.ok;
        ls_valueyear = as_year;
        if (PBSystemFunctions.Upper(PBSystemFunctions.Right(as_key, 4)) == (PBString)"JAHR") {
            // The base name is the key without its last four characters. The four suffixes below
            // are tried in order and the first hit wins. Only "GENERIC_" entries are searched.
            ls_key = generic + "SET_" + PBSystemFunctions.Left(as_key, PBSystemFunctions.Len(as_key) - 4) + "MONAT";
            if ((PBLong)this.of_lookup(ls_key, ref ls_month) == c__const.ok) {
                lb_dummy = true;
            }
            if (!lb_dummy) {
                ls_key = generic + "SET_" + PBSystemFunctions.Left(as_key, PBSystemFunctions.Len(as_key) - 4) + "monat";
                if ((PBLong)this.of_lookup(ls_key, ref ls_month) == c__const.ok) {
                    lb_dummy = true;
                }
            }
            if (!lb_dummy) {
                ls_key = generic + "SET_" + PBSystemFunctions.Left(as_key, PBSystemFunctions.Len(as_key) - 4) + "MON";
                if ((PBLong)this.of_lookup(ls_key, ref ls_month) == c__const.ok) {
                    lb_dummy = true;
                }
            }
            if (!lb_dummy) {
                ls_key = generic + "SET_" + PBSystemFunctions.Left(as_key, PBSystemFunctions.Len(as_key) - 4) + "mon";
                if ((PBLong)this.of_lookup(ls_key, ref ls_month) == c__const.ok) {
                    lb_dummy = true;
                }
            }
        }
        if (lb_dummy) {
            // The month entry is read raw, so its description is cut off at the tab. Its
            // two-character type and separator are stripped here by hand.
            ll_pos = (PBLong)PBSystemFunctions.Pos(ls_month, (PBString)"\t");
            if (ll_pos > 0) {
                ls_month = (PBString)PBSystemFunctions.Left(ls_month, ll_pos - 1);
            }
            ls_type = (PBString)PBSystemFunctions.Left(ls_month, 2);
            ls_month = (PBString)PBSystemFunctions.Mid(ls_month, 4);
            // Only a negative month value of the month type triggers the adjustment, matching the
            // negative-means-decode rule in of_interpretvalue.
            if (ls_type == c__def.mm & PBSystemFunctions.Long(ls_month) < 0) {
                lb_ok = true;
            }
        }
        if (lb_ok) {
            ll_year = (PBLong)PBSystemFunctions.Long(ls_valueyear);
            // The reference date is day 1 of the current month in the stored year. The service
            // returns the year offset through ll_monthadd; for example, an offset of -1 turns year
            // N into N-1.
            ldt_month = (PBDateTime)PBSystemFunctions.DateTime(PBSystemFunctions.Date((PBInt)ll_year, PBSystemFunctions.Month(PBSystemFunctions.Today()), 
                1));
            if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_decodemonth(PBSystemFunctions.Long(ls_month) * -1, 
                ldt_month, ref ll_monthadd) != c__const.error) {
                ls_valueyear = PBSystemFunctions.String(ll_year + ll_monthadd);
            }
        }
        as_year = ls_valueyear;
        return li_rc;
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    [PBEvent("documentation")]
    public override void documentation() {
        base.documentation();
    }
    [PBEvent("constructor")]
    [PBEventToken(PBEventTokens.pbm_constructor)]
    public override PBLong constructor() {
        // Sets string lengths after the base constructor and turns interpretation on, so a new
        // dictionary decodes generic entries by default. It returns 0 whatever the base returned.
        PBLong li_rc = PBLong.DefaultValue;
        li_rc = base.constructor();
        this.of_setstringlengths(100, 2000);
        this.of_setinterpretgenericvalues(true);
        return 0;
    }
    /// <summary>
    /// Forwards to of_get_3_1718855842 on the object passed in, which need not be this one.
    /// </summary>
    public PBInt of_get_3_1718855842_3_n_sys_de562879617(c__n_sys_definedictionary this__object, PBString as_key, ref PBArray as_values, 
        ref PBArray as_descr) {
        PBInt li_rc = this__object.of_get_3_1718855842(as_key, ref as_values, ref as_descr);
        return li_rc;
    }
    /// <summary>
    /// Resets the generic state before _init, so no write is marked generic at start.
    /// </summary>
    public c__n_sys_definedictionary() {
        this.ib_interpretgenericvalues = PBBoolean.DefaultValue;
        this.ib_nextentryisgeneric = PBBoolean.DefaultValue;
        this.is_genkind = PBString.DefaultValue;
        this._init();
    }
    /// <summary>
    /// If the PBAny wraps an unbounded any array, a new dictionary is filled from it, and null is
    /// returned when FromUnboundedAnyArray reports no success. Otherwise the wrapped value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__n_sys_definedictionary(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray pb_temp_array_0 = (PBUnboundedAnyArray)v.Value;
            c__n_sys_definedictionary to = new c__n_sys_definedictionary();
            if (to.FromUnboundedAnyArray(pb_temp_array_0) > 0) {
                return to;
            } else {
                return null;
            }
        } else {
            return (c__n_sys_definedictionary)v.Value;
        }
    }
    static c__n_sys_definedictionary() {
        generic = (PBString)"GENERIC_";
    }
}
