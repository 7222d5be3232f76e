/*
 * Decodes and builds barcodes that have a primary part and a child part, each ending in a
 * modulo-43 check character. The primary part is a lead character, a four-character code, an
 * article number and a trailing digit. The child part carries an optional expiry date and a lot
 * number. of_decodebarcode_2_298640876 strips an optional "]" prefix, validates the input through
 * of_candecode and of_checkdigit, splits it on is_delimiter, reads the date through
 * of_getdateformatbyid and of_getdate, and returns a filled c__str_mwi_barcode copy. A successful
 * decode stores the raw input in is_mlastbarcode, whose last character links later child-only
 * barcodes, so the order of decode and create calls changes results. of_createbarcode composes a
 * barcode from item data and validates it by decoding it again, which also updates
 * is_mlastbarcode.
 */
using Sybase.PowerBuilder;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.Xml.Serialization;

/// <summary>
/// Specializes the base decoder by overriding the decode entry point and of_checkdigit, and adds
/// encoding, the 43-character value table and expiry-date parsing.
/// </summary>
[PBGroup("n_mwi_barcodedecoder_hibc", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl", null, "sqdataserviceamor3")]
class c__n_mwi_barcodedecoder_hibc : c__n_mwi_barcodedecoder_base {
    /// <summary>
    /// Character that every accepted barcode must start with: of_candecode rejects any other first
    /// character and of_createbarcode prepends it. It is "+" after the constructor event and
    /// changes only through of_init with a non-empty value.
    /// </summary>
    protected PBString is_leadchar;
    /// <summary>
    /// Separator between the primary, child and secondary parts of a barcode that contains a
    /// primary part; "/" after the constructor event.
    /// </summary>
    protected PBString is_delimiter;
    /// <summary>
    /// Raw input of the last successful decode, including any "]" prefix and its check character.
    /// Its last character is compared with the link character of a child-only barcode, and
    /// of_createbarcode appends it as that link character.
    /// </summary>
    protected PBString is_mlastbarcode;

    /// <summary>
    /// Returns c__const.ok or c__const.error. astr_barcode receives a clone of a structure built
    /// freshly in this call; on error only s_errormsg is filled. T1 must accept a
    /// c__str_mwi_barcode, otherwise the final cast throws.
    /// </summary>
    public override PBLong of_decodebarcode_2_298640876<T1>([PBReadOnly] PBString as_orgbarcode, ref T1 astr_barcode) {

        PBDateTime ldt_expirydate = PBDateTime.DefaultValue;
        PBLong ll_result = PBLong.DefaultValue;
        PBLong ll_startindex = PBLong.DefaultValue;
        PBLong ll_datelength = PBLong.DefaultValue;
        PBString ls_barcode = PBString.DefaultValue;
        PBString ls_primarycode = PBString.DefaultValue;
        PBString ls_childcode = PBString.DefaultValue;
        PBString ls_secondarycode = PBString.DefaultValue;
        PBString ls_dateformat = PBString.DefaultValue;
        PBString ls_dateformatid = PBString.DefaultValue;
        PBString ls_labelercode = PBString.DefaultValue;
        PBString ls_artikelnr = PBString.DefaultValue;
        PBString ls_qty = PBString.DefaultValue;
        PBString ls_timeexpires = PBString.DefaultValue;
        PBString ls_chgnr = PBString.DefaultValue;
        PBString ls_serialnr = PBString.DefaultValue;
        PBString ls_errormsg = PBString.DefaultValue;
        // A new structure per call, so no field values from an earlier decode can reach this
        // result.
        c__str_mwi_barcode lstr_barcode = (c__str_mwi_barcode)((IPBSession)PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__str_mwi_barcode));

        // Decodier Algorithmus
        ll_result = c__const.ok;

        // Setze Datums- und Zeitvariable Standardwert Null
        ldt_expirydate.SetNull();

        // Works on a copy because the parameter is read-only and the unmodified input is stored in
        // is_mlastbarcode at the end.
        ls_barcode = as_orgbarcode;

        // Am Anfang gibt es manchmal einen Identifier "]" 
        if (PBSystemFunctions.Left(ls_barcode, new PBInt(1)) == "]")
        {
            // Drops the three-character prefix that starts with "]", so "]ab+ZZZZ…" becomes
            // "+ZZZZ…" before the lead-character and check-character tests run.
            ls_barcode = PBSystemFunctions.Mid(ls_barcode, new PBInt(4));
        }

        // eigentliches DEcodieren
        if (of_candecode(ls_barcode, ref ls_errormsg))
        {
            // Letztes Prüfzeichen wegschneiden
            ls_barcode = PBSystemFunctions.Left(ls_barcode, PBSystemFunctions.Len(ls_barcode) - new PBInt(1));

            // After the check character is removed, a value starting with "+$" or with a digit in
            // position 2 is treated as a child-only barcode whose last character is a link
            // character. Anything else is split into primary, child and secondary parts.
            if ((PBSystemFunctions.Left(ls_barcode, new PBInt(2)) == "+$") | (PBSystemFunctions.IsNumber(PBSystemFunctions.Mid(ls_barcode, new PBInt(2), new PBInt(1)))))
            {
                // Prüfe auf übereinstimmende letzte Zeichen
                if (PBSystemFunctions.Right(is_mlastbarcode, new PBInt(1)) != PBSystemFunctions.Right(ls_barcode, new PBInt(1)))
                {
                    // Compares this barcode's link character with the last character of the
                    // previously decoded raw barcode, which is that barcode's check character.
                    ls_primarycode = "";
                }
                
                // Removes the link character but keeps the leading "+", so the child analysis
                // below sees the same shape as the child built in the else branch.
                ls_childcode = PBSystemFunctions.Left(ls_barcode, PBSystemFunctions.Len(ls_barcode) - new PBInt(1));
            }
            else
            {
                // Each of_gettoken call takes the next delimiter-separated part from ls_barcode,
                // which is passed by reference. Example: "+ZZZZ123451/$$3251231LOT1" yields
                // primary "+ZZZZ123451", then "$$3251231LOT1", then an empty secondary.
                ls_primarycode = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_barcode, is_delimiter);

                // Puts a literal "+" back in front of the child part so it matches the prefixes
                // tested below.
                ls_childcode = "+" + c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_barcode, is_delimiter);
                ls_secondarycode = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_barcode, is_delimiter);
            }

            // Primärdaten
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_primarycode))
            {
                // Example: primary "+ZZZZ123451" gives labeler "ZZZZ" (positions 2–5), quantity
                // "1" (last character) and article "12345" (from position 6 without the last
                // character).
                ls_labelercode = PBSystemFunctions.Mid(ls_primarycode, new PBInt(2), new PBInt(4));
                
                // ---> letzte Ziffer
                ls_qty = PBSystemFunctions.Right(ls_primarycode, new PBInt(1));
                // Starts after the lead character and the four-character code.
                ls_artikelnr = PBSystemFunctions.Mid(ls_primarycode, new PBInt(6));
                ls_artikelnr = PBSystemFunctions.Left(ls_artikelnr, PBSystemFunctions.Len(ls_artikelnr) - new PBInt(1));
                // <--- letzte Ziffer 
            }

            // Childdaten
            if (ls_childcode != "")
            {
                // Longer prefixes are tested first because "+$$+" would also match "+$$" and "+$".
                // ll_startindex marks where the date begins. A format id 2–7 after the flag moves
                // the start past the id. Any other character there becomes "-1" (MMYY) and is read
                // as the first date character.
                if (PBSystemFunctions.Left(ls_childcode, new PBInt(4)) == "+$$+")
                {
                    // The date or format id follows the four-character "+$$+" flag at position 5.
                    ll_startindex = new PBInt(5);
                    ls_dateformatid = PBSystemFunctions.Mid(ls_childcode, new PBInt(5), new PBInt(1));

                    // Only the ids 2–7 count as format ids; the same range test is repeated in
                    // each flagged branch below.
                    if ((PBSystemFunctions.Long(ls_dateformatid) >= new PBInt(2)) & (PBSystemFunctions.Long(ls_dateformatid) <= new PBInt(7)))
                    {
                        ll_startindex = new PBInt(6);
                    }
                    else
                    {
                        // "-1" selects MMYY and leaves the start on this character, so it is read
                        // as the first month digit.
                        ls_dateformatid = "-1";
                    }
                }
                else
                {
                    // "+$$8": positions 5–6 go into ls_timeexpires and the date or format id
                    // starts at position 7.
                    if (PBSystemFunctions.Left(ls_childcode, new PBInt(4)) == "+$$8")
                    {
                        ll_startindex = new PBInt(7);
                        ls_dateformatid = PBSystemFunctions.Mid(ls_childcode, new PBInt(7), new PBInt(1));
                        ls_timeexpires = PBSystemFunctions.Mid(ls_childcode, new PBInt(5), new PBInt(2));

                        if ((PBSystemFunctions.Long(ls_dateformatid) >= new PBInt(2)) & (PBSystemFunctions.Long(ls_dateformatid) <= new PBInt(7)))
                        {
                            ll_startindex = new PBInt(8);
                        }
                        else
                        {
                            ls_dateformatid = "-1";
                        }
                    }
                    else
                    {
                        // "+$$9": positions 5–9 go into ls_timeexpires and the date or format id
                        // starts at position 10.
                        if (PBSystemFunctions.Left(ls_childcode, new PBInt(4)) == "+$$9")
                        {
                            ll_startindex = new PBInt(10);
                            ls_dateformatid = PBSystemFunctions.Mid(ls_childcode, new PBInt(10), new PBInt(1));
                            ls_timeexpires = PBSystemFunctions.Mid(ls_childcode, new PBInt(5), new PBInt(5));

                            if ((PBSystemFunctions.Long(ls_dateformatid) >= new PBInt(2)) & (PBSystemFunctions.Long(ls_dateformatid) <= new PBInt(7)))
                            {
                                ll_startindex = new PBInt(11);
                            }
                            else
                            {
                                ls_dateformatid = "-1";
                            }
                        }
                        else
                        {
                            // Example: child "+$$3251231LOT1" has id "3" (YYMMDD), so the start
                            // moves to 5. The date "251231" is read, and the lot starts at
                            // position 11 with "LOT1".
                            if (PBSystemFunctions.Left(ls_childcode, new PBInt(3)) == "+$$")
                            {
                                ll_startindex = new PBInt(4);
                                ls_dateformatid = PBSystemFunctions.Mid(ls_childcode, new PBInt(4), new PBInt(1));

                                if ((PBSystemFunctions.Long(ls_dateformatid) >= new PBInt(2)) & (PBSystemFunctions.Long(ls_dateformatid) <= new PBInt(7)))
                                {
                                    ll_startindex = new PBInt(5);
                                }
                                else
                                {
                                    // Example: "+$$1225LOT" has id "1", outside 2–7, so MMYY is
                                    // read from position 4 as "1225" (December 2025), and the lot
                                    // is "LOT".
                                    ls_dateformatid = "-1";
                                }
                            }
                            else
                            {
                                // "+$+" sets no format id, so there is no expiry date and the lot
                                // starts at position 4.
                                if (PBSystemFunctions.Left(ls_childcode, new PBInt(3)) == "+$+")
                                {
                                    ll_startindex = new PBInt(4);
                                }
                                else
                                {
                                    // "+$" also sets no format id: "+$LOT1" gives lot "LOT1" and
                                    // no date.
                                    if (PBSystemFunctions.Left(ls_childcode, new PBInt(2)) == "+$")
                                    {
                                        ll_startindex = new PBInt(3);
                                    }
                                    else
                                    {
                                        // Children without "$" after the lead character are read
                                        // as a Julian date followed by the lot; without the "+"
                                        // the date starts at position 1.
                                        if (PBSystemFunctions.Left(ls_childcode, new PBInt(1)) == "+")
                                        {
                                            ll_startindex = new PBInt(2);
                                        }
                                        else
                                        {
                                            ll_startindex = new PBInt(1);
                                        }

                                        // "5" maps to YYJJJ, a two-digit year plus a three-digit
                                        // day of the year.
                                        ls_dateformatid = "5";
                                    }
                                }
                            }
                        }
                    }
                }

                // Datum und Restparameter holen
                if (ls_dateformatid != "")
                {
                    // Each format string has one character per date character, so its length is
                    // the number of characters the date occupies.
                    ls_dateformat = of_getdateformatbyid(ls_dateformatid);
                    // Id "7" passes the range test but maps to "", which gives a length of 0;
                    // of_getdate then receives an empty string and returns a null date.
                    ll_datelength = PBSystemFunctions.Len(ls_dateformat);
                    // The extracted slice may be shorter than the format if the child ends early;
                    // of_getdate reads it position by position.
                    ldt_expirydate = of_getdate(PBSystemFunctions.Mid(ls_childcode, ll_startindex, ll_datelength), ls_dateformat);
                }

                // The lot number is everything after the date. When no format id was set,
                // ll_datelength keeps its initial 0, so the lot begins at ll_startindex.
                ls_chgnr = PBSystemFunctions.Mid(ls_childcode, ll_startindex + ll_datelength);
            }

            // Secondary
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_secondarycode))
            {
                // Only a secondary part starting with "S" yields a serial number; any other
                // secondary content is ignored.
                if (PBSystemFunctions.Left(ls_secondarycode, new PBInt(1)) == "S")
                {
                    ls_serialnr = PBSystemFunctions.Mid(ls_secondarycode, new PBInt(2));
                }
            }

            // Ergebniss auslesen
            is_mlastbarcode = as_orgbarcode;
            // The result fields are filled only on the success path; is_mlastbarcode has just been
            // updated for linking the next child-only barcode.
            lstr_barcode.l_typ = c__mwi_barcodetyp.hibc_2;
            // Recomputes the primary's check character. For an empty primary the sum is 0, so this
            // field then holds "0".
            lstr_barcode.s_hibcprimarycode = ls_primarycode + of_checkdigit(ls_primarycode);
            lstr_barcode.s_artikelnr = ls_artikelnr;
            // The quantity is the single trailing digit of the primary, or the conversion of ""
            // when there is no primary.
            lstr_barcode.d_menge = PBSystemFunctions.Double(ls_qty);
            lstr_barcode.s_chargennr = ls_chgnr;
            // Still null when no format id was chosen or the date part was empty.
            lstr_barcode.dtm_verfalldatum = ldt_expirydate;
            lstr_barcode.s_seriennr = ls_serialnr;
        }
        else
        {
            // On failure is_mlastbarcode is left unchanged, so a rejected scan does not affect
            // linking.
            ll_result = c__const.error;
            lstr_barcode.s_errormsg = ls_errormsg;
        }

        // The caller gets a clone, not lstr_barcode itself; the casts through object are what
        // allow assigning to the generic T1.
        astr_barcode = (T1)(object) (c__str_mwi_barcode) (object) PBSystemFunctions.PBClone(lstr_barcode);
        return ll_result;
    }

    /// <summary>
    /// An empty argument keeps the current value, so of_init("", "|") changes only the delimiter
    /// and keeps the lead character.
    /// </summary>
    public virtual void of_init(PBString as_leadchar, PBString as_delimiter)
    {
        PBArray lls_groups = new PBUnboundedStringArray();

        // Leadchar darf nie leer sein
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_leadchar))
        {
            is_leadchar = as_leadchar;
        }

        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_delimiter))
        {
            is_delimiter = as_delimiter;
        }
    }

    /// <summary>
    /// Returns the barcode, or "" if it fails to decode again. Example with lead "+": article
    /// "12345", quantity 1, lot "LOT1" and expiry 2025-12-31 give "+ZZZZ123451/$$3251231LOT1K". The
    /// sums are 197 for the primary, 40 for "/" and 170 for the child, total 407, and 407 mod 43 =
    /// 20, which is "K".
    /// </summary>
    public virtual PBString of_createbarcode(PBString as_artikelnr, PBDouble ad_menge, PBString as_chargennr, PBDate adt_expirydate)
    {
        PBDate defaultdate = PBDate.DefaultValue;
        PBString ls_result = PBString.DefaultValue;
        PBString ls_datumformat = PBString.DefaultValue;
        PBString ls_errormsg = PBString.DefaultValue;
        c__str_mwi_barcode lstr_barcode = (c__str_mwi_barcode)((IPBSession)PBSessionBase.GetCurrentSession()).CreateInstance(typeof(c__str_mwi_barcode));

        // PRIMARY
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artikelnr))
        {
            // The four-character code is fixed to "ZZZZ". Only the first digit of the whole-number
            // quantity is kept: 5 gives "5", and 12 gives "1".
            ls_result = is_leadchar + "ZZZZ" + as_artikelnr + PBSystemFunctions.Left(PBSystemFunctions.String(PBSystemFunctions.Long(ad_menge)), new PBInt(1));
        }

        // Child
        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_chargennr))
        {
            if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artikelnr))
            {
                // With a primary part, the child follows after "/" and shares one check character
                // with it.
                ls_result += "/";
            }
            else
            {
                // Without an article, a child-only barcode is built starting from the lead
                // character.
                ls_result = is_leadchar;
            }

            // Both conditions are evaluated; either one means no expiry, and the lot follows a
            // single "$".
            if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.conv.of_isempty(adt_expirydate) | adt_expirydate == defaultdate)
            {
                ls_result += "$" + as_chargennr;
            }
            else
            {
                // "$$3" announces YYMMDD, which the decoder maps back through format id "3".
                ls_datumformat = PBSystemFunctions.String(adt_expirydate, "YYMMDD");
                ls_result += "$$3" + ls_datumformat + as_chargennr;
            }

            if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artikelnr))
            {
                // Appends the link character, which is the last character of the last decoded
                // barcode. A primary barcode therefore has to be decoded or created first for the
                // child to link to it.
                ls_result += PBSystemFunctions.Right(is_mlastbarcode, new PBInt(1));
            }
        }

        // calculate check digit
        ls_result += of_checkdigit(ls_result);

        // decode check
        if (this.of_decodebarcode_2_298640876<c__str_mwi_barcode>(ls_result, ref lstr_barcode) != c__const.ok)
        {
            // The check decodes the new barcode with the normal decoder; a successful decode also
            // replaces is_mlastbarcode with this barcode.
            ls_errormsg = "Fehler beim Generieren des Barcodes " + ls_result;
            // The caller recognizes failure only by the empty result.
            ls_result = "";
        }

        return ls_result;
    }

    /// <summary>
    /// Maps one character to its value 0–42, or -1 if it is outside the table: digits 0–9, "A"–"Z"
    /// 10–35, then "-", ".", " ", "$", "/", "+" and "%" as 36–42.
    /// </summary>
    public virtual PBLong of_chartable(PBString as_char)
    {
        PBLong ll_asc = PBLong.DefaultValue;
        PBLong ll_result = PBLong.DefaultValue;
        PBString ls_char;

        // decodiert ein Barcode 1 Zeichen
        // Rückgabe = Int , wenn kein gültiges Zeichen -1 

        ll_asc = PBSystemFunctions.Asc(as_char);

        // A single digit maps to its own value.
        if (PBSystemFunctions.IsNumber(as_char))
        {
            ll_result = PBSystemFunctions.Long(as_char);
        }
        else
        {
            // Capitals only: "A" (65) gives 10 and "Z" (90) gives 35; lowercase letters fall
            // through to -1.
            if (ll_asc >= new PBInt(65) & ll_asc <= new PBInt(90))
            {
                ll_result = ll_asc - new PBInt(55);
            }
            else
            {
                // Sonderzeichen
                ls_char = as_char;

                if (ls_char == "-")
                {
                    ll_result = new PBInt(36);
                }
                else
                {
                    if (ls_char == ".")
                    {
                        ll_result = new PBInt(37);
                    }
                    else
                    {
                        if (ls_char == " ")
                        {
                            ll_result = new PBInt(38);
                        }
                        else
                        {
                            if (ls_char == "$")
                            {
                                ll_result = new PBInt(39);
                            }
                            else
                            {
                                if (ls_char == "/")
                                {
                                    ll_result = new PBInt(40);
                                }
                                else
                                {
                                    if (ls_char == "+")
                                    {
                                        ll_result = new PBInt(41);
                                    }
                                    else
                                    {
                                        if (ls_char == "%")
                                        {
                                            ll_result = new PBInt(42);
                                        }
                                        else
                                        {
                                            // Any other character is invalid; of_checkdigit stops
                                            // summing at it and of_candecode rejects it as a check
                                            // character.
                                            ll_result = new PBInt(-1);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        return ll_result;
    }

    /// <summary>
    /// Inverse of of_chartable for values 0–42, which is the range of a modulo-43 sum.
    /// </summary>
    public virtual PBString of_chartablereverse(PBLong al_checkdigit)
    {
        PBString ls_result = PBString.DefaultValue;

        if (al_checkdigit < new PBInt(10))
        {
            ls_result = PBSystemFunctions.String(al_checkdigit);
        }
        else
        {
            if (al_checkdigit < new PBInt(36))
            {
                // 10 gives Char(65) = "A" and 35 gives "Z".
                ls_result = PBSystemFunctions.Char(al_checkdigit + new PBInt(55));
            }
            else
            {
                // Value 36 selects position 1 ("-") and 42 selects position 7 ("%").
                ls_result = PBSystemFunctions.Mid("-. $/+%", al_checkdigit - new PBInt(35), new PBInt(1));
            }
        }

        return ls_result;
    }

    /// <summary>
    /// Translates the one-character format id from a child part into a date pattern whose length is
    /// the number of date characters.
    /// </summary>
    public virtual PBString of_getdateformatbyid(PBString as_formatid)
    {
        PBString ls_format = PBString.DefaultValue;

        PBString ls_val = as_formatid;

        // "-1" is the value the decoder uses when no valid id follows the flag.
        if (ls_val == "-1")
        {
            ls_format = "MMYY";
        }
        else
        {
            if (ls_val == "2")
            {
                ls_format = "MMDDYY";
            }
            else
            {
                if (ls_val == "3")
                {
                    ls_format = "YYMMDD";
                }
                else
                {
                    if (ls_val == "4")
                    {
                        ls_format = "YYMMDDHH";
                    }
                    else
                    {
                        if (ls_val == "5")
                        {
                            ls_format = "YYJJJ";
                        }
                        else
                        {
                            if (ls_val == "6")
                            {
                                ls_format = "YYJJJHH";
                            }
                            else
                            {
                                // Ids such as "7", and unknown ids, give "", which means no date
                                // characters are read.
                                ls_format = "";
                            }
                        }
                    }
                }
            }
        }

        return ls_format;
    }

    /// <summary>
    /// Returns a null datetime for empty input. The cases accept both format ids and pattern
    /// strings. Two-digit years are read as 20YY.
    /// </summary>
    public virtual PBDateTime of_getdate(PBString as_date, PBString as_format)
    {
        // HIBC standardmässig MMYY, zusätzlich Sonderformate 

        PBBoolean lb_julian = PBBoolean.DefaultValue;
        PBDate ld_date = PBDate.DefaultValue;
        PBDateTime ld_datetime = PBDateTime.DefaultValue;
        PBLong ll_days = PBLong.DefaultValue;
        // "00" marks that the format has no day part; it selects the last day of the month below.
        PBString ls_day = "00";
        PBString ls_month = PBString.DefaultValue;
        PBString ls_year = PBString.DefaultValue;
        PBString ls_time = PBString.DefaultValue;

        ld_datetime.SetNull();

        if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_date))
        {
            switch ((string)as_format)
            {
                case "-1":
                case "MMYY":
                    // Example: "1225" gives month "12" and year "2025", with ls_day left at "00".
                    ls_month = PBSystemFunctions.Left(as_date, new PBInt(2));
                    ls_year = "20" + PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(2));
                break;
                case "2":
                case "MMDDYY":
                    ls_day = PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(2));
                    ls_month = PBSystemFunctions.Left(as_date, new PBInt(2));
                    ls_year = "20" + PBSystemFunctions.Mid(as_date, new PBInt(5), new PBInt(2));
                break;
                case "3":
                case "YYMMDD":
                    ls_day = PBSystemFunctions.Mid(as_date, new PBInt(5), new PBInt(2));
                    ls_month = PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(2));
                    ls_year = "20" + PBSystemFunctions.Mid(as_date, new PBInt(1), new PBInt(2));
                break;
                case "4":
                case "YYMMDDHH":
                    ls_day = PBSystemFunctions.Mid(as_date, new PBInt(5), new PBInt(2));
                    ls_month = PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(2));
                    ls_year = "20" + PBSystemFunctions.Mid(as_date, new PBInt(1), new PBInt(2));
                    ls_time = PBSystemFunctions.Mid(as_date, new PBInt(7), new PBInt(2)) + ":00:00";
                break;
                case "5,":
                case "YYJJJ": // Julian im Normalformat
                    // A blank year field falls back to the current year.
                    ls_year = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_date, new PBInt(2)));
                    
                    if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_year))
                    {
                        ls_year = PBSystemFunctions.String(PBSystemFunctions.Year(PBSystemFunctions.Today()));
                    }
                    else
                    {
                        ls_year = "20" + ls_year;
                    }

                    // Day of year, 1–366, at positions 3–5.
                    ll_days = PBSystemFunctions.Long(PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(3)));
                    lb_julian = true;
                break;
                case "6":
                case "YYJJJHH": // Julian im Normalformat
                    ls_year = PBSystemFunctions.Trim(PBSystemFunctions.Left(as_date, new PBInt(2)));

                    if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_year))
                    {
                        ls_year = PBSystemFunctions.String(PBSystemFunctions.Year(PBSystemFunctions.Today()));
                    }
                    else
                    {
                        ls_year = "20" + ls_year;
                    }

                    ll_days = PBSystemFunctions.Long(PBSystemFunctions.Mid(as_date, new PBInt(3), new PBInt(3)));
                    ls_time = PBSystemFunctions.Mid(as_date, new PBInt(6), new PBInt(2)) + ":00:00";
                    lb_julian = true;
                break;
                default:
                break;
            }

            if (lb_julian)
            {
                // Example: "25032" gives 1 Jan 2025 plus 31 days, which is 1 Feb 2025. This branch
                // builds the date only; ls_time is combined only in the calendar branch.
                ld_date = PBSystemFunctions.Date(PBSystemFunctions.Long(ls_year), new PBInt(1), new PBInt(1));
                ld_datetime = PBSystemFunctions.DateTime(PBSystemFunctions.RelativeDate(ld_date, ll_days - new PBInt(1)));
            }
            else
            {
                // With no day in the format, the first of the month is passed to
                // of_lastdayofmonth, so "1225" becomes 31 Dec 2025.
                if (ls_day == "00")
                {
                    // letzter Tag des Monats
                    ld_datetime = PBSystemFunctions.DateTime(c__sqdataserviceamor3.GetCurrentApplication().gsrv.dtm.of_lastdayofmonth(PBSystemFunctions.Date(PBSystemFunctions.Long(ls_year), PBSystemFunctions.Long(ls_month), new PBInt(1))));
                }
                else
                {
                    ld_datetime = PBSystemFunctions.DateTime(PBSystemFunctions.Date(PBSystemFunctions.Long(ls_year), PBSystemFunctions.Long(ls_month), PBSystemFunctions.Long(ls_day)));
                }

                // Only the YYMMDDHH case sets ls_time: "25123114" gives 31 Dec 2025, 14:00:00.
                if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(PBSystemFunctions.Trim(ls_time)))
                {
                    ld_datetime = PBSystemFunctions.DateTime(PBSystemFunctions.Date(ld_datetime), PBSystemFunctions.Time(ls_time));
                }
            }
        }

        return ld_datetime;
    }

    /// <summary>
    /// A barcode passes when its first character equals is_leadchar and its last character equals
    /// the check character of everything before it. For example, "+A19" passes because "+A1" sums
    /// to 41+10+1 = 52, and 52 mod 43 = 9. as_errormsg is always overwritten, with "" on success.
    /// </summary>
    public virtual PBBoolean of_candecode([PBReadOnly] PBString as_mbarcode, ref PBString as_errormsg)
    {
        PBBoolean lb_result = PBBoolean.DefaultValue;
        PBString ls_errormsg = PBString.DefaultValue;

        if (PBSystemFunctions.Left(as_mbarcode, new PBInt(1)) == is_leadchar)
        {
            // The first character is compared with the whole lead string, so a lead value longer
            // than one character can never match.
            lb_result = of_checkdigit(PBSystemFunctions.Left(as_mbarcode, PBSystemFunctions.Len(as_mbarcode) - new PBInt(1))) == PBSystemFunctions.Right(as_mbarcode, new PBInt(1));

            if (lb_result)
            {
                // The check character must equal the sum of the preceding characters modulo 43.
                // The check character must also be a character of the table.
                lb_result = of_chartable(PBSystemFunctions.Right(as_mbarcode, new PBInt(1))) >= new PBInt(0);
            }

            if (!lb_result)
            {
                // One message covers both the mismatch and the invalid check character.
                ls_errormsg = "Prüfziffer stimmt nicht";
            }
        }
        else
        {
            // With a wrong lead character lb_result keeps its false default and the check
            // character is not tested.
            ls_errormsg = "Führendes Zeichen '" + is_leadchar + "' erwartet";
        }

        as_errormsg = ls_errormsg;
        return lb_result;
    }

    /// <summary>
    /// Sums the table values of all characters and maps the sum modulo 43 back to a character.
    /// Example: "+ZZZZ123451" sums to 41 + 4×35 + 16 = 197, and 197 mod 43 = 25, which is "P". An
    /// empty string gives "0".
    /// </summary>
    public override PBString of_checkdigit(PBString as_barcode)
    {

        PBLong ll_result = PBLong.DefaultValue;
        PBLong ll_sum = PBLong.DefaultValue;
        PBLong ll_index = PBLong.DefaultValue;
        PBLong ll_int = PBLong.DefaultValue;
        PBLong ll_mod = PBLong.DefaultValue;
        PBString ls_result = PBString.DefaultValue;
        PBString ls_char = PBString.DefaultValue;

        //algorithmus gemäß Anlage des HIBC-Rules_Manual_V2.1r3)

        for (ll_index = new PBInt(1); ll_index <= PBSystemFunctions.Len(as_barcode); ll_index += 1)
        {
            ls_char = PBSystemFunctions.Mid(as_barcode, ll_index, new PBInt(1));
            // alle 43 Möglichkeiten gemäß Tabelle herausfinden
            ll_int = of_chartable(ls_char);

            // At the first character outside the table the loop stops, so the result reflects only
            // the characters before it.
            if (ll_int < new PBInt(0))
            {
                ll_result = c__const.error;
                break;
            }

            ll_sum += ll_int;
        }

        // Modulo 43 keeps the value inside the 0–42 range of of_chartablereverse.
        ll_mod = PBSystemFunctions.Mod(ll_sum, new PBInt(43));
        ls_result = of_chartablereverse(ll_mod);
        return ls_result;
    }
    
    [PBEvent("create")]
    public override void create() {
        // Only forwards to the base event; the lead character and delimiter are set in the
        // constructor event.
        base.create();
    }
 
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
  
    [PBEvent("constructor"), PBEventToken(PBEventTokens.pbm_constructor)]
    public override PBLong constructor() {
        PBLong retVal = PBLong.DefaultValue;
        retVal = base.constructor();
        // These defaults apply before any of_init call; of_init can replace them only with
        // non-empty values.
        is_leadchar = "+";
        is_delimiter = "/";
        // Returns 0 whatever the base constructor returned.
        return 0;
    }
    /// <summary>
    /// Starts the fields at their default values before _init runs; the working lead character and
    /// delimiter come from the constructor event.
    /// </summary>
    public c__n_mwi_barcodedecoder_hibc() {
        is_leadchar = PBString.DefaultValue;
        is_delimiter = PBString.DefaultValue;
        is_mlastbarcode = PBString.DefaultValue;
        _init();
    }


    /// <summary>
    /// Converts a PowerBuilder any value: an unbounded any array is unpacked into a new instance,
    /// and any other value is cast directly.
    /// </summary>
    public static explicit operator c__n_mwi_barcodedecoder_hibc(PBAny v) {
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
            var o = new c__n_mwi_barcodedecoder_hibc();
            // A positive count from FromUnboundedAnyArray means the instance was filled; otherwise
            // the conversion yields null.
            if (o.FromUnboundedAnyArray(arr) > 0)
                return o;
            else
                return null;
        } else {
            // A value of any other type makes this cast throw.
            return (c__n_mwi_barcodedecoder_hibc)v.Value;
        }
    }
}
