/*
 * Turns DataStore values into literal text for PowerBuilder Find expressions and for SQL
 * statements, and tells whether a DataStore holds unsaved changes. Every converter first asks
 * of_getcolumntype for the column's type code and then branches on it, so a type with no branch
 * falls through without conversion. The "item" methods read a stored value from a chosen buffer
 * and row; the "text" methods read the edit control's pending text for the current column. Numeric
 * branches swap the platform decimal separator for a dot. SQL date, datetime and time values need
 * the DataStore's transaction object, and the SQL methods report an application error when it is
 * not valid.
 */
using System;

    internal partial class c__n_sys_dssrv : c__n_sys_basedssrv
    {
        /// <summary>
        /// Reads the value at al_row/as_column from buffer ae_buffer (current or original value)
        /// and renders it as a Find-expression literal; a column type with no branch returns the
        /// default string.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getitemforfind(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBDWBufferValue ae_buffer, Sybase.PowerBuilder.PBBoolean ab_originalvalue)
        {
            // Declaration
            Sybase.PowerBuilder.PBDate ld_value;
            Sybase.PowerBuilder.PBDateTime ldt_value;
            Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_columntype;

            // Action
            ll_columntype = this.of_getcolumntype(ads_requestor, as_column);

            if ((ll_columntype == c__dw.@char))
            {
                // Text columns are prepared by reference for Find notation and then quoted, so a
                // value abc becomes 'abc'.
                ls_value = ads_requestor.GetItemString(al_row, as_column, ae_buffer, ab_originalvalue);
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfindnotation(ref ls_value);
                ls_value = ("'") + ls_value + ("'");

            }
            else if ((ll_columntype == c__dw.@decimal))
            {
                // String() formats decimals with the platform separator; with a comma separator
                // 12,5 is rewritten to 12.5 so the Find expression parses it.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemDecimal(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.@long))
            {
                // Long values carry no fraction, so no separator swap is done here, unlike the
                // number branch.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));

            }
            else if ((ll_columntype == c__dw.date))
            {
                // No null check is made here, unlike of_getitemforsql; a null date goes straight
                // to the conversion service.
                ld_value = ads_requestor.GetItemDate(al_row, as_column, ae_buffer, ab_originalvalue);
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(ld_value);

            }
            else if ((ll_columntype == c__dw.datetime))
            {
                ldt_value = ads_requestor.GetItemDateTime(al_row, as_column, ae_buffer, ab_originalvalue);
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_value);

            }
            else if ((ll_columntype == c__dw.real))
            {
                // Real columns are read through GetItemDecimal and get the same separator swap as
                // decimal columns.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemDecimal(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.number))
            {
                // Number columns can hold fractions, so the separator is swapped even though
                // GetItemNumber is used.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.@ulong))
            {
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));

            }
            else if ((ll_columntype == c__dw.time))
            {
                // The time is formatted by String() with its default format and is not quoted.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemTime(al_row, as_column, ae_buffer, ab_originalvalue));

            }


            return ls_value;
        }

        /// <summary>
        /// Convenience overload that reads the current, not original, value from the primary
        /// buffer.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getitemforfind(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_column)
        {

            return this.of_getitemforfind(ads_requestor, al_row, as_column, new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary), new Sybase.PowerBuilder.PBBoolean((bool)false));
        }

        /// <summary>
        /// Builds a Find literal from the text being edited in the current column instead of a
        /// stored item, so it reflects input not yet accepted into the buffer.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_gettextforfind(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor)
        {
            Sybase.PowerBuilder.PBDate ld_value;
            Sybase.PowerBuilder.PBDateTime ldt_value = Sybase.PowerBuilder.PBDateTime.DefaultValue;
            Sybase.PowerBuilder.PBString ls_value;
            Sybase.PowerBuilder.PBString ls_columnname;
            Sybase.PowerBuilder.PBLong ll_columntype;

            // Action
            ls_value = Sybase.PowerBuilder.PBSystemFunctions.RightTrim(ads_requestor.GetText());
            ls_columnname = ads_requestor.GetColumnName();
            ll_columntype = this.of_getcolumntype(ads_requestor, ls_columnname);

            // Long, ulong and time columns have no branch here and return the trimmed text
            // unchanged.
            if ((ll_columntype == c__dw.@char))
            {
                // Each single quote is prefixed with a tilde, the PowerBuilder escape character,
                // so O'Neil becomes 'O~'Neil' and does not end the literal early.
                if ((Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_value, "'") > new Sybase.PowerBuilder.PBInt(0)))
                {
                    ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, "'", "~'");
                }

                ls_value = ("'") + ls_value + ("'");

            }
            else if ((ll_columntype == c__dw.@decimal))
            {
                // Typed text uses the platform separator, so 3,75 becomes 3.75 when the separator
                // is a comma.
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.date))
            {
                // The edit text is parsed with Date() before the conversion service formats it, so
                // typed and stored dates leave in the same form.
                ld_value = Sybase.PowerBuilder.PBSystemFunctions.Date(ls_value);
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetostring(ld_value);

            }
            else if ((ll_columntype == c__dw.datetime))
            {
                // The datetime text is parsed into ldt_value by reference; if parsing leaves it
                // unchanged, the default datetime is what gets formatted.
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_datetimestringtodatetime(ls_value, ref ldt_value);
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring(ldt_value);

            }
            else if ((ll_columntype == c__dw.real))
            {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.number))
            {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }



            return ls_value;
        }

        /// <summary>
        /// Renders the current column's edit text as a SQL literal; dates, datetimes and times are
        /// formatted by the DataStore's transaction object so the string follows that database's
        /// syntax.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_gettextforsql(c__ds_sys ads_requestor)
        {
            // ls_source and ls_notavailable only identify the caller and the message when
            // of_apperror is raised.
            Sybase.PowerBuilder.PBString ls_source = new Sybase.PowerBuilder.PBString("n_sys_dSSrv::of_GetTextForSql");
            Sybase.PowerBuilder.PBString ls_notavailable = new Sybase.PowerBuilder.PBString("LZS-E-GETITEMFORSQLNOTAVAILABLE");
            c__tr_sys ltr_transobject = null;
            Sybase.PowerBuilder.PBDate ld_value;
            Sybase.PowerBuilder.PBDateTime ldt_value = Sybase.PowerBuilder.PBDateTime.DefaultValue;
            Sybase.PowerBuilder.PBTime lt_value;
            Sybase.PowerBuilder.PBString ls_value;
            Sybase.PowerBuilder.PBString ls_columnname;
            Sybase.PowerBuilder.PBLong ll_columntype;
            Sybase.PowerBuilder.PBLong ll_value;
            Sybase.PowerBuilder.PBULong llu_value;

            // Action
            ls_value = Sybase.PowerBuilder.PBSystemFunctions.RightTrim(ads_requestor.GetText());
            ls_columnname = ads_requestor.GetColumnName();
            ll_columntype = this.of_getcolumntype(ads_requestor, ls_columnname);

            if ((ll_columntype == c__dw.@char))
            {
                // Text is prepared for dot notation rather than Find notation before it is quoted.
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_preparefordotnotation(ref ls_value);
                ls_value = ("'") + ls_value + ("'");

            }
            else if ((ll_columntype == c__dw.date))
            {
                // Temporal types need the transaction object; without a valid one the error is
                // reported and the raw trimmed text is returned.
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    // Date() parses the edit text, and of_datetodbstring writes it in the
                    // database's date form.
                    ld_value = Sybase.PowerBuilder.PBSystemFunctions.Date(ls_value);
                    ls_value = ltr_transobject.of_datetodbstring(ld_value);
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }
            else if ((ll_columntype == c__dw.datetime))
            {
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    // The text is parsed into ldt_value by reference and then formatted by the
                    // transaction object.
                    c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_datetimestringtodatetime(ls_value, ref ldt_value);
                    ls_value = ltr_transobject.of_datetimetodbstring(ldt_value);
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }
            else if ((ll_columntype == c__dw.time))
            {
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    // Time() parses the edit text before the transaction object formats it.
                    lt_value = Sybase.PowerBuilder.PBSystemFunctions.Time(ls_value);
                    ls_value = ltr_transobject.of_timetodbstring(lt_value);
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }
            else if ((ll_columntype == c__dw.@decimal))
            {
                // Decimal, real and number text is only separator-normalised, not parsed, so
                // invalid numeric text passes through.
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.real))
            {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.number))
            {
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.@long))
            {
                // Numeric text is round-tripped through Long() and String() to normalise it, so
                // 007 becomes 7; text that is not a number stays unchanged.
                if (Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_value))
                {
                    ll_value = Sybase.PowerBuilder.PBSystemFunctions.Long(ls_value);
                    ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ll_value);
                }

            }
            else if ((ll_columntype == c__dw.@ulong))
            {
                if (Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_value))
                {
                    // The parsed value is cast to an unsigned long before formatting.
                    llu_value = (Sybase.PowerBuilder.PBULong)Sybase.PowerBuilder.PBSystemFunctions.Long(ls_value);
                    ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(llu_value);
                }

            }


            return ls_value;
        }

        /// <summary>
        /// Convenience overload that reads the current value from the primary buffer.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getitemforsql(c__ds_sys ads_requestor, Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_column)
        {
            return this.of_getitemforsql(ads_requestor, al_row, as_column, new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Primary), new Sybase.PowerBuilder.PBBoolean(false));
        }

        /// <summary>
        /// Reads a stored item from buffer ae_buffer (current or original value) and returns it as
        /// a SQL literal; unhandled types, and temporal columns without a valid transaction object,
        /// return the default string.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getitemforsql(c__ds_sys ads_requestor, Sybase.PowerBuilder.PBLong al_row, Sybase.PowerBuilder.PBString as_column, Sybase.PowerBuilder.PBDWBufferValue ae_buffer, Sybase.PowerBuilder.PBBoolean ab_originalvalue)
        {
            Sybase.PowerBuilder.PBString ls_source = new Sybase.PowerBuilder.PBString("n_sys_DSSrv::of_GetItemForSql");
            Sybase.PowerBuilder.PBString ls_notavailable = new Sybase.PowerBuilder.PBString("LZS-E-GETITEMFORSQLNOTAVAILABLE");
            c__tr_sys ltr_transobject = null;
            Sybase.PowerBuilder.PBDate ld_value;
            Sybase.PowerBuilder.PBDateTime ldt_value;
            Sybase.PowerBuilder.PBTime lt_value;
            Sybase.PowerBuilder.PBString ls_value = Sybase.PowerBuilder.PBString.DefaultValue;
            Sybase.PowerBuilder.PBLong ll_columntype;

            // Action
            ll_columntype = this.of_getcolumntype(ads_requestor, as_column);

            if ((ll_columntype == c__dw.@char))
            {
                ls_value = ads_requestor.GetItemString(al_row, as_column, ae_buffer, ab_originalvalue);
                // The value is prepared for dot notation and right-trimmed before quoting, so abc
                // followed by blanks becomes 'abc'.
                c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_preparefordotnotation(ref ls_value);
                ls_value = ("'") + Sybase.PowerBuilder.PBSystemFunctions.RightTrim(ls_value) + ("'");

            }
            else if ((ll_columntype == c__dw.@decimal))
            {
                // With a comma separator 1,25 becomes 1.25, the dot form that SQL expects.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemDecimal(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.date))
            {
                // Date, datetime and time branches share one pattern: check the transaction
                // object, read the item, map null to an empty string, else format through the
                // transaction object.
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    ld_value = ads_requestor.GetItemDate(al_row, as_column, ae_buffer, ab_originalvalue);
                    if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(ld_value))
                    {
                        // A null date yields an empty string rather than a literal, so the caller
                        // must handle the empty result when building SQL.
                        ls_value = new Sybase.PowerBuilder.PBString("");
                    }
                    else
                    {
                        ls_value = ltr_transobject.of_datetodbstring(ld_value);
                    }
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }
            else if ((ll_columntype == c__dw.datetime))
            {
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    // A null datetime also yields an empty string instead of being passed to
                    // of_datetimetodbstring.
                    ldt_value = ads_requestor.GetItemDateTime(al_row, as_column, ae_buffer, ab_originalvalue);
                    if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(ldt_value))
                    {
                        ls_value = new Sybase.PowerBuilder.PBString("");
                    }
                    else
                    {
                        ls_value = ltr_transobject.of_datetimetodbstring(ldt_value);
                    }
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }
            else if ((ll_columntype == c__dw.@long))
            {
                // Long and ulong values are formatted without a separator swap because they hold
                // no fraction.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));

            }
            else if ((ll_columntype == c__dw.number))
            {
                // Number values can hold fractions, so the separator is swapped to a dot.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.real))
            {
                // Real columns are read through GetItemDecimal and normalised like decimals.
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemDecimal(al_row, as_column, ae_buffer, ab_originalvalue));
                ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(), ".");

            }
            else if ((ll_columntype == c__dw.@ulong))
            {
                ls_value = Sybase.PowerBuilder.PBSystemFunctions.String(ads_requestor.GetItemNumber(al_row, as_column, ae_buffer, ab_originalvalue));

            }
            else if ((ll_columntype == c__dw.time))
            {
                ltr_transobject = ads_requestor.of_gettransobject();

                if (Sybase.PowerBuilder.PBSystemFunctions.IsValid(ltr_transobject))
                {
                    // A null time yields an empty string; otherwise the transaction object formats
                    // it for the database.
                    lt_value = ads_requestor.GetItemTime(al_row, as_column, ae_buffer, ab_originalvalue);
                    if (Sybase.PowerBuilder.PBSystemFunctions.IsNull(lt_value))
                    {
                        ls_value = new Sybase.PowerBuilder.PBString("");
                    }
                    else
                    {
                        ls_value = ltr_transobject.of_timetodbstring(lt_value);
                    }
                }
                else
                {
                    c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, ls_source, ls_notavailable);
                }

            }


            return ls_value;
        }

        /// <summary>
        /// Asks the DataStore, through Describe with the column's dbName property, for the database
        /// name behind a DataWindow column; the result is returned as given.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getcolumndbname(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_requestor, Sybase.PowerBuilder.PBString as_column)
        {
            return ads_requestor.Describe(as_column + (".dbName"));
        }




        /// <summary>
        /// Reports true as soon as any unsaved change is found: modified rows first, then a
        /// modified row in the filter buffer, then deleted rows; otherwise false.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBBoolean    of_ischanged(Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore ads_reqestor)
        {
            // Declaration
            Sybase.PowerBuilder.PBLong ll_next;
            
            Sybase.PowerBuilder.PBLong ll_deletions;
            
            Sybase.PowerBuilder.PBLong ll_row;
            
            Sybase.PowerBuilder.PBDWItemStatusValue le_item;
            
            le_item = new Sybase.PowerBuilder.PBDWItemStatusValue(Sybase.PowerBuilder.PBDWItemStatus.NotModified);
            
            
            // Action
            if((Sybase.PowerBuilder.PBBoolean) (ads_reqestor.ModifiedCount() > new Sybase.PowerBuilder.PBInt(0))){
                        return new Sybase.PowerBuilder.PBBoolean(true);
                        
                    }
                    
                    // Starting the search at row 0 scans the filter buffer from its first row; any
                    // returned row number above zero is a modified, filtered-out row.
                    ll_next = ads_reqestor.GetNextModified(new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Filter));
                    if((Sybase.PowerBuilder.PBBoolean) (ll_next > new Sybase.PowerBuilder.PBInt(0))){
                        return new Sybase.PowerBuilder.PBBoolean(true);
                        
                    }
                    
                    // Deleted rows are walked one by one because only some of them count as
                    // changes.
                    ll_deletions = ads_reqestor.DeletedCount();
                    
                    for(ll_row = new Sybase.PowerBuilder.PBInt(1);(bool) (ll_row <= ll_deletions);ll_row += (Sybase.PowerBuilder.PBLong) 1){
                        // Column 0 asks for the row's status rather than a column's status.
                        le_item
                        
                                = ads_reqestor.GetItemStatus(ll_row, new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBDWBufferValue(Sybase.PowerBuilder.PBDWBuffer.Delete));
                        // Only deleted rows that were NotModified or DataModified count; rows with
                        // a New or NewModified status fail this test and are not reported as
                        // changes.
                        if((Sybase.PowerBuilder.PBBoolean) (
                            le_item
                        
                                        
                            == new Sybase.PowerBuilder.PBDWItemStatusValue(Sybase.PowerBuilder.PBDWItemStatus.NotModified) |
                            le_item
                        
                                        == new Sybase.PowerBuilder.PBDWItemStatusValue(Sybase.PowerBuilder.PBDWItemStatus.DataModified))){
                            return new Sybase.PowerBuilder.PBBoolean(true);
                            
                        }
                        
                    }
                    
                    // Reached only when no modified, filtered or qualifying deleted row was found.
                    return new Sybase.PowerBuilder.PBBoolean(false);
        }
    }
