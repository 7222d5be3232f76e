/*
 * Stores a text of any length as several rows under one ID, each row holding one chunk of at most
 * il_blocklen characters and its 1-based position. of_findtextbyid filters the primary buffer to
 * one ID and retrieves from the database only when the filter shows no rows, so rows loaded for
 * earlier IDs stay in the datastore. The two write overloads first move the ID's existing rows to
 * the Delete buffer or discard them, then append new chunk rows. The two read overloads sort by
 * position and join the chunks, either into one string or split on a separator into rows of
 * another datastore. The constructor sets DataObject from the overridable ue_getdataobject before
 * ue_init sets column names and block length, and the update events forward to a timestamp
 * adaptor. No method here calls Update, so written rows reach the database only when the caller
 * updates.
 */
using System;










[Sybase.PowerBuilder.PBGroupAttribute("ds_sys_textobjects", Sybase.PowerBuilder.PBGroupType.DataStore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__ds_sys_textobjects : c__ds_sys_base {
    
    [Sybase.PowerBuilder.PBEventAttribute("ds_sys_textobjects")]
    public virtual Sybase.PowerBuilder.PBInt ds_sys_textobjects() {
        return c__const.ok;
    }
    
    /// <summary>
    /// Sets the defaults that every other method reads: string IDs, the three column names and the
    /// chunk length. The constructor runs it after DataObject and the transaction are set, so a
    /// subclass override can rely on both.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ue_init")]
    public virtual void ue_init() {
        this.ib_numericalid = false;
        this.is_textidcol = "txtId";
        this.is_textposcol = "txtLfd";
        this.is_textcol = "txt";
        // The chunk length depends on the class of the global transaction object, as tested by
        // gobj.of_isa; it is fixed here and not changed again in this class.
        if ((bool)(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_isa(c__sqdataserviceamor3.GetCurrentApplication().sqlca, "tr_sys_DecOdbc"))) {
            this.il_blocklen = 1024;
        }
        else {
            this.il_blocklen = 1900;
        }
    }
    
    /// <summary>
    /// Abstract hook that a subclass must override to name its DataObject; this base version
    /// reports the abstract call and returns an empty string, which the constructor then assigns as
    /// the DataObject.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ue_getdataobject")]
    public virtual Sybase.PowerBuilder.PBString ue_getdataobject() {
        c__sqdataserviceamor3.GetCurrentApplication().error.of_abstractcall(this, "ds_sys_TextObjects::ue_GetDataObject");
        return "";
    }
    
    /// <summary>
    /// Builds the filter expression for one ID, quoting it only for string IDs; for example, ID
    /// "42" gives txtId = 42 when ib_numericalid is true and txtId = '42' otherwise.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ue_getfindexpr")]
    public virtual Sybase.PowerBuilder.PBString ue_getfindexpr([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id) {
        Sybase.PowerBuilder.PBString ls_finds = Sybase.PowerBuilder.PBString.DefaultValue;
        if ((bool)(this.ib_numericalid)) {
            ls_finds = this.is_textidcol + " = " + as_id;
        }
        else {
            ls_finds = this.is_textidcol + " = \'" + as_id + "\'";
        }
        return ls_finds;
    }
    
    /// <summary>
    /// Loads the rows of one ID from the database, passing the ID as the single retrieval argument
    /// and returning the code of the retrieve-and-commit call.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ue_retrievetexts")]
    public virtual Sybase.PowerBuilder.PBLong ue_retrievetexts([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id) {
        Sybase.PowerBuilder.PBArray arr_info = new Sybase.PowerBuilder.PBUnboundedAnyArray();
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        // A null ID is refused before any database work, and the error constant is returned.
        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(as_id))) {
            return c__const.error;
        }
        if ((bool)(this.ib_numericalid)) {
            // For numeric IDs the string is converted with Long so the argument type matches a
            // numeric retrieval argument; the else branch passes the string unchanged.
            long tmp0 = arr_info.Extend(1);
            arr_info[tmp0] = (Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Long(as_id);
            ll_rc = this.of_retrieveandcommit_2_18750221148644743(this, "Einlesen Text " + as_id, arr_info.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)));
        }
        else {
            long tmp1 = arr_info.Extend(1);
            arr_info[tmp1] = as_id;
            ll_rc = this.of_retrieveandcommit_2_18750221148644743(this, "Einlesen Text " + as_id, arr_info.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)));
        }
        return ll_rc;
    }
    
    /// <summary>
    /// Replaces the text of one ID with as_text, split into rows of il_blocklen characters numbered
    /// from 1. It returns ok both when old rows existed and when none were found, since a missing
    /// ID just means a new text.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_settextforid", new string[] {"string", "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Function)]
    public virtual Sybase.PowerBuilder.PBInt of_settextforid([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id, [Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_text) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_start = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_len = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_substr = Sybase.PowerBuilder.PBString.DefaultValue;
        // of_findtextbyid leaves only this ID's rows in the primary buffer, so RowCount below
        // counts only the rows being replaced.
        li_rc = this.of_findtextbyid(as_id);
        if ((bool)(li_rc == c__const.ok)) {
            // Only the first row's status decides the branch. Unchanged rows go to the Delete
            // buffer, so the next update deletes them, and rows already edited are discarded.
            if ((bool)(this.GetItemStatus(1, 0, Sybase.PowerBuilder.PBDWBuffer.Primary) == Sybase.PowerBuilder.PBDWItemStatus.NotModified)) {
                this.RowsMove(1, this.RowCount(), Sybase.PowerBuilder.PBDWBuffer.Primary, (Sybase.PowerBuilder.IPBDataStore)(c__ds_sys_textobjects)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)this), 1, Sybase.PowerBuilder.PBDWBuffer.Delete);
            }
            else {
                this.RowsDiscard(1, this.RowCount(), Sybase.PowerBuilder.PBDWBuffer.Primary);
            }
        }
        else {
            li_rc = c__const.ok;
        }
        // Cuts the text into blocks; with il_blocklen 1900 and a text of 4000 characters, Mid is
        // read at 1, 1901 and 3801, giving rows 1, 2 and 3 of 1900, 1900 and 200 characters.
        ll_start = 1;
        ll_len = Sybase.PowerBuilder.PBSystemFunctions.Len(as_text);
        // A do-while is used, so an empty as_text still yields one row at position 1 with an empty
        // chunk, and the ID keeps a row.
        do {
            ll_rows = ll_rows + 1;
            ls_substr = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_text, ll_start, this.il_blocklen);
            ll_start = ll_start + this.il_blocklen;
            // InsertRow(0) appends at the end of the primary buffer, so the new rows follow any
            // rows of other IDs that the filter hides.
            ll_row = this.InsertRow(0);
            if ((bool)(this.ib_numericalid)) {
                this.SetItem(ll_row, this.is_textidcol, Sybase.PowerBuilder.PBSystemFunctions.Long(as_id));
            }
            else {
                this.SetItem(ll_row, this.is_textidcol, as_id);
            }
            // ll_rows starts at its default of zero and is raised before each insert, so positions
            // run 1, 2, 3 without a gap.
            this.SetItem(ll_row, this.is_textposcol, ll_rows);
            this.SetItem(ll_row, this.is_textcol, ls_substr);
        } while ((bool)(!(ll_start > ll_len)));
        return li_rc;
    }
    
    /// <summary>
    /// Returns ok when at least one row for the ID is visible after filtering, else error. The
    /// filter set here stays active after return, so later RowCount, sort and row reads in the
    /// calling methods see only this ID.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_findtextbyid", new string[] {"string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Function)]
    public virtual Sybase.PowerBuilder.PBInt of_findtextbyid([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        this.SetFilter(this.ue_getfindexpr(as_id));
        this.Filter();
        // The database is read only when the filter shows no rows, so rows already in the buffer,
        // including unsaved edits, are used as they are.
        if ((bool)(this.RowCount() == 0)) {
            this.ue_retrievetexts(as_id);
        }
        if ((bool)(this.RowCount() > 0)) {
            li_rc = c__const.ok;
        }
        else {
            li_rc = c__const.error;
        }
        return li_rc;
    }
    
    /// <summary>
    /// Rebuilds the text of one ID into as_text. On a null ID as_text is set to an empty string and
    /// error is returned; when no rows are found the error code is returned and as_text is not
    /// assigned here.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_gettextforid", new string[] {"string", "ref string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Function)]
    public virtual Sybase.PowerBuilder.PBInt of_gettextforid([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id, ref Sybase.PowerBuilder.PBString as_text) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_collen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_substr = Sybase.PowerBuilder.PBString.DefaultValue;
        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(as_id))) {
            li_rc = c__const.error;
            as_text = "";
            return li_rc;
        }
        li_rc = this.of_findtextbyid(as_id);
        if ((bool)(li_rc == c__const.ok)) {
            // A sort by position is set only when the DataObject has no sort of its own, which the
            // table.sort property reports as an empty string or as "?"; any other existing sort is
            // kept as it is.
            if ((bool)(((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)this.Object)["datawindow", false].Value)["table", false].Value)["sort", true] == (Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBString)(""))) {
                this.SetSort(this.is_textposcol + " A");
                this.Sort();
            }
            else if ((bool)(((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)this.Object)["datawindow", false].Value)["table", false].Value)["sort", true] == (Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBString)("?"))) {
                this.SetSort(this.is_textposcol + " A");
                this.Sort();
            }
            as_text = "";
            ll_rows = this.RowCount();
            // Every chunk except the last is padded with spaces to the full block length; with
            // il_blocklen 1024 and a chunk read back as 1020 characters, 4 spaces are appended so
            // the next chunk joins at the right offset.
            ll_collen = this.il_blocklen;
            ll_row = 1;
            while ((bool)(ll_row <= ll_rows)) {
                ls_substr = this.GetItemString(ll_row, this.is_textcol);
                // A null chunk counts as an empty string, which in turn is padded to a full block
                // unless it is the last row.
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_substr))) {
                    ls_substr = "";
                }
                if ((bool)(ll_collen > 0 && ll_row != ll_rows && Sybase.PowerBuilder.PBSystemFunctions.Len(ls_substr) < ll_collen)) {
                    ls_substr = ls_substr + Sybase.PowerBuilder.PBSystemFunctions.Space(ll_collen - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_substr));
                }
                as_text = as_text + ls_substr;
                ll_row = ll_row + 1;
            }
        }
        return li_rc;
    }
    
    /// <summary>
    /// Writes the text held in column as_column of ads_text, one row each, joined by
    /// as_lineseparator, as the chunk rows of one ID. The old rows are handled as in the two-string
    /// overload, and when ads_text has no rows, no new rows are written.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_settextforid", new string[] {"string", "datastore", "string", "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Function)]
    public virtual Sybase.PowerBuilder.PBLong of_settextforid(Sybase.PowerBuilder.PBString as_id, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_text, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_lineseparator) {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_start = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_len = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_drow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_drows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_substr = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_recvtext = Sybase.PowerBuilder.PBString.DefaultValue;
        ll_rc = this.of_findtextbyid(as_id);
        if ((bool)(ll_rc == c__const.ok)) {
            if ((bool)(this.GetItemStatus(1, 0, Sybase.PowerBuilder.PBDWBuffer.Primary) == Sybase.PowerBuilder.PBDWItemStatus.NotModified)) {
                this.RowsMove(1, this.RowCount(), Sybase.PowerBuilder.PBDWBuffer.Primary, (Sybase.PowerBuilder.IPBDataStore)(c__ds_sys_textobjects)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull((Sybase.PowerBuilder.PBPowerObject)this), 1, Sybase.PowerBuilder.PBDWBuffer.Delete);
            }
            else {
                this.RowsDiscard(1, this.RowCount(), Sybase.PowerBuilder.PBDWBuffer.Primary);
            }
        }
        else {
            ll_rc = c__const.ok;
        }
        // Source rows are added to a buffer one at a time; every time the buffer reaches a full
        // block, blocks are cut off, and the remainder waits for the next source row.
        ll_drows = ads_text.RowCount();
        ll_drow = 1;
        while ((bool)(ll_drow <= ll_drows)) {
            if ((bool)(ll_drow == 1)) {
                ls_recvtext = ads_text.GetItemString(ll_drow, as_column);
            }
            else {
                ls_recvtext = ls_recvtext + as_lineseparator + ads_text.GetItemString(ll_drow, as_column);
            }
            // On the last source row the loop runs until the buffer is empty, so the final shorter
            // chunk is written too. For example, with il_blocklen 1024 and 2500 buffered
            // characters at the last row, chunks of 1024, 1024 and 452 are written.
            while ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(ls_recvtext) >= this.il_blocklen || (ll_drow == ll_drows && Sybase.PowerBuilder.PBSystemFunctions.Len(ls_recvtext) > 0))) {
                ls_substr = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_recvtext, this.il_blocklen);
                // Mid from il_blocklen + 1 keeps everything after the block just cut; when nothing
                // remains it yields an empty string, which ends the loop.
                ls_recvtext = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_recvtext, this.il_blocklen + 1);
                ll_row = this.InsertRow(0);
                ll_rows = ll_rows + 1;
                if ((bool)(this.ib_numericalid)) {
                    this.SetItem(ll_row, this.is_textidcol, Sybase.PowerBuilder.PBSystemFunctions.Long(as_id));
                }
                else {
                    this.SetItem(ll_row, this.is_textidcol, as_id);
                }
                this.SetItem(ll_row, this.is_textposcol, ll_rows);
                this.SetItem(ll_row, this.is_textcol, ls_substr);
            }
            ll_drow = ll_drow + 1;
        }
        return ll_rc;
    }
    
    /// <summary>
    /// Reads the text of one ID and appends one row to ads_text for each line, splitting on
    /// as_lineseparator. ads_text is not reset first, so lines are added after its existing rows.
    /// </summary>
    [Sybase.PowerBuilder.PBFunctionAttribute("of_gettextforid", new string[] {"string", "datastore", "string", "string"}, Sybase.PowerBuilder.PBModifier.Public, Sybase.PowerBuilder.PBFunctionType.Function)]
    public virtual Sybase.PowerBuilder.PBInt of_gettextforid([Sybase.PowerBuilder.PBReadOnlyAttribute()] Sybase.PowerBuilder.PBString as_id, Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_text, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBString as_lineseparator) {
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rows = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_collen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_drow = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_seplen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_substr = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_recvtext = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_row = Sybase.PowerBuilder.PBString.DefaultValue;
        c__n_sys_stringsrv lnv_string = null;
        lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str;
        // The separator length is used to skip the whole separator after each match, so separators
        // longer than one character work.
        ll_seplen = Sybase.PowerBuilder.PBSystemFunctions.Len(as_lineseparator);
        if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(as_id))) {
            li_rc = c__const.error;
            return li_rc;
        }
        li_rc = this.of_findtextbyid(as_id);
        if ((bool)(li_rc == c__const.ok)) {
            // Same sort rule as in the string overload of of_gettextforid: position order is set
            // only when the DataObject brings no sort of its own.
            if ((bool)(((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)this.Object)["datawindow", false].Value)["table", false].Value)["sort", true] == (Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBString)(""))) {
                this.SetSort(this.is_textposcol + " A");
                this.Sort();
            }
            else if ((bool)(((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)((Sybase.PowerBuilder.PBExtObject)this.Object)["datawindow", false].Value)["table", false].Value)["sort", true] == (Sybase.PowerBuilder.PBAny)(Sybase.PowerBuilder.PBString)("?"))) {
                this.SetSort(this.is_textposcol + " A");
                this.Sort();
            }
            ll_rows = this.RowCount();
            ll_collen = this.il_blocklen;
            ll_row = 1;
            while ((bool)(ll_row <= ll_rows)) {
                ls_substr = this.GetItemString(ll_row, this.is_textcol);
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull(ls_substr))) {
                    ls_substr = "";
                }
                // Chunks are padded exactly as in the string overload, so a separator that spans
                // two chunks is still found once both chunks are in the buffer.
                if ((bool)(ll_collen > 0 && ll_row != ll_rows && Sybase.PowerBuilder.PBSystemFunctions.Len(ls_substr) < ll_collen)) {
                    ls_substr = ls_substr + Sybase.PowerBuilder.PBSystemFunctions.Space(ll_collen - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_substr));
                }
                ls_recvtext = ls_recvtext + ls_substr;
                // Each chunk is added to the buffer before searching, so lines may cross chunk
                // borders; for example, with separator "|" and buffer "ab|cd|e", rows "ab" and
                // "cd" are written and "e" is kept for the next chunk.
                ll_pos = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_recvtext, as_lineseparator);
                while ((bool)(ll_pos > 0)) {
                    ls_row = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_recvtext, ll_pos - 1);
                    // Lines that the string service reports as empty are not written, so
                    // consecutive separators do not create rows in ads_text.
                    if ((bool)(!lnv_string.of_isempty(ls_row))) {
                        ll_drow = ads_text.InsertRow(0);
                        ads_text.SetItem(ll_drow, as_column, ls_row);
                    }
                    ls_recvtext = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_recvtext, ll_pos + ll_seplen);
                    ll_pos = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_recvtext, as_lineseparator);
                }
                ll_row = ll_row + 1;
            }
            // After the last chunk, any text left without a closing separator becomes the final
            // row, unless it counts as empty.
            if ((bool)(!lnv_string.of_isempty(ls_recvtext))) {
                ll_drow = ads_text.InsertRow(0);
                ads_text.SetItem(ll_drow, as_column, ls_recvtext);
            }
        }
        return li_rc;
    }
    
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create() {
        base.create();
    }
    
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }
    
    /// <summary>
    /// Adds the timestamp adaptor to the adaptor list that updatestart and updateend read. The base
    /// return code is not checked, and ok is always returned.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("ue_registeradaptors")]
    public override Sybase.PowerBuilder.PBLong ue_registeradaptors() {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_rc = base.ue_registeradaptors();
        this.in_adplist.of_registeradaptor(c__adaptor.ds_timestamp, "n_sys_DsTimestampAdaptor");
        return c__const.ok;
    }
    
    /// <summary>
    /// The order matters: DataObject must be set before ue_init and before any retrieve, and the
    /// global transaction is used only when no valid transaction object has been set already.
    /// </summary>
    [Sybase.PowerBuilder.PBEventTokenAttribute(Sybase.PowerBuilder.PBEventTokens.constructor)]
    [Sybase.PowerBuilder.PBEventAttribute("constructor")]
    public override Sybase.PowerBuilder.PBLong constructor() {
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        ll_rc = base.constructor();
        this.DataObject = this.ue_getdataobject();
        if ((bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsValid((Sybase.PowerBuilder.PBPowerObject)this.of_gettransobject()))) {
            this.of_settransobject(c__sqdataserviceamor3.GetCurrentApplication().sqlca);
        }
        this.of_resetbeforeretrieve(false);
        this.ue_init();
        return 0;
    }
    
    /// <summary>
    /// Lets the timestamp adaptor act before the update and always returns the continue code, so
    /// the update is never stopped here.
    /// </summary>
    [Sybase.PowerBuilder.PBEventTokenAttribute(Sybase.PowerBuilder.PBEventTokens.updatestart)]
    [Sybase.PowerBuilder.PBEventAttribute("updatestart")]
    public override Sybase.PowerBuilder.PBLong updatestart() {
        Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updatestart();
        return c__const.continue_;
    }
    
    /// <summary>
    /// The base class handles the update end first, then the timestamp adaptor gets the same row
    /// counts; 0 is returned no matter what either one does.
    /// </summary>
    [Sybase.PowerBuilder.PBEventTokenAttribute(Sybase.PowerBuilder.PBEventTokens.updateend)]
    [Sybase.PowerBuilder.PBEventAttribute("updateend")]
    public override Sybase.PowerBuilder.PBLong updateend(Sybase.PowerBuilder.PBLong rowsinserted, Sybase.PowerBuilder.PBLong rowsupdated, Sybase.PowerBuilder.PBLong rowsdeleted) {
        Sybase.PowerBuilder.PBLong li_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        li_rc = base.updateend(rowsinserted, rowsupdated, rowsdeleted);
        this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updateend(rowsinserted, rowsupdated, rowsdeleted);
        return 0;
    }
    
    /// <summary>
    /// Copies the argument array into a new unbounded Any array and forwards it, with the
    /// transaction label, to the retrieve-and-commit method of this__object, returning its code.
    /// </summary>
    public Sybase.PowerBuilder.PBLong of_retrieveandcommit_2_18750221148644743(c__ds_sys this__object, Sybase.PowerBuilder.PBString as_transname, Sybase.PowerBuilder.PBArray aa_args) {
        Sybase.PowerBuilder.PBArray arr_arg = new Sybase.PowerBuilder.PBUnboundedAnyArray();
        arr_arg.AssignFrom(aa_args);
        Sybase.PowerBuilder.PBLong li_rc = this__object.of_retrieveandcommit_2_1875022546(as_transname, arr_arg);
        return li_rc;
    }
    
    /// <summary>
    /// When true, IDs are converted with Long before being stored or used as retrieval arguments
    /// and are not quoted in the filter; ue_init sets it to false.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Instance, "ib_numericalid", null, "ds_sys_textobjects", null, null, Sybase.PowerBuilder.PBModifier.Protected, "")]
    protected Sybase.PowerBuilder.PBBoolean ib_numericalid = Sybase.PowerBuilder.PBBoolean.DefaultValue;
    
    /// <summary>
    /// Name of the column holding the ID; it is used in the filter expression and set on every new
    /// chunk row.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Instance, "is_textidcol", null, "ds_sys_textobjects", null, null, Sybase.PowerBuilder.PBModifier.Protected, "")]
    protected Sybase.PowerBuilder.PBString is_textidcol = Sybase.PowerBuilder.PBString.DefaultValue;
    
    /// <summary>
    /// Name of the position column; chunks are numbered from 1 and sorted on it in ascending order
    /// before they are joined.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Instance, "is_textposcol", null, "ds_sys_textobjects", null, null, Sybase.PowerBuilder.PBModifier.Protected, "")]
    protected Sybase.PowerBuilder.PBString is_textposcol = Sybase.PowerBuilder.PBString.DefaultValue;
    
    /// <summary>
    /// Name of the column holding one chunk of the text.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Instance, "is_textcol", null, "ds_sys_textobjects", null, null, Sybase.PowerBuilder.PBModifier.Protected, "")]
    protected Sybase.PowerBuilder.PBString is_textcol = Sybase.PowerBuilder.PBString.DefaultValue;
    
    /// <summary>
    /// Maximum number of characters in one chunk; the write methods cut at this length and the read
    /// methods pad shorter chunks up to it.
    /// </summary>
    [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Instance, "il_blocklen", null, "ds_sys_textobjects", null, null, Sybase.PowerBuilder.PBModifier.Protected, "")]
    protected Sybase.PowerBuilder.PBLong il_blocklen = Sybase.PowerBuilder.PBLong.DefaultValue;
    
    public c__ds_sys_textobjects() {
        this._init();
    }
    
    /// <summary>
    /// Converts an Any to this type. An unbounded Any array becomes a new instance filled from the
    /// array, or null if filling returns zero or less; any other value is cast directly.
    /// </summary>
    public static explicit operator c__ds_sys_textobjects(Sybase.PowerBuilder.PBAny v) {
        if ((bool)(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)) {
            Sybase.PowerBuilder.PBUnboundedAnyArray arr_value = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            c__ds_sys_textobjects pow_value = new c__ds_sys_textobjects();
            if ((bool)((int)pow_value.FromUnboundedAnyArray(arr_value) > 0)) {
                return pow_value;
            }
            else {
                return null;
            }
        }
        return (c__ds_sys_textobjects)v.Value;
    }
}
