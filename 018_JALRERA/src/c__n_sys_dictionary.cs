/*
 * Keeps key/value pairs in the rows of a datastore whose column 1 holds the key and column 2 the
 * value, and finds a key by building a DataWindow Find expression from it. ue_getparameter must
 * run first: it creates the datastore, loads d_sys_Dictionary and, given four integer parameters,
 * retypes both columns through of_definetypes and of_gettypename before recreating it. of_add
 * inserts each new pair at row 1, so the newest pair comes first until of_sort reorders rows to
 * match a list box. ii_curpair is the cursor shared by of_getfirstpair and of_getnextpair, and
 * every typed of_lookup overload goes through the PBAny one and then checks the value's class.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

partial class c__n_sys_dictionary : c__n_sys  {
    /// <summary>
    /// Backing store for the pairs: column 1 (s_key) is the key and column 2 (s_value) the value.
    /// It is created in ue_getparameter and destroyed in the destructor, so every other method
    /// assumes ue_getparameter has already run.
    /// </summary>
    protected c__ds_sys_multisource ids_dict;
    /// <summary>
    /// Row number of the last pair handed out by iteration; of_getfirstpair sets it to 0 so that
    /// the increment in of_getnextpair lands on row 1.
    /// </summary>
    protected PBInt ii_curpair;
    public virtual PBInt n_sys_dictionary() {
        return (PBInt) c__const.ok;
    }
    public virtual PBInt of_clear() {
        return ids_dict.Reset();
    }
    /// <summary>
    /// Turns a type code into the column type text spliced into the datawindow syntax by
    /// of_definetypes. Only decimal and string use ai_len; the others ignore it, and an
    /// unrecognised code yields an empty string.
    /// </summary>
    public virtual PBString of_gettypename(PBInt ai_type, PBInt ai_len) {
        PBString ls_procname =  "n_sys_dictionary::of_GetTypeName";
        PBString ls_typename =  "";
        if (ai_type == (PBInt) c__types.@char) {
            ls_typename =  "char(1)";
        } else if (ai_type == (PBInt) c__types.date) {
            ls_typename =  "date";
        } else if (ai_type == (PBInt) c__types.datetime) {
            ls_typename =  "datetime";
        } else if (ai_type == (PBInt) c__types.@decimal) {
            ls_typename =  "decimal";
            // The length becomes the precision, e.g. decimal with ai_len 2 gives "decimal(2)".
            ls_typename = ls_typename + "(" + PBSystemFunctions.String((PBAny )ai_len) + ")";
        } else if (ai_type == (PBInt) c__types.@double) {
            ls_typename =  "number";
        } else if (ai_type == (PBInt) c__types.integer) {
            // Integer and long share the "long" column type, and uint and ulong share "ulong"
            // below, so a value read back from such a column is of class long or ulong; the PBInt
            // and PBUInt lookups accept either for that reason.
            ls_typename =  "long";
        } else if (ai_type == (PBInt) c__types.@long) {
            ls_typename =  "long";
        } else if (ai_type == (PBInt) c__types.real) {
            ls_typename =  "real";
        } else if (ai_type == (PBInt) c__types.@string) {
            ls_typename =  "char";
            // A string of length 40 becomes "char(40)", whereas the char type is always "char(1)".
            ls_typename = ls_typename + "(" + PBSystemFunctions.String((PBAny )ai_len) + ")";
        } else if (ai_type == (PBInt) c__types.time) {
            ls_typename =  "time";
        } else if (ai_type == (PBInt) c__types.@uint) {
            ls_typename =  "ulong";
        } else if (ai_type == (PBInt) c__types.@ulong) {
            ls_typename =  "ulong";
        } else {
            // Unknown codes are reported through the application error object with the code as
            // argument, and the empty string is returned to the caller.
            c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror (this, ls_procname, "LZS-E-WRONGDICTTYPE", (PBAny) ai_type);
        }
        return ls_typename;
    }
    /// <summary>
    /// Row numbers start at 1, so any result of 0 (not found) or below counts as absent.
    /// </summary>
    public virtual PBBoolean of_haskey([PBReadOnly] PBAny aa_key) {
        return of_getkeyrow(aa_key) > 0;
    }
    public virtual PBLong of_getkeyrow([PBReadOnly] PBAny aa_key) {
        PBLong ll_row =  0L;
        PBString sFind;
        // The key is rendered as a DataWindow literal, e.g. the string abc gives s_key="abc" and
        // the number 5 gives s_key=5.
        sFind = "s_key=" + of_getasdwstring(aa_key);
        // Searches all rows from the first to the last and returns the first match, so of_add's
        // duplicate check keeps one row per key.
        ll_row = ids_dict.Find (sFind, 1, ids_dict.RowCount());
        return ll_row;
    }
    /// <summary>
    /// Returns the error code when the key is absent; otherwise the result of DeleteRow on the
    /// key's row.
    /// </summary>
    public virtual PBInt of_removekey([PBReadOnly] PBAny aa_key) {
        PBLong ll_row =  0L;
        PBInt li_return =  (PBInt) c__const.error;
        ll_row = of_getkeyrow(aa_key);
        if (ll_row > 0) {
            li_return = ids_dict.DeleteRow (ll_row);
        }
        return li_return;
    }
    /// <summary>
    /// Produces the text form of a value for use inside a Find expression, as used for keys in
    /// of_getkeyrow and for list box items in of_sort.
    /// </summary>
    public virtual PBString of_getasdwstring([PBReadOnly] PBAny aa_value) {
        PBDate ldt_value;
        PBDateTime ldtm_value;
        PBString ls_value =  "";
        PBString ls_return =  "";
        PBString ls_class;
        ls_class = PBSystemFunctions.ClassName(aa_value);
        if (ls_class == c__types.s_string) {
            ls_value = (PBString ) aa_value;
            // Tildes are doubled before quotes are escaped; in the reverse order the tilde added
            // in front of each quote would be doubled too. Example: a"b~c becomes a"b~~c, then
            // a~"b~~c, returned as "a~"b~~c".
            if (PBSystemFunctions.Pos(ls_value, "~") > 0) {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace (ls_value, "~", "~~");
            }
            if (PBSystemFunctions.Pos(ls_value, "\"") > 0) {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace (ls_value, "\"", "~\"");
            }
            ls_return = "\"" + ls_value + "\"";
        } else if (ls_class == c__types.s_date) {
            ldt_value = (PBDate ) aa_value;
            // Dates and datetimes are formatted by the conversion service rather than String().
            ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring (ldt_value);
        } else if (ls_class == c__types.s_datetime) {
            ldtm_value = (PBDateTime ) aa_value;
            ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring (ldtm_value);
        } else {
            ls_return = PBSystemFunctions.String(aa_value);
        }
        return ls_return;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBAny aa_value) {
        PBLong ll_row =  0L;
        PBInt li_return =  0;
        ll_row = of_getkeyrow(aa_key);
        if (ll_row > 0) {
            // Reads column 2 of the found row through the data property of the datastore, giving
            // the value as stored, whatever its column type.
            aa_value = ((PBExtObject) ids_dict.Object)["data", new PBUInt(2), (PBArray) new PBUnboundedLongArray(new PBLong[] { ll_row, new PBLong(2) }), PBBoolean.True] ;
            li_return = (PBInt ) (c__const.ok);
        } else {
            li_return = (PBInt ) (c__const.error);
        }
        return li_return;
    }
    public virtual PBInt of_addtextdata([PBReadOnly] PBString as_filename) {
        return ids_dict.of_addtextdata (as_filename);
    }
    public virtual PBLong of_adddwdata([PBReadOnly] PBString as_dwobjectname) {
        return ids_dict.of_adddwdata (as_dwobjectname);
    }
    public virtual PBLong of_addtabledata(c__tr_sys atr_db, [PBReadOnly] PBString as_tablename) {
        return ids_dict.of_addtabledata (atr_db, as_tablename);
    }
    /// <summary>
    /// Each typed overload fetches the value through the PBAny lookup and assigns it only when its
    /// class name matches the expected type; on a missing key or a class mismatch it returns the
    /// error code and leaves the out argument as it was.
    /// </summary>
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBString as_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_string) {
                as_value = (PBString ) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBDate adt_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_date) {
                adt_value = (PBDate) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBDateTime adtm_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_datetime) {
                adtm_value = (PBDateTime) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBTime at_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_time) {
                at_value = (PBTime) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBULong aul_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_ulong) {
                aul_value = (PBULong) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBDouble ad_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_double) {
                ad_value = (PBDouble) la_variant0;
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    /// <summary>
    /// Accepts long or ulong values, since integer columns are created as long; the value goes
    /// through a PBULong before being narrowed to PBInt.
    /// </summary>
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBInt ai_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        PBString ls_class;
        PBULong ll_value =  0UL;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            ls_class = PBSystemFunctions.ClassName(la_variant0);
            if (ls_class == c__types.s_long || ls_class == c__types.s_ulong) {
                ll_value = (PBULong) la_variant0;
                ai_value = (PBInt ) (ll_value);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBUInt aui_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        PBString ls_class;
        PBULong ll_value =  0UL;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            ls_class = PBSystemFunctions.ClassName(la_variant0);
            if (ls_class == c__types.s_long || ls_class == c__types.s_ulong) {
                ll_value = (PBULong) la_variant0;
                // As for PBInt, both long and ulong values pass through a PBULong and are then
                // narrowed to PBUInt.
                aui_value = (PBUInt) ( ll_value);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBLong al_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_long) {
                al_value = (PBLong) ( la_variant0);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBDecimal adec_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_dec) {
                // The decimal is copied into the caller's existing variable through AssignFrom
                // instead of being reassigned.
                adec_value.AssignFrom( (PBDecimal) la_variant0);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBReal ar_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_real) {
                ar_value = (PBReal ) ( la_variant0);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    public virtual PBInt of_lookup([PBReadOnly] PBAny aa_key, ref PBChar ach_value) {
        PBAny la_variant0 =  PBAny.DefaultValue;
        PBInt li_ret =  (PBInt) c__const.ok;
        li_ret = of_lookup (aa_key, ref la_variant0);
        if (li_ret == c__const.ok) {
            // A char is read from a value of class string, because char columns come back as
            // strings.
            if (PBSystemFunctions.ClassName(la_variant0) == c__types.s_string) {
                ach_value = (PBChar) ( la_variant0);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    /// <summary>
    /// Restarts iteration at row 1; follow it with repeated of_getnextpair calls until one returns
    /// the error code.
    /// </summary>
    public virtual PBInt of_getfirstpair(ref PBAny aa_key, ref PBAny aa_value) {
        PBInt li_ret =  0;
        ii_curpair = 0;
        li_ret = of_getnextpair (ref aa_key, ref aa_value);
        return li_ret;
    }
    /// <summary>
    /// Number of pairs, one per datastore row.
    /// </summary>
    public virtual PBLong of_count() {
        return ids_dict.RowCount();
    }
    /// <summary>
    /// Random access by row: returns the key and value of row al_index in the datastore's current
    /// order, without touching the iteration cursor.
    /// </summary>
    public virtual PBInt of_pairat(PBLong al_index, ref PBAny aa_key, ref PBAny aa_value) {
        PBInt li_ret =  0;
        if (al_index <= ids_dict.RowCount()) {
            aa_key = ((PBExtObject) ids_dict.Object)["data", new PBUInt(2), (PBArray) new PBUnboundedLongArray(new PBLong[] { al_index, new PBLong(1) }), PBBoolean.True] ;
            aa_value = ((PBExtObject) ids_dict.Object)["data", new PBUInt(2), (PBArray) new PBUnboundedLongArray(new PBLong[] { al_index, new PBLong(2) }), PBBoolean.True] ;
            li_ret = (PBInt ) (c__const.ok);
        } else {
            li_ret = (PBInt ) (c__const.error);
        }
        return li_ret;
    }
    /// <summary>
    /// Advances the shared cursor and returns the key and value at the new row, so the pairs come
    /// back in row order, newest additions first.
    /// </summary>
    public virtual PBInt of_getnextpair(ref PBAny aa_key, ref PBAny aa_value) {
        PBInt li_ret =  0;
        ii_curpair = ii_curpair + 1;
        // Past the last row the error code is returned, but the cursor keeps growing with each
        // call until of_getfirstpair resets it.
        if ((PBLong) ii_curpair <= ids_dict.RowCount()) {
            aa_key = ((PBExtObject) ids_dict.Object)["data", new PBUInt(2), (PBArray) new PBUnboundedLongArray(new PBLong[] { (PBLong) ii_curpair, new PBLong(1) }), PBBoolean.True] ;
            aa_value = ((PBExtObject) ids_dict.Object)["data", new PBUInt(2), (PBArray) new PBUnboundedLongArray(new PBLong[] { (PBLong) ii_curpair, new PBLong(2) }), PBBoolean.True] ;
            li_ret = (PBInt ) (c__const.ok);
        } else {
            li_ret = (PBInt ) (c__const.error);
        }
        return li_ret;
    }
    /// <summary>
    /// Passes false, so this form only overwrites existing keys and returns the error code for an
    /// absent one.
    /// </summary>
    public virtual PBInt of_atkeyput([PBReadOnly] PBAny aa_key, [PBReadOnly] PBAny aa_value) {
        return of_atkeyput (aa_key, aa_value, new PBBoolean(false));
    }
    /// <summary>
    /// Overwrites the value of an existing key in place; an absent key is added through of_add only
    /// when ab_add is true.
    /// </summary>
    public virtual PBInt of_atkeyput([PBReadOnly] PBAny aa_key, [PBReadOnly] PBAny aa_value, PBBoolean ab_add) {
        PBInt li_ret =  (PBInt) c__const.error;
        PBLong ll_row =  0L;
        ll_row = of_getkeyrow(aa_key);
        if (ll_row > 0) {
            ids_dict.SetItem (ll_row, 2, aa_value);
            li_ret = (PBInt ) (c__const.ok);
        } else {
            if (ab_add) {
                li_ret = of_add (aa_key, aa_value);
            } else {
                li_ret = (PBInt ) (c__const.error);
            }
        }
        return li_ret;
    }
    /// <summary>
    /// Retypes the two dictionary columns: it edits the datawindow syntax of the current data
    /// object and recreates the datastore from it, which drops any rows already held.
    /// </summary>
    public virtual PBInt of_definetypes(PBInt ai_keytype, PBInt ai_keytypelen, PBInt ai_valuetype, PBInt ai_valuetypelen) {
        PBString ls_syntax;
        PBString ls_type =  "(type=";
        PBInt li_ret =  (PBInt) c__const.ok;
        PBLong ll_start =  0L;
        PBLong ll_len =  0L;
        // Reads the full syntax text of the current datawindow through the datastore's object
        // property.
        ls_syntax = (PBString ) ((PBExtObject) ((PBExtObject) ids_dict.Object) ["datawindow", PBBoolean.False].Value)["syntax", PBBoolean.True];
        ll_start = PBSystemFunctions.Pos(ls_syntax, ls_type);
        ll_start = ll_start + PBSystemFunctions.Len(ls_type);
        // The type text runs from just after the first "(type=" to the next space, e.g. in
        // "(type=char(10) update" the text char(10) is replaced with the key's type name.
        ll_len = PBSystemFunctions.Pos(ls_syntax, " ", ll_start) - ll_start;
        ls_syntax = PBSystemFunctions.Replace(ls_syntax, ll_start, ll_len, of_gettypename(ai_keytype, ai_keytypelen));
        // An empty result from Replace is treated as failure and the datastore is left as it was.
        if (ls_syntax == "") {
            li_ret = (PBInt ) (c__const.error);
        } else {
            // Searching again from the start of the first replacement skips the key column and
            // finds the second "(type=", which therefore must belong to the value column.
            ll_start = PBSystemFunctions.Pos(ls_syntax, ls_type, ll_start);
            ll_start = ll_start + PBSystemFunctions.Len(ls_type);
            ll_len = PBSystemFunctions.Pos(ls_syntax, " ", ll_start) - ll_start;
            ls_syntax = PBSystemFunctions.Replace(ls_syntax, ll_start, ll_len, of_gettypename(ai_valuetype, ai_valuetypelen));
            if (ls_syntax == "") {
                li_ret = (PBInt ) (c__const.error);
            } else {
                // Create rebuilds the datastore from the edited syntax and its return code becomes
                // the result.
                li_ret = ids_dict.Create (ls_syntax);
            }
        }
        return li_ret;
    }
    /// <summary>
    /// Adds only when the key is absent; a duplicate key returns the error code without any error
    /// report.
    /// </summary>
    public virtual PBInt of_add([PBReadOnly] PBAny aa_key, [PBReadOnly] PBAny aa_value) {
        PBString ls_procname =  "n_sys_dictionary::of_Add";
        PBLong ll_row =  0L;
        PBInt li_ret =  (PBInt) c__const.error;
        if (!of_haskey(aa_key)) {
            // Inserting before row 1 puts the new pair first; any other returned row number is
            // treated as a failure.
            ll_row = ids_dict.InsertRow (1);
            if (ll_row == 1) {
                // The value is only set once the key was stored, and any failure in the insert or
                // either SetItem leads to the error report below.
                li_ret = ids_dict.SetItem (ll_row, 1, aa_key);
                if (li_ret == c__const.ok) {
                    li_ret = ids_dict.SetItem (ll_row, 2, aa_value);
                }
            }
            if (li_ret != c__const.ok) {
                c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror (this, ls_procname, "LZS-E-DICTADDFAILED");
            }
        }
        return li_ret;
    }
    /// <summary>
    /// Reorders the rows so that row i holds the value shown as item i of the list box, e.g. rows
    /// with values b, a, c and items a, b, c: item 1 is found at row 2 and moved before row 1,
    /// giving a, b, c, and no further moves are needed.
    /// </summary>
    public virtual PBInt of_sort(PBListBox alb_display) {
        PBLong ll_max =  0L;
        PBLong ll_index =  0L;
        PBLong ll_find =  0L;
        PBLong li_ret =  0L;
        PBString ls_item;
        li_ret = c__const.ok;
        ll_max = (PBLong ) (alb_display.TotalItems());
        for (ll_index = 1; ll_index <= ll_max ; ll_index++) {
            ls_item = alb_display.Text ((PBInt) ll_index);
            // Matches on the value column, not the key, using the same literal form as the key
            // search.
            ll_find = ids_dict.Find ("s_value = " + of_getasdwstring((PBAny) ls_item), 1, ids_dict.RowCount());
            // An item with no matching value stops the loop and returns the error code, leaving
            // the rows partly reordered.
            if (ll_find <= 0) {
                li_ret = c__const.error;
                break;
            }
            // Rows above ll_index already hold earlier items, so a match lies at ll_index or below
            // and only needs moving when it is further down.
            if (ll_find > ll_index) {
                ids_dict.RowsMove (ll_find, ll_find, new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore) ids_dict, ll_index, new PBDWBufferValue(PBDWBuffer.Primary));
            }
        }
        return (PBInt) li_ret;
    }
    public override void create() {
        base.create();
    }
    public override void destroy() {
        base.destroy();
    }
    public override PBLong destructor() {
        // Releases the datastore through the global object service before the base destructor
        // runs.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy (ids_dict);
        base.destructor();
        return new PBLong(0);
    }
    public override void documentation() {
    }
    /// <summary>
    /// Initialises the dictionary: it always creates the datastore and loads d_sys_Dictionary, then
    /// applies the column types only when the message holds exactly four integers (key type, key
    /// length, value type, value length).
    /// </summary>
    public override PBInt ue_getparameter() {
        PBInt ai_fsrctype =  0;
        PBInt ai_fsrclen =  0;
        PBInt ai_ftrgttype =  0;
        PBInt ai_ftrgtlen =  0;
        PBInt li_ret =  0;
        base.ue_getparameter();
        ids_dict = (c__ds_sys_multisource) (object) c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create (this, "ds_sys_MultiSource");
        ids_dict.DataObject = "d_sys_Dictionary";
        if (c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, "Integer, Integer, Integer, Integer") == c__const.ok) {
            ai_fsrctype = (PBInt ) (c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter (1));
            ai_fsrclen = (PBInt ) (c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter (2));
            ai_ftrgttype = (PBInt ) (c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter (3));
            ai_ftrgtlen = (PBInt ) (c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter (4));
            // The result of of_definetypes is ignored, so ok is returned once the parameters
            // match, even if retyping failed.
            of_definetypes (ai_fsrctype, ai_fsrclen, ai_ftrgttype, ai_ftrgtlen);
            li_ret = (PBInt ) (c__const.ok);
        } else {
            li_ret = (PBInt ) (c__const.error);
        }
        return li_ret;
    }
    public c__n_sys_dictionary () {
        this.ids_dict = default(c__ds_sys_multisource);
        this.ii_curpair = PBInt.DefaultValue;
        _init();
    }
     /// <summary>
     /// Converts a PBAny to a dictionary: an unbounded any array builds a new instance filled
     /// through FromUnboundedAnyArray, returning null if that does not return a positive result;
     /// any other value is cast directly.
     /// </summary>
     public static explicit operator c__n_sys_dictionary (PBAny v){
            c__n_sys_dictionary val;
            if (v.Value is PBUnboundedAnyArray){
                var ao_value = (PBUnboundedAnyArray)v.Value;
                val = new c__n_sys_dictionary();
                if (val.FromUnboundedAnyArray(ao_value) > 0){
                    return val;
                }else{
                    return null;                
                }
            }
            else{
                return (c__n_sys_dictionary )v.Value;
            }
        }
}
