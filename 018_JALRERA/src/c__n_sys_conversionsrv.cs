/// <summary>
/// Converts and checks values for the PowerBuilder runtime: it tests whether an Any can be read,
/// whether it holds a standard scalar type and whether it holds an "empty" value, formats dates and
/// datetimes as text, pads or cuts strings to a fixed width, parses datetime text and hour/minute
/// entries into Time values with a day overflow, and turns a string into an Any of a requested
/// datatype code. The class keeps no fields, so each method works only on its arguments and on the
/// current application's error, message, registry and string services. of_isvalid guards the
/// Any-based checks, and of_imtimestring2time builds on of_roundsecondstohhmm and of_secondstotime,
/// so changes to those two carry into it.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_sys_conversionsrv", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_conversionsrv : c__n_cst_conversion
{
    /// <summary>
    /// Constructor event for the PowerBuilder object; it does no set-up of its own and returns
    /// c__const.ok.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("n_sys_conversionsrv")]
    virtual public Sybase.PowerBuilder.PBInt n_sys_conversionsrv()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }

    /// <summary>
    /// Answers whether an Any holds one of fourteen built-in scalar types, judged by the class name
    /// PowerBuilder reports for it. Objects, structures and anything else outside the list give
    /// false, as does any value that of_isvalid rejects.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isstandarddatatype(Sybase.PowerBuilder.PBAny aany_value)
    {
        Sybase.PowerBuilder.PBString ls_class = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_type_array;
        // ClassName is only reached after of_isvalid succeeds, because of_isvalid is where a
        // null-reference failure of ClassName is trapped; an unreadable value returns false here
        // instead of reaching the comparisons.
        bool lb_cond = (bool)!of_isvalid(aany_value);
        if (lb_cond)
        {
            return new Sybase.PowerBuilder.PBBoolean(false);
        }
        ls_class = Sybase.PowerBuilder.PBSystemFunctions.ClassName(aany_value);
        ls_type_array = ls_class;
        // Chain of equality tests: each later line only runs while no earlier name has matched, so
        // the first hit stops further comparing. For example a long value reports "long", fails
        // the first eight names and matches on the "long" line, and every later test is skipped.
        // Names are compared as ClassName returns them, without the Lower call that of_isempty
        // applies.
        Sybase.PowerBuilder.PBBoolean lb_standard = ls_type_array == new Sybase.PowerBuilder.PBString("blob");
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("boolean"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("string"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("date"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("datetime"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("decimal"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("double"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("integer"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("long"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("real"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("time"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("unsignedinteger"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("unsignedlong"));
        if (!(bool)lb_standard) lb_standard = lb_standard | (ls_type_array == new Sybase.PowerBuilder.PBString("longlong"));
        // Only a match somewhere in the chain counts as standard; "character" is not in the list,
        // so a char Any gives false here even though of_isempty handles it like a string.
        bool lb_notstandard = !(bool)lb_standard;
        if (lb_notstandard)
        {
            return new Sybase.PowerBuilder.PBBoolean(false);
        }
        return new Sybase.PowerBuilder.PBBoolean(true);
    }

    /// <summary>
    /// Decides whether an Any holds an "empty" value for its type: null or unreadable values, the
    /// default value of blob, date, datetime and time, zero for decimal and each numeric type, and
    /// a string that is empty or a single space. Booleans are never empty. A class name outside
    /// these branches is reported through the application error object and then treated as not
    /// empty.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isempty(Sybase.PowerBuilder.PBAny aa_value)
    {
        Sybase.PowerBuilder.PBString ls_class = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBBlob lbl_value = Sybase.PowerBuilder.PBBlob.DefaultValue;
        // lbl_empty, ld_empty, ldt_empty and lt_empty are not assigned after initialisation; they
        // hold the library's default value for their type and are the reference each matching
        // branch compares against.
        Sybase.PowerBuilder.PBBlob lbl_empty = Sybase.PowerBuilder.PBBlob.DefaultValue;
        Sybase.PowerBuilder.PBString ls_empty = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBDate ld_date = Sybase.PowerBuilder.PBDate.DefaultValue;
        Sybase.PowerBuilder.PBDate ld_empty = Sybase.PowerBuilder.PBDate.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldt_datetime = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldt_empty = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBDecimal ldl_value = new Sybase.PowerBuilder.PBDecimal(new decimal(0, 0, 0, false, (byte)0));
        Sybase.PowerBuilder.PBTime lt_time = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_empty = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_value = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBULong lul_value = Sybase.PowerBuilder.PBULong.DefaultValue;
        Sybase.PowerBuilder.PBDouble ldb_value = Sybase.PowerBuilder.PBDouble.DefaultValue;
        Sybase.PowerBuilder.PBReal ldr_value = Sybase.PowerBuilder.PBReal.DefaultValue;
        Sybase.PowerBuilder.PBString ls_type_array;
        // An Any whose class name cannot even be read counts as empty, so this method can be
        // called without a separate of_isvalid check.
        bool lb_cond = (bool)!of_isvalid(aa_value);
        if (lb_cond)
        {
            return new Sybase.PowerBuilder.PBBoolean(true);
        }
        // A null Any of any type is empty; this is tested before the type dispatch so every branch
        // below deals only with values that are present.
        lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull(aa_value);
        if (lb_cond)
        {
            return new Sybase.PowerBuilder.PBBoolean(true);
        }
        // The class name is lowercased so the dispatch below matches whatever letter case
        // ClassName returns.
        ls_class = Sybase.PowerBuilder.PBSystemFunctions.Lower(Sybase.PowerBuilder.PBSystemFunctions.ClassName(aa_value));
        ls_type_array = ls_class;
        lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("blob"));
        if (lb_cond)
        {
            // A blob is empty only when it equals a default-initialised blob; any blob that
            // differs leaves the if-chain and reaches the final false.
            lbl_value.AssignFrom((Sybase.PowerBuilder.PBBlob)aa_value);
            lb_cond = (bool)(lbl_value == lbl_empty);
            if (lb_cond)
            {
                return new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        else
        {
            // Booleans return false straight away: both true and false count as real content.
            lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("boolean"));
            if (lb_cond)
            {
                return new Sybase.PowerBuilder.PBBoolean(false);
            }
            // string and character share one branch. Only the zero-length string and a single
            // space count as empty; two spaces, a tab or any other text falls through to the final
            // false.
            Sybase.PowerBuilder.PBBoolean lb_isstring = ls_type_array == new Sybase.PowerBuilder.PBString("string");
            if (!(bool)lb_isstring) lb_isstring = lb_isstring | (ls_type_array == new Sybase.PowerBuilder.PBString("character"));
            lb_cond = (bool)lb_isstring;
            if (lb_cond)
            {
                ls_empty = (Sybase.PowerBuilder.PBString)aa_value;
                lb_cond = (bool)(ls_empty == new Sybase.PowerBuilder.PBString("") | ls_empty == new Sybase.PowerBuilder.PBString(" "));
                if (lb_cond)
                {
                    return new Sybase.PowerBuilder.PBBoolean(true);
                }
            }
            else
            {
                // Unlike the other branches, date returns false explicitly when the value differs
                // from the default date instead of falling through to the shared exit; the result
                // is the same.
                lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("date"));
                if (lb_cond)
                {
                    ld_date = (Sybase.PowerBuilder.PBDate)aa_value;
                    lb_cond = (bool)(ld_date == ld_empty);
                    if (lb_cond)
                    {
                        return new Sybase.PowerBuilder.PBBoolean(true);
                    }
                    return new Sybase.PowerBuilder.PBBoolean(false);
                }
                lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("datetime"));
                if (lb_cond)
                {
                    // A datetime is empty only when it equals the default datetime held in
                    // ldt_empty.
                    ldt_datetime = (Sybase.PowerBuilder.PBDateTime)aa_value;
                    lb_cond = (bool)(ldt_datetime == ldt_empty);
                    if (lb_cond)
                    {
                        return new Sybase.PowerBuilder.PBBoolean(true);
                    }
                }
                else
                {
                    lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("decimal"));
                    if (lb_cond)
                    {
                        // The decimal is read through AssignFrom into the zero-initialised local
                        // and counts as empty only when it equals a newly built zero decimal.
                        ldl_value.AssignFrom((Sybase.PowerBuilder.PBDecimal)aa_value);
                        lb_cond = (bool)(ldl_value == new Sybase.PowerBuilder.PBDecimal(new decimal(0, 0, 0, false, (byte)0)));
                        if (lb_cond)
                        {
                            return new Sybase.PowerBuilder.PBBoolean(true);
                        }
                    }
                    else
                    {
                        lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("time"));
                        if (lb_cond)
                        {
                            // A time is empty only when it equals the default time held in
                            // lt_empty.
                            lt_time = (Sybase.PowerBuilder.PBTime)aa_value;
                            lb_cond = (bool)(lt_time == lt_empty);
                            if (lb_cond)
                            {
                                return new Sybase.PowerBuilder.PBBoolean(true);
                            }
                        }
                        else
                        {
                            // integer, long and longlong share one branch: the value is cast to
                            // PBLong and is empty only when it equals 0.
                            Sybase.PowerBuilder.PBBoolean lb_isinteger = ls_type_array == new Sybase.PowerBuilder.PBString("integer");
                            if (!(bool)lb_isinteger) lb_isinteger = lb_isinteger | (ls_type_array == new Sybase.PowerBuilder.PBString("long"));
                            if (!(bool)lb_isinteger) lb_isinteger = lb_isinteger | (ls_type_array == new Sybase.PowerBuilder.PBString("longlong"));
                            lb_cond = (bool)lb_isinteger;
                            if (lb_cond)
                            {
                                ll_value = (Sybase.PowerBuilder.PBLong)aa_value;
                                lb_cond = (bool)(ll_value == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                                if (lb_cond)
                                {
                                    return new Sybase.PowerBuilder.PBBoolean(true);
                                }
                            }
                            else
                            {
                                // unsignedinteger and unsignedlong are cast to PBULong and are
                                // empty only at 0; the literal 0 is cast to the same type before
                                // comparing.
                                Sybase.PowerBuilder.PBBoolean lb_isunsigned = ls_type_array == new Sybase.PowerBuilder.PBString("unsignedinteger");
                                if (!(bool)lb_isunsigned) lb_isunsigned = lb_isunsigned | (ls_type_array == new Sybase.PowerBuilder.PBString("unsignedlong"));
                                lb_cond = (bool)lb_isunsigned;
                                if (lb_cond)
                                {
                                    lul_value = (Sybase.PowerBuilder.PBULong)aa_value;
                                    lb_cond = (bool)(lul_value == (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(0));
                                    if (lb_cond)
                                    {
                                        return new Sybase.PowerBuilder.PBBoolean(true);
                                    }
                                }
                                else
                                {
                                    // double and real each compare with zero after the literal 0
                                    // is converted to the matching floating type, so the test is
                                    // exact equality and a small value such as 1E-9 is not empty.
                                    lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("double"));
                                    if (lb_cond)
                                    {
                                        ldb_value = (Sybase.PowerBuilder.PBDouble)aa_value;
                                        lb_cond = (bool)(ldb_value == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0));
                                        if (lb_cond)
                                        {
                                            return new Sybase.PowerBuilder.PBBoolean(true);
                                        }
                                    }
                                    else
                                    {
                                        lb_cond = (bool)(ls_type_array == new Sybase.PowerBuilder.PBString("real"));
                                        if (lb_cond)
                                        {
                                            ldr_value = (Sybase.PowerBuilder.PBReal)aa_value;
                                            lb_cond = (bool)(ldr_value == (Sybase.PowerBuilder.PBReal)new Sybase.PowerBuilder.PBInt(0));
                                            if (lb_cond)
                                            {
                                                return new Sybase.PowerBuilder.PBBoolean(true);
                                            }
                                        }
                                        else
                                        {
                                            // Any other class name, for example a user object, is
                                            // reported to the application error object under the
                                            // code LZS-E-UNKNOWNCLASS with the lowercased class
                                            // name as the extra argument; after the report the
                                            // method returns false.
                                            c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror((Sybase.PowerBuilder.PBPowerObject)this, new Sybase.PowerBuilder.PBString("n_sys_ConversionSrv::of_IsEmpty(Any)"), new Sybase.PowerBuilder.PBString("LZS-E-UNKNOWNCLASS"), (Sybase.PowerBuilder.PBAny)ls_class);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        // Shared exit for every branch whose value was present but not empty.
        return new Sybase.PowerBuilder.PBBoolean(false);
    }

    /// <summary>
    /// Formats a date as text with a four-digit year, two-digit month and two-digit day separated
    /// by hyphens; a null date gives a null string, so callers can tell a missing date from a
    /// formatted one.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBString of_pbdatetostring(Sybase.PowerBuilder.PBDate ad_date)
    {
        Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_null = Sybase.PowerBuilder.PBString.DefaultValue;
        // SetNull is needed to obtain a null string; that null is what a null input returns.
        ls_null.SetNull();
        if (Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ad_date))
        {
            ls_return = ls_null;
        }
        else
        {
            ls_return = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)ad_date, new Sybase.PowerBuilder.PBString("yyyy-mm-dd"));
        }
        return ls_return;
    }

    /// <summary>
    /// Tests whether an Any can be inspected at all by asking for its class name while
    /// null-reference errors are trapped. The trap is armed before ClassName runs and queried right
    /// after it, so the check covers exactly that one call. Returns false when a null-reference
    /// error was trapped and true otherwise.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isvalid(Sybase.PowerBuilder.PBAny aa_any)
    {
        Sybase.PowerBuilder.PBBoolean lb_return = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
        c__sqdataserviceamor3.GetCurrentApplication().error.of_traperror((Sybase.PowerBuilder.PBInt)c__errcode.nullref);
        ls_return = Sybase.PowerBuilder.PBSystemFunctions.ClassName(aa_any);
        if (c__sqdataserviceamor3.GetCurrentApplication().error.of_errortrapped())
        {
            lb_return = new Sybase.PowerBuilder.PBBoolean(false);
        }
        else
        {
            lb_return = new Sybase.PowerBuilder.PBBoolean(true);
        }
        return lb_return;
    }

    /// <summary>
    /// Splits a 16-bit unsigned value into two characters, low byte first. The low byte is the
    /// value mod 256 and the high byte is what remains divided by 256; each goes through Char.
    /// Example: 258 gives low 2 and high 1, because 258 mod 256 = 2 and (258 - 2) / 256 = 1.
    /// </summary>
    virtual public void of_integertochars(Sybase.PowerBuilder.PBUInt aui_value, ref Sybase.PowerBuilder.PBChar ach_lowbyte, ref Sybase.PowerBuilder.PBChar ach_highbyte)
    {
        Sybase.PowerBuilder.PBInt li_lowbyte = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBInt li_highbyte = Sybase.PowerBuilder.PBInt.DefaultValue;
        // Mod and the division run on doubles; subtracting the low byte first makes the division
        // exact, so the high byte needs no rounding.
        li_lowbyte = (Sybase.PowerBuilder.PBInt)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)aui_value, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(256));
        li_highbyte = (Sybase.PowerBuilder.PBInt)(((Sybase.PowerBuilder.PBDouble)aui_value - (Sybase.PowerBuilder.PBDouble)li_lowbyte) / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(256));
        ach_lowbyte = Sybase.PowerBuilder.PBSystemFunctions.Char((Sybase.PowerBuilder.PBAny)li_lowbyte);
        ach_highbyte = Sybase.PowerBuilder.PBSystemFunctions.Char((Sybase.PowerBuilder.PBAny)li_highbyte);
    }

    /// <summary>
    /// Null or zero counts as empty for a long; negative values are not empty.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isempty(Sybase.PowerBuilder.PBLong al_value)
    {
        return Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_value) | al_value == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
    }

    /// <summary>
    /// Same rule for doubles: only null or exactly 0 is empty, so a small non-zero value such as
    /// 1E-9 is not empty.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isempty(Sybase.PowerBuilder.PBDouble ad_value)
    {
        return Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ad_value) | ad_value == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0);
    }

    /// <summary>
    /// Brings a string to exactly al_len characters: shorter text is padded with as_fillwith on the
    /// side named by as_leftright, longer text is cut. "LEFT" in any letter case pads on the left
    /// and, when cutting, keeps the rightmost characters; any other value pads on the right and
    /// keeps the leftmost characters. A null source is treated as empty, so with al_len 3 and
    /// filler "0" the result is "000".
    /// </summary>
    virtual public Sybase.PowerBuilder.PBString of_formatstring(Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBLong al_len, Sybase.PowerBuilder.PBString as_fillwith, Sybase.PowerBuilder.PBString as_leftright)
    {
        Sybase.PowerBuilder.PBLong ll_nrof_filler = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_source = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_fillwith = Sybase.PowerBuilder.PBString.DefaultValue;
        ls_source = as_source;
        bool lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ls_source);
        if (lb_cond)
        {
            ls_source = new Sybase.PowerBuilder.PBString("");
        }
        // ll_nrof_filler is the gap to the target width. Example: source "42" with al_len 5 gives
        // 3; with filler "0" and "LEFT" the result is "00042", with any other side "42000".
        ll_nrof_filler = (Sybase.PowerBuilder.PBLong)(al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_source));
        ls_fillwith = new Sybase.PowerBuilder.PBString("");
        lb_cond = (bool)(ll_nrof_filler > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            // Fill repeats as_fillwith until exactly ll_nrof_filler characters are produced, so a
            // multi-character filler such as "ab" with a gap of 3 yields "aba".
            ls_fillwith = Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fillwith, (Sybase.PowerBuilder.PBLong)ll_nrof_filler);
            lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_leftright) == new Sybase.PowerBuilder.PBString("LEFT"));
            if (lb_cond)
            {
                ls_source = ls_fillwith + ls_source;
            }
            else
            {
                ls_source = ls_source + ls_fillwith;
            }
        }
        else
        {
            // Reached when the source is already at least al_len long. Example: "123456" with
            // al_len 4 becomes "3456" for LEFT and "1234" otherwise; at equal length Right and
            // Left return the text unchanged.
            lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_leftright) == new Sybase.PowerBuilder.PBString("LEFT"));
            if (lb_cond)
            {
                ls_source = Sybase.PowerBuilder.PBSystemFunctions.Right(ls_source, (Sybase.PowerBuilder.PBLong)al_len);
            }
            else
            {
                ls_source = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_source, (Sybase.PowerBuilder.PBLong)al_len);
            }
        }
        return ls_source;
    }

    /// <summary>
    /// Parses text holding a date, optionally followed by a time, into adtm_datetime and returns
    /// c__const.ok or c__const.error. The text is split at the last space before any AM/PM marker:
    /// what precedes it is the date and what follows is the time. Without a space the whole text is
    /// the date and the time is midnight. adtm_datetime is written on every path, including an
    /// error return.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBLong of_datetimestringtodatetime(Sybase.PowerBuilder.PBString as_datetime, ref Sybase.PowerBuilder.PBDateTime adtm_datetime)
    {
        Sybase.PowerBuilder.PBString ls_date = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_temp = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBDate ld_date = Sybase.PowerBuilder.PBDate.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_time = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_amempty = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_spacepos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_strlen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBInt li_rc = Sybase.PowerBuilder.PBInt.DefaultValue;
        li_rc = (Sybase.PowerBuilder.PBInt)c__const.ok;
        // The space in front of an AM/PM marker must not be taken as the date/time separator, so
        // the text before the marker is set aside and searched for its last space instead.
        ll_amempty = Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_datetime), new Sybase.PowerBuilder.PBString(" AM"));
        // Pos returns 0 when a marker is absent, which moves the search on to the next marker in
        // the order " AM", " PM", " P", " A" on an uppercased copy.
        bool lb_cond = (bool)(ll_amempty == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            ll_amempty = Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_datetime), new Sybase.PowerBuilder.PBString(" PM"));
        }
        lb_cond = (bool)(ll_amempty == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            ll_amempty = Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_datetime), new Sybase.PowerBuilder.PBString(" P"));
        }
        lb_cond = (bool)(ll_amempty == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            ll_amempty = Sybase.PowerBuilder.PBSystemFunctions.Pos(Sybase.PowerBuilder.PBSystemFunctions.Upper(as_datetime), new Sybase.PowerBuilder.PBString(" A"));
        }
        // ls_temp is the trimmed text up to, but not including, the marker's space; without a
        // marker it is the whole trimmed input.
        lb_cond = (bool)(ll_amempty > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Left(as_datetime, (Sybase.PowerBuilder.PBLong)(ll_amempty - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))));
        }
        else
        {
            ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_datetime);
        }
        ll_spacepos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        ll_strlen = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_temp);
        // Scans ls_temp backwards so ll_spacepos ends on its last space, leaving the time as the
        // final word; a date written with spaces inside, such as day, month name and year, stays
        // together in the date part.
        for (ll_idx = ll_strlen; ll_idx >= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_idx += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1))
        {
            lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_temp, (Sybase.PowerBuilder.PBLong)ll_idx, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == new Sybase.PowerBuilder.PBString(" "));
            if (lb_cond)
            {
                ll_spacepos = (Sybase.PowerBuilder.PBLong)ll_idx;
                break;
            }
        }
        lb_cond = (bool)(ll_spacepos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            // ll_spacepos is counted within ls_temp, while the cuts here are made on as_datetime,
            // and the time part runs to the end of as_datetime so it still carries any AM/PM
            // marker. Example: "<date> 2:30 PM" gives ls_temp "<date> 2:30", the last space sits
            // before "2:30", and the time text is "2:30 PM".
            ls_date = Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Left(as_datetime, (Sybase.PowerBuilder.PBLong)(ll_spacepos - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))));
            ls_time = Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Mid(as_datetime, (Sybase.PowerBuilder.PBLong)(ll_spacepos + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))));
        }
        else
        {
            ls_date = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_datetime);
            ls_time = new Sybase.PowerBuilder.PBString("");
        }
        // An empty time part means midnight, built with the four-argument Time that includes
        // microseconds.
        lb_cond = (bool)(ls_time == new Sybase.PowerBuilder.PBString(""));
        if (lb_cond)
        {
            lt_time = Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0));
        }
        else
        {
            // A time part that IsTime rejects sets the error code, but parsing continues so the
            // date is still checked.
            lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsTime(ls_time);
            if (lb_cond)
            {
                lt_time = Sybase.PowerBuilder.PBSystemFunctions.Time(ls_time);
            }
            else
            {
                li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
            }
        }
        // IsDate guards Date(); an invalid date leaves ld_date at its initial default value and
        // sets the error code.
        lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsDate(ls_date);
        if (lb_cond)
        {
            ld_date = Sybase.PowerBuilder.PBSystemFunctions.Date(ls_date);
        }
        else
        {
            li_rc = (Sybase.PowerBuilder.PBInt)c__const.error;
        }
        // The datetime is assembled from whatever ld_date and lt_time hold, so on error the caller
        // receives a value built from defaults and has to check the return code before using it.
        adtm_datetime = Sybase.PowerBuilder.PBSystemFunctions.DateTime(ld_date, lt_time);
        return (Sybase.PowerBuilder.PBLong)li_rc;
    }

    /// <summary>
    /// Formats a datetime as four-digit year, month and day joined by hyphens, a space, then
    /// two-digit hour, minute and second joined by colons; a null datetime gives a null string.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBString of_pbdatetimetostring(Sybase.PowerBuilder.PBDateTime adtm_datetime)
    {
        Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_null = Sybase.PowerBuilder.PBString.DefaultValue;
        ls_null.SetNull();
        if (Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)adtm_datetime))
        {
            ls_return = ls_null;
        }
        else
        {
            ls_return = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)adtm_datetime, new Sybase.PowerBuilder.PBString("yyyy-mm-dd hh:mm:ss"));
        }
        return ls_return;
    }

    /// <summary>
    /// Same as the one-argument overload but with the caller's format mask; the null check runs
    /// first, so a null datetime returns a null string whatever as_fmt holds.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBString of_pbdatetimetostring(Sybase.PowerBuilder.PBDateTime adtm_datetime, Sybase.PowerBuilder.PBString as_fmt)
    {
        Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_null = Sybase.PowerBuilder.PBString.DefaultValue;
        ls_null.SetNull();
        if (Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)adtm_datetime))
        {
            ls_return = ls_null;
        }
        else
        {
            ls_return = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)adtm_datetime, as_fmt);
        }
        return ls_return;
    }

    /// <summary>
    /// Checks time text against the HH:MM display format by rejecting any entry that contains one
    /// of the characters in as_commas. For HH:MM it returns true unless such a character occurs;
    /// for HH:MM:SS it shows the MSG_HHMMSSNOTSUPP message box and returns null; for any other
    /// format it returns the boolean's untouched default. The format name is compared in upper
    /// case, so "hh:mm" matches too.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_isnmtimestring(Sybase.PowerBuilder.PBString as_time, Sybase.PowerBuilder.PBString as_displayformat, Sybase.PowerBuilder.PBString as_sepsigns, Sybase.PowerBuilder.PBString as_commas)
    {
        Sybase.PowerBuilder.PBString ls_comma = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_commapos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_nrofseps = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_null = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        lb_null.SetNull();
        as_time = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time);
        Sybase.PowerBuilder.PBString ls_format = Sybase.PowerBuilder.PBSystemFunctions.Upper(as_displayformat);
        bool lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM"));
        if (lb_cond)
        {
            lb_result = new Sybase.PowerBuilder.PBBoolean(true);
            ll_commapos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            ll_nrofseps = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            // Each character of as_commas is tested on its own; the loop keeps going after a hit,
            // but once lb_result is false nothing sets it back. Example: with as_commas ",." the
            // entry "7.5" is rejected and "07:30" is accepted.
            for (ll_nrofseps = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_nrofseps <= Sybase.PowerBuilder.PBSystemFunctions.Len(as_commas); ll_nrofseps += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_comma = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_commas, (Sybase.PowerBuilder.PBLong)ll_nrofseps, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                ll_commapos = Sybase.PowerBuilder.PBSystemFunctions.Pos(as_time, ls_comma);
                lb_cond = (bool)(ll_commapos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (lb_cond)
                {
                    lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }
        }
        else
        {
            lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM:SS"));
            if (lb_cond)
            {
                // The message box goes through the application's message manager with an
                // information icon and an OK button; returning lb_null lets the caller tell "not
                // checked" apart from false for a rejected entry.
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new Sybase.PowerBuilder.PBString("MSG_HHMMSSNOTSUPP"), new Sybase.PowerBuilder.PBIconValue(Sybase.PowerBuilder.PBIcon.Information), new Sybase.PowerBuilder.PBButtonValue(Sybase.PowerBuilder.PBButton.OK), new Sybase.PowerBuilder.PBInt(1));
                lb_result = lb_null;
            }
        }
        return lb_result;
    }

    /// <summary>
    /// Reads an HH:MM entry in which the part after a comma sign is a decimal fraction of an hour,
    /// rounds it to whole minutes and writes the resulting time and day count. A leading "+" or "-"
    /// turns the entry into an offset from the current clock time instead of a time of day. Returns
    /// false when a character is not a digit, the rounded hours exceed 47, or the format is
    /// HH:MM:SS; other formats return true with the outputs left at midnight and zero days.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_imtimestring2time(Sybase.PowerBuilder.PBString as_time, Sybase.PowerBuilder.PBString as_displayformat, Sybase.PowerBuilder.PBString as_commasigns, ref Sybase.PowerBuilder.PBTime at_time, ref Sybase.PowerBuilder.PBLong al_days)
    {
        Sybase.PowerBuilder.PBInt ll_maxhours = new Sybase.PowerBuilder.PBInt(47);
        Sybase.PowerBuilder.PBInt ll_maxhoursday = new Sybase.PowerBuilder.PBInt(23);
        Sybase.PowerBuilder.PBLong ll_seconds = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hours = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_mins = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hoursmins = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_offset = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_sepspos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_commapos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_time = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rounded_hh = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rounded_mm = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_strlen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_sep = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_hours = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_min = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_char = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_relations = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_temp = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_min_dir = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_neg = new Sybase.PowerBuilder.PBString("-");
        Sybase.PowerBuilder.PBString ls_dist = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_positive = new Sybase.PowerBuilder.PBString("+");
        Sybase.PowerBuilder.PBBoolean lb_total_valid = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_days = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_min = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_max = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_now = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_work = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hh = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_mm = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_ss = Sybase.PowerBuilder.PBLong.DefaultValue;
        // Both outputs are reset first so every return that does not reach the final assignment
        // leaves midnight and zero days.
        al_days = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        at_time = Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0));
        lb_total_valid = new Sybase.PowerBuilder.PBBoolean(true);
        ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time);
        ll_strlen = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_temp);
        Sybase.PowerBuilder.PBString ls_format = Sybase.PowerBuilder.PBSystemFunctions.Upper(as_displayformat);
        bool lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM"));
        if (lb_cond)
        {
            lb_cond = (bool)(ll_strlen == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (lb_cond)
            {
                ls_relations = new Sybase.PowerBuilder.PBString("");
            }
            else
            {
                ls_relations = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_temp, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            }
            // A leading sign switches to offset mode through lb_days. A bare "+" or "-" stands for
            // one hour, so ls_temp becomes "1"; otherwise the sign is cut off and ll_strlen is
            // recomputed for the rest.
            lb_cond = (bool)(ls_relations == new Sybase.PowerBuilder.PBString("+") | ls_relations == new Sybase.PowerBuilder.PBString("-"));
            if (lb_cond)
            {
                lb_days = new Sybase.PowerBuilder.PBBoolean(true);
                lb_cond = (bool)(ls_temp == new Sybase.PowerBuilder.PBString("+") | ls_temp == new Sybase.PowerBuilder.PBString("-"));
                if (lb_cond)
                {
                    ls_temp = new Sybase.PowerBuilder.PBString("1");
                }
                else
                {
                    ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Right(ls_temp, (Sybase.PowerBuilder.PBLong)(ll_strlen - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                }
                ll_strlen = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_temp);
            }
            else
            {
                ls_relations = new Sybase.PowerBuilder.PBString("");
            }
            ll_commapos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            // ll_seconds holds the number of characters in as_commasigns. The loop stops at the
            // first of those characters, in as_commasigns order, that occurs in ls_temp, and
            // ll_commapos records where it occurs.
            ll_seconds = Sybase.PowerBuilder.PBSystemFunctions.Len(as_commasigns);
            for (ll_sepspos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_sepspos <= ll_seconds; ll_sepspos += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_sep = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_commasigns, (Sybase.PowerBuilder.PBLong)ll_sepspos, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                ll_commapos = Sybase.PowerBuilder.PBSystemFunctions.Pos(ls_temp, ls_sep);
                lb_cond = (bool)(ll_commapos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (lb_cond)
                {
                    break;
                }
            }
            // Text before the comma sign is whole hours and text after it is the fraction; without
            // a comma sign the whole entry is hours and the fraction is empty.
            lb_cond = (bool)(ll_commapos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (lb_cond)
            {
                ls_hours = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_temp, (Sybase.PowerBuilder.PBLong)(ll_commapos - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                ls_min = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_temp, (Sybase.PowerBuilder.PBLong)(ll_commapos + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
            }
            else
            {
                ls_hours = ls_temp;
                ls_min = new Sybase.PowerBuilder.PBString("");
            }
            ll_offset = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_hours);
            // Every character of both parts must satisfy IsNumber; a failing character clears
            // lb_total_valid, but the conversions below still run and only the later check on the
            // flag decides the outcome.
            for (ll_sepspos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_sepspos <= ll_offset; ll_sepspos += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_char = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_hours, (Sybase.PowerBuilder.PBLong)ll_sepspos, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                lb_cond = (bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_char);
                if (lb_cond)
                {
                    lb_total_valid = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }
            ll_strlen = Sybase.PowerBuilder.PBSystemFunctions.Len(ls_min);
            for (ll_sepspos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_sepspos <= ll_strlen; ll_sepspos += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_char = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_min, (Sybase.PowerBuilder.PBLong)ll_sepspos, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                lb_cond = (bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_char);
                if (lb_cond)
                {
                    lb_total_valid = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }
            lb_cond = (bool)(ls_hours == new Sybase.PowerBuilder.PBString(""));
            if (lb_cond)
            {
                ll_hours = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            }
            else
            {
                // Hours become seconds, so "2" gives 7200; an empty hour part, as in ",5", counts
                // as 0.
                ll_hours = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ls_hours) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3600);
            }
            lb_cond = (bool)(ls_min == new Sybase.PowerBuilder.PBString(""));
            if (lb_cond)
            {
                ll_mins = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            }
            else
            {
                // ll_strlen was just set to the length of ls_min, so the fraction digits are read
                // as a decimal fraction of an hour: Long(ls_min) divided by 10 to the power of its
                // digit count, times 3600. Example: "25" gives 25 / 100 * 3600 = 900 seconds, so
                // "2,25" totals 8100 seconds; "5" gives 1800 seconds, half an hour.
                ll_mins = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)ls_min) / Sybase.PowerBuilder.PBSystemFunctions.Pow((Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(10), (Sybase.PowerBuilder.PBDouble)ll_strlen) * (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(3600));
            }
            ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_hours + ll_mins);
            // of_roundsecondstohhmm splits the total into whole hours and minutes and rounds
            // leftover seconds to the nearest minute; 8100 seconds comes back as 2 hours and 15
            // minutes.
            of_roundsecondstohhmm(ll_hoursmins, ref ll_rounded_hh, ref ll_rounded_mm);
            // Up to 23 rounded hours is a time within the day; 24 to 47 is accepted as spilling
            // into the next day, and 48 or more makes the entry invalid. Example: "30" gives 30
            // rounded hours, which passes and later becomes day 1 at 06:00:00.
            lb_cond = (bool)(ll_rounded_hh > (Sybase.PowerBuilder.PBLong)ll_maxhoursday);
            if (lb_cond)
            {
                lb_cond = (bool)(lb_min | lb_max);
                if (lb_cond)
                {
                    lb_total_valid = new Sybase.PowerBuilder.PBBoolean(false);
                }
                lb_cond = (bool)(ll_rounded_hh > (Sybase.PowerBuilder.PBLong)ll_maxhours);
                if (lb_cond)
                {
                    lb_total_valid = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }
            lb_cond = (bool)lb_total_valid;
            if (lb_cond)
            {
                // The rounded hours and minutes are turned back into seconds, so the stored time
                // carries no leftover seconds.
                ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_rounded_hh * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3600) + ll_rounded_mm * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(60));
                lb_cond = (bool)lb_days;
                if (lb_cond)
                {
                    // Offset mode: ll_work is the current clock time in seconds, built from hour
                    // and minute only, so the clock's seconds are ignored.
                    lt_now = Sybase.PowerBuilder.PBSystemFunctions.Now();
                    lb_cond = (bool)lb_min;
                    if (lb_cond)
                    {
                        ll_work = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Hour(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3600) + (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Minute(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(60) - new Sybase.PowerBuilder.PBLong(86400));
                    }
                    else
                    {
                        lb_cond = (bool)lb_max;
                        if (lb_cond)
                        {
                            ll_work = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Hour(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3600) + (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Minute(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(60) + new Sybase.PowerBuilder.PBLong(86400));
                        }
                        else
                        {
                            ll_work = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Hour(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3600) + (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Minute(lt_now) * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(60));
                        }
                    }
                    // "+" adds the offset and "-" subtracts it. Example at a clock time of 14:10:
                    // "+2" gives 51000 + 7200 = 58200 seconds, which is 16:10:00. A subtraction
                    // that would go below zero is clamped to 0, so "-1" at 00:30 yields 00:00:00
                    // instead of a time on the previous day.
                    lb_cond = (bool)(ls_relations == new Sybase.PowerBuilder.PBString("+"));
                    if (lb_cond)
                    {
                        ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_work + ll_hoursmins);
                    }
                    else
                    {
                        ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_work - ll_hoursmins);
                        lb_cond = (bool)(ll_hoursmins < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                        if (lb_cond)
                        {
                            ll_hoursmins = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                        }
                    }
                }
                else
                {
                    lb_cond = (bool)lb_min;
                    if (lb_cond)
                    {
                        ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_hoursmins - new Sybase.PowerBuilder.PBLong(86400));
                    }
                    else
                    {
                        lb_cond = (bool)lb_max;
                        if (lb_cond)
                        {
                            ll_hoursmins = (Sybase.PowerBuilder.PBLong)(ll_hoursmins + new Sybase.PowerBuilder.PBLong(86400));
                        }
                    }
                }
                // of_secondstotime splits the seconds into a time of day and whole days in
                // al_days, so totals of 86400 seconds or more move into al_days.
                at_time = of_secondstotime((Sybase.PowerBuilder.PBLong)ll_hoursmins, ref al_days);
                lb_total_valid = new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        else
        {
            // HH:MM:SS entries are refused with false; at_time and al_days keep their reset
            // values.
            lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM:SS"));
            if (lb_cond)
            {
                lb_total_valid = new Sybase.PowerBuilder.PBBoolean(false);
            }
        }
        return lb_total_valid;
    }

    /// <summary>
    /// Reads an HH:MM entry in which the part after a separator sign is whole minutes, not a
    /// fraction, and writes the time and day count. Without a separator the digit count decides the
    /// split: one or two digits are hours, three digits are H plus MM, four digits are HH plus MM.
    /// A leading sign instead adds or subtracts whole hours from the current clock time. Returns
    /// false for non-digits, minutes above 59, hours above 47, other lengths and the HH:MM:SS
    /// format.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBBoolean of_nmtimestring2time(Sybase.PowerBuilder.PBString as_time, Sybase.PowerBuilder.PBString as_displayformat, Sybase.PowerBuilder.PBString as_sepsigns, ref Sybase.PowerBuilder.PBTime at_time, ref Sybase.PowerBuilder.PBLong al_days)
    {
        Sybase.PowerBuilder.PBInt ll_maxhours = new Sybase.PowerBuilder.PBInt(47);
        Sybase.PowerBuilder.PBInt ll_maxhoursday = new Sybase.PowerBuilder.PBInt(23);
        Sybase.PowerBuilder.PBInt ll_maxmins = new Sybase.PowerBuilder.PBInt(59);
        Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_sepspos = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_temp = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_h = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_hh = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_m = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_mm = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_relations = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_min_dir = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_neg = new Sybase.PowerBuilder.PBString("-");
        Sybase.PowerBuilder.PBString ls_dist = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_positive = new Sybase.PowerBuilder.PBString("+");
        Sybase.PowerBuilder.PBInt li_hh = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBInt li_mm = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBInt li_work = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBInt li_hours = Sybase.PowerBuilder.PBInt.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_sepspos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_commapos = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_nrofseps = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_strlen = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_min = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_max = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_result = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        // Outputs are reset and lb_result starts true, so a display format other than HH:MM or
        // HH:MM:SS returns true with midnight and zero days.
        al_days = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        at_time = Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0));
        lb_result = new Sybase.PowerBuilder.PBBoolean(true);
        as_time = Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time);
        ll_strlen = Sybase.PowerBuilder.PBSystemFunctions.Len(as_time);
        Sybase.PowerBuilder.PBString ls_format = Sybase.PowerBuilder.PBSystemFunctions.Upper(as_displayformat);
        bool lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM"));
        if (lb_cond)
        {
            // A leading sign means the current time plus or minus N hours. A bare sign counts as
            // one hour; otherwise the rest is read with Integer, and "-" negates it. Example at
            // 14:10: "+3" gives 17:10:00 and "-" alone gives 13:10:00.
            ls_relations = Sybase.PowerBuilder.PBSystemFunctions.Left(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            lb_cond = (bool)(ls_relations == new Sybase.PowerBuilder.PBString("+") | ls_relations == new Sybase.PowerBuilder.PBString("-"));
            if (lb_cond)
            {
                lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time)) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                if (lb_cond)
                {
                    li_hours = new Sybase.PowerBuilder.PBInt(1);
                }
                else
                {
                    ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Right(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time), Sybase.PowerBuilder.PBSystemFunctions.Len(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_time)) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                    li_hours = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_temp);
                }
                lb_cond = (bool)(ls_relations == new Sybase.PowerBuilder.PBString("-"));
                if (lb_cond)
                {
                    li_hours = (Sybase.PowerBuilder.PBInt)((Sybase.PowerBuilder.PBLong)li_hours * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                }
                // The clock is read as "hh:mm" text and split into its first and last two
                // characters. The hour sum goes to Time as it stands and the method returns at
                // once, so this path leaves al_days at 0 and skips every check below.
                ls_time = Sybase.PowerBuilder.PBSystemFunctions.String((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Now(), new Sybase.PowerBuilder.PBString("hh:mm"));
                li_hh = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Left(ls_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2)));
                li_mm = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Right(ls_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2)));
                at_time = Sybase.PowerBuilder.PBSystemFunctions.Time((Sybase.PowerBuilder.PBInt)((Sybase.PowerBuilder.PBLong)li_hh + (Sybase.PowerBuilder.PBLong)li_hours), li_mm, new Sybase.PowerBuilder.PBInt(0));
                lb_result = new Sybase.PowerBuilder.PBBoolean(true);
                return lb_result;
            }
            ll_commapos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
            // The first character of as_sepsigns, taken in that order, that occurs in the entry
            // decides where hours end and minutes begin.
            ll_nrofseps = Sybase.PowerBuilder.PBSystemFunctions.Len(as_sepsigns);
            for (ll_sepspos = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); ll_sepspos <= ll_nrofseps; ll_sepspos += (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1))
            {
                ls_sepspos = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_sepsigns, (Sybase.PowerBuilder.PBLong)ll_sepspos, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                ll_commapos = Sybase.PowerBuilder.PBSystemFunctions.Pos(as_time, ls_sepspos);
                lb_cond = (bool)(ll_commapos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                if (lb_cond)
                {
                    break;
                }
            }
            lb_cond = (bool)(ll_commapos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
            if (lb_cond)
            {
                // An empty hour part, as in ":30", means hour 0.
                ls_h = Sybase.PowerBuilder.PBSystemFunctions.Left(as_time, (Sybase.PowerBuilder.PBLong)(ll_commapos - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ls_h) | ls_h == new Sybase.PowerBuilder.PBString(""));
                if (lb_cond)
                {
                    li_hours = new Sybase.PowerBuilder.PBInt(0);
                }
                else
                {
                    lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_h);
                    if (lb_cond)
                    {
                        li_hours = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_h);
                        // Hours 24 to 47 are folded into days: al_days is Long(hours / 24) and the
                        // hours become hours mod 24. Example: "30:15" gives al_days 1 and 06:15.
                        // Hours above 47 make the result false, although al_days and the hours are
                        // still computed.
                        lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhoursday);
                        if (lb_cond)
                        {
                            lb_cond = (bool)(ll_min > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) | ll_max > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                            if (lb_cond)
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                            lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhours);
                            if (lb_cond)
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                            al_days = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBDouble)li_hours / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(24)));
                            li_hours = (Sybase.PowerBuilder.PBInt)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)li_hours, (Sybase.PowerBuilder.PBDouble)((Sybase.PowerBuilder.PBLong)ll_maxhoursday + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                        }
                    }
                    else
                    {
                        lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                    }
                }
                // Minutes are everything after the separator; an empty part, as in "8:", means
                // minute 0, and a value above 59 fails. The text is a whole number of minutes, so
                // "7.5" with "." as separator yields 07:05, not the half hour of_imtimestring2time
                // would make of it.
                ls_m = Sybase.PowerBuilder.PBSystemFunctions.Right(as_time, (Sybase.PowerBuilder.PBLong)(ll_strlen - ll_commapos));
                lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ls_m) | ls_m == new Sybase.PowerBuilder.PBString(""));
                if (lb_cond)
                {
                    li_mm = new Sybase.PowerBuilder.PBInt(0);
                }
                else
                {
                    lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_m);
                    if (lb_cond)
                    {
                        li_mm = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_m);
                        lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_mm > (Sybase.PowerBuilder.PBLong)ll_maxmins);
                        if (lb_cond)
                        {
                            lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                        }
                    }
                    else
                    {
                        lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                    }
                }
            }
            else
            {
                // No separator: the length of the trimmed entry picks the layout. One or two
                // characters are hours only, with minutes 0, and get the same 24-to-47 folding as
                // above.
                ll_idx = ll_strlen;
                Sybase.PowerBuilder.PBBoolean lb_isshort = ll_idx == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
                if (!(bool)lb_isshort) lb_isshort = lb_isshort | (ll_idx == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                lb_cond = (bool)lb_isshort;
                if (lb_cond)
                {
                    lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(as_time);
                    if (lb_cond)
                    {
                        li_hours = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)as_time);
                        lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhoursday);
                        if (lb_cond)
                        {
                            lb_cond = (bool)(ll_min > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) | ll_max > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                            if (lb_cond)
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                            lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhours);
                            if (lb_cond)
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                            al_days = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBDouble)li_hours / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(24)));
                            li_hours = (Sybase.PowerBuilder.PBInt)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)li_hours, (Sybase.PowerBuilder.PBDouble)((Sybase.PowerBuilder.PBLong)ll_maxhoursday + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                        }
                    }
                    else
                    {
                        lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                    }
                    li_mm = new Sybase.PowerBuilder.PBInt(0);
                }
                else
                {
                    // Three characters: one hour digit and two minute digits, so "930" becomes
                    // 09:30. A single hour digit cannot exceed 9, so no day folding is needed
                    // here.
                    lb_cond = (bool)(ll_idx == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
                    if (lb_cond)
                    {
                        ls_h = Sybase.PowerBuilder.PBSystemFunctions.Left(as_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                        lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_h);
                        if (lb_cond)
                        {
                            li_hours = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_h);
                        }
                        else
                        {
                            lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                        }
                        ls_m = Sybase.PowerBuilder.PBSystemFunctions.Right(as_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                        lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_m);
                        if (lb_cond)
                        {
                            li_mm = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_m);
                            lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_mm > (Sybase.PowerBuilder.PBLong)ll_maxmins);
                            if (lb_cond)
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                        }
                        else
                        {
                            lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                        }
                    }
                    else
                    {
                        // Four characters: two hour digits then two minute digits, so "1445"
                        // becomes 14:45 and "2530" gives day 1 at 01:30.
                        lb_cond = (bool)(ll_idx == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4));
                        if (lb_cond)
                        {
                            ls_h = Sybase.PowerBuilder.PBSystemFunctions.Left(as_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                            lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_h);
                            if (lb_cond)
                            {
                                li_hours = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_h);
                                lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhoursday);
                                if (lb_cond)
                                {
                                    lb_cond = (bool)(ll_min > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0) | ll_max > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                                    if (lb_cond)
                                    {
                                        lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                                    }
                                    lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_hours > (Sybase.PowerBuilder.PBLong)ll_maxhours);
                                    if (lb_cond)
                                    {
                                        lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                                    }
                                    al_days = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBDouble)li_hours / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(24)));
                                    li_hours = (Sybase.PowerBuilder.PBInt)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)li_hours, (Sybase.PowerBuilder.PBDouble)((Sybase.PowerBuilder.PBLong)ll_maxhoursday + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)));
                                }
                            }
                            else
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                            ls_m = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_time, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
                            lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_m);
                            if (lb_cond)
                            {
                                li_mm = Sybase.PowerBuilder.PBSystemFunctions.Integer((Sybase.PowerBuilder.PBAny)ls_m);
                                lb_cond = (bool)((Sybase.PowerBuilder.PBLong)li_mm > (Sybase.PowerBuilder.PBLong)ll_maxmins);
                                if (lb_cond)
                                {
                                    lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                                }
                            }
                            else
                            {
                                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                            }
                        }
                        else
                        {
                            // Empty entries and entries of five or more characters without a
                            // separator are refused.
                            lb_result = new Sybase.PowerBuilder.PBBoolean(false);
                        }
                    }
                }
            }
            // The time is only built when every check passed; otherwise at_time stays at the
            // midnight set on entry, although al_days may already hold a folded day count, for
            // example 2 for hours of 50.
            lb_cond = (bool)lb_result;
            if (lb_cond)
            {
                at_time = Sybase.PowerBuilder.PBSystemFunctions.Time(li_hours, li_mm, new Sybase.PowerBuilder.PBInt(0));
                lb_result = new Sybase.PowerBuilder.PBBoolean(true);
            }
        }
        else
        {
            // HH:MM:SS entries are refused with false, with the outputs at their reset values.
            lb_cond = (bool)(ls_format == new Sybase.PowerBuilder.PBString("HH:MM:SS"));
            if (lb_cond)
            {
                lb_result = new Sybase.PowerBuilder.PBBoolean(false);
            }
        }
        return lb_result;
    }

    /// <summary>
    /// Splits a signed number of seconds into whole hours and minutes, rounding the leftover
    /// seconds to the nearest minute, and returns c__const.ok. The sign is applied to both outputs,
    /// so -8100 gives -2 hours and -15 minutes. A null input returns a null long with both outputs
    /// set to 0.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBLong of_roundsecondstohhmm(Sybase.PowerBuilder.PBLong al_nrofsecs, ref Sybase.PowerBuilder.PBLong al_hours, ref Sybase.PowerBuilder.PBLong al_mins)
    {
        Sybase.PowerBuilder.PBLong ll_diff = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_temp = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_null = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBBoolean lb_neg = Sybase.PowerBuilder.PBBoolean.DefaultValue;
        ll_null.SetNull();
        // Outputs are zeroed before the early returns, so a zero input yields 0 hours and 0
        // minutes with c__const.ok.
        al_hours = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        al_mins = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        bool lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_nrofsecs);
        if (lb_cond)
        {
            return ll_null;
        }
        lb_cond = (bool)(al_nrofsecs == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            return c__const.ok;
        }
        // The sign is set aside and the work is done on the absolute value, so rounding goes the
        // same way for positive and negative totals.
        lb_neg = al_nrofsecs < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        al_nrofsecs = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Abs((Sybase.PowerBuilder.PBDouble)al_nrofsecs);
        // Hours come from seconds / 3600, minutes from the remainder / 60, and ll_temp holds the
        // seconds left over. Example: 8110 seconds gives 2 hours, a remainder of 910, 15 minutes
        // and 10 seconds over, so the result is 2 hours 15 minutes.
        al_hours = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)al_nrofsecs / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(3600));
        ll_diff = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)al_nrofsecs, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(3600));
        al_mins = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)ll_diff / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(60));
        ll_temp = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)ll_diff, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(60));
        // 30 or more leftover seconds adds a minute; at minute 59 the minute wraps to 0 and the
        // hour goes up instead, so the minutes never reach 60.
        lb_cond = (bool)(ll_temp >= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(30));
        if (lb_cond)
        {
            lb_cond = (bool)(al_mins == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(59));
            if (lb_cond)
            {
                al_mins = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                al_hours++;
            }
            else
            {
                al_mins++;
            }
        }
        // Negative totals get both parts negated, keeping hours and minutes on the same side of
        // zero for callers that add them back together.
        lb_cond = (bool)lb_neg;
        if (lb_cond)
        {
            al_hours = (Sybase.PowerBuilder.PBLong)(al_hours * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
            al_mins = (Sybase.PowerBuilder.PBLong)(al_mins * (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
        }
        return c__const.ok;
    }

    /// <summary>
    /// Turns a signed number of seconds into a time of day plus a whole-day count in al_days.
    /// Positive totals count forward from midnight of day 0; negative totals are moved onto earlier
    /// days so the time of day stays between 00:00:00 and 23:59:59. A null input returns a null
    /// time and zero returns midnight, with al_days 0 in both cases.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBTime of_secondstotime(Sybase.PowerBuilder.PBLong al_nrofsecs, ref Sybase.PowerBuilder.PBLong al_days)
    {
        Sybase.PowerBuilder.PBLong ll_sec = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_diff = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_hour = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_min = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_secs = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_rem = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_time = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_null = Sybase.PowerBuilder.PBTime.DefaultValue;
        lt_null.SetNull();
        al_days = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
        bool lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_nrofsecs);
        if (lb_cond)
        {
            return lt_null;
        }
        lb_cond = (bool)(al_nrofsecs == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            return Sybase.PowerBuilder.PBSystemFunctions.Time(new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0), new Sybase.PowerBuilder.PBInt(0));
        }
        lb_cond = (bool)(al_nrofsecs < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
        if (lb_cond)
        {
            // Negative path: al_days starts as the whole days in the total and drops by one more
            // when a partial day remains; ll_sec then adds back that many days to land within one
            // day. Example: -3600 gives al_days -1 and ll_sec 86400 - 3600 = 82800, so 23:00:00 on
            // the previous day; -86400 gives al_days -1 and 00:00:00.
            al_days = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)al_nrofsecs / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBLong(86400));
            lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Mod(Sybase.PowerBuilder.PBSystemFunctions.Abs((Sybase.PowerBuilder.PBDouble)al_nrofsecs), (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBLong(86400)) > (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0));
            if (lb_cond)
            {
                al_days = al_days + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1);
            }
            ll_sec = (Sybase.PowerBuilder.PBLong)(Sybase.PowerBuilder.PBSystemFunctions.Abs((Sybase.PowerBuilder.PBDouble)al_days) * (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBLong(86400) + (Sybase.PowerBuilder.PBDouble)al_nrofsecs);
        }
        else
        {
            // Positive path: the day count comes from dividing by 86400 and the time from the
            // remainder. Example: 90061 seconds gives al_days 1 and 01:01:01.
            ll_sec = al_nrofsecs;
            al_days = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)ll_sec / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBLong(86400));
        }
        // Mod 86400 drops whole days, then the remainder is split into hours, minutes and seconds
        // in turn, each by Mod and division on doubles.
        ll_diff = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)ll_sec, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBLong(86400));
        ll_hour = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)ll_diff / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(3600));
        ll_secs = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)ll_diff, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(3600));
        ll_min = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBDouble)ll_secs / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(60));
        ll_rem = (Sybase.PowerBuilder.PBLong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)ll_secs, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(60));
        lt_time = Sybase.PowerBuilder.PBSystemFunctions.Time((Sybase.PowerBuilder.PBInt)ll_hour, (Sybase.PowerBuilder.PBInt)ll_min, (Sybase.PowerBuilder.PBInt)ll_rem);
        return lt_time;
    }

    /// <summary>
    /// Reads a compact "YYYYMMDD time" string: the first space must be the ninth character, the
    /// eight characters before it become a hyphenated date, and everything after the space is
    /// passed to Time. Any other layout, including text with no space, returns a null datetime. The
    /// characters themselves are not checked before Date and Time are called.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBDateTime of_signaturestringtopbdatetime(Sybase.PowerBuilder.PBString as_datetime)
    {
        Sybase.PowerBuilder.PBString ls_date = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_time = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldt_datetime = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldt_null = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        ldt_null.SetNull();
        if (Sybase.PowerBuilder.PBSystemFunctions.Pos(as_datetime, new Sybase.PowerBuilder.PBString(" "), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(9))
        {
            // Characters 1-4, 5-6 and 7-8 are rejoined as year-month-day with hyphens so Date can
            // read them; the time text starts at position 10, just past the space.
            ls_date = Sybase.PowerBuilder.PBSystemFunctions.Left(as_datetime, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4)) + new Sybase.PowerBuilder.PBString("-") + Sybase.PowerBuilder.PBSystemFunctions.Mid(as_datetime, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(5), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2)) + new Sybase.PowerBuilder.PBString("-") + Sybase.PowerBuilder.PBSystemFunctions.Mid(as_datetime, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(7), (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
            ls_time = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_datetime, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(10));
            ldt_datetime = Sybase.PowerBuilder.PBSystemFunctions.DateTime(Sybase.PowerBuilder.PBSystemFunctions.Date(ls_date), Sybase.PowerBuilder.PBSystemFunctions.Time(ls_time));
        }
        else
        {
            return ldt_null;
        }
        return ldt_datetime;
    }

    /// <summary>
    /// Writes a character's code as lowercase hexadecimal, at least two digits long. Codes below 16
    /// are padded with a leading zero and code 0 gives "00"; codes above 255 produce three or more
    /// digits. Example: "A" has code 65, which gives "41".
    /// </summary>
    virtual public Sybase.PowerBuilder.PBString of_hex(Sybase.PowerBuilder.PBChar ach_handle)
    {
        Sybase.PowerBuilder.PBArray lac_hex;
        Sybase.PowerBuilder.PBULong lul_handle;
        Sybase.PowerBuilder.PBULong lul_much;
        Sybase.PowerBuilder.PBString ls_htemp;
        // The 16 digits are first held as a 1-based string array and then converted into a 0-based
        // char array, so a remainder from 0 to 15 indexes its digit directly.
        lac_hex = (new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] {  1,  16 }, false), new Sybase.PowerBuilder.PBString[] {
        new Sybase.PowerBuilder.PBString("0"),
        new Sybase.PowerBuilder.PBString("1"),
        new Sybase.PowerBuilder.PBString("2"),
        new Sybase.PowerBuilder.PBString("3"),
        new Sybase.PowerBuilder.PBString("4"),
        new Sybase.PowerBuilder.PBString("5"),
        new Sybase.PowerBuilder.PBString("6"),
        new Sybase.PowerBuilder.PBString("7"),
        new Sybase.PowerBuilder.PBString("8"),
        new Sybase.PowerBuilder.PBString("9"),
        new Sybase.PowerBuilder.PBString("a"),
        new Sybase.PowerBuilder.PBString("b"),
        new Sybase.PowerBuilder.PBString("c"),
        new Sybase.PowerBuilder.PBString("d"),
        new Sybase.PowerBuilder.PBString("e"),
        new Sybase.PowerBuilder.PBString("f")
    })).ToBounded(typeof(Sybase.PowerBuilder.PBChar), new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] {  0,  15 }, false));
        lul_much = Sybase.PowerBuilder.PBULong.DefaultValue;
        lul_handle = Sybase.PowerBuilder.PBULong.DefaultValue;
        ls_htemp = Sybase.PowerBuilder.PBString.DefaultValue;
        lul_handle = (Sybase.PowerBuilder.PBULong)Sybase.PowerBuilder.PBSystemFunctions.Asc((Sybase.PowerBuilder.PBString)ach_handle);
        // Digits are produced lowest first and prepended, so the string reads most significant
        // first. For 65: 65 mod 16 = 1 gives "1", 65 / 16 leaves 4, 4 mod 16 gives "41", and the
        // next division reaches 0 and ends the loop.
        while (lul_handle > (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(0))
        {
            lul_much = (Sybase.PowerBuilder.PBULong)Sybase.PowerBuilder.PBSystemFunctions.Mod((Sybase.PowerBuilder.PBDouble)lul_handle, (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(16));
            ls_htemp = (Sybase.PowerBuilder.PBString)(Sybase.PowerBuilder.PBChar)(object)lac_hex [(Sybase.PowerBuilder.PBLong)lul_much] + ls_htemp;
            lul_handle = (Sybase.PowerBuilder.PBULong)(lul_handle / (Sybase.PowerBuilder.PBULong)new Sybase.PowerBuilder.PBInt(16));
        }
        // A zero code never enters the loop, so the empty result becomes "00"; a single digit such
        // as "7" becomes "07".
        if (ls_htemp == new Sybase.PowerBuilder.PBString(""))
        {
            ls_htemp = new Sybase.PowerBuilder.PBString("00");
        }
        else
        {
            bool lb_cond = (bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(ls_htemp) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
            if (lb_cond)
            {
                ls_htemp = (Sybase.PowerBuilder.PBString)(new Sybase.PowerBuilder.PBString("0") + ls_htemp);
            }
        }
        return ls_htemp;
    }

    /// <summary>
    /// Converts text into an Any holding the type named by a c__types code. The generic number code
    /// is handled as double; string is passed through; date, datetime and time are parsed; decimal
    /// and double retry text that IsNumber rejects after cleaning it with the locale's decimal
    /// separator. int and long both yield a long, uint and ulong an unsigned long, and real a
    /// double. The result stays null for codes not handled and for numeric text still unreadable
    /// after cleaning.
    /// </summary>
    virtual public Sybase.PowerBuilder.PBAny of_any([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_value, Sybase.PowerBuilder.PBInt ai_datatype)
    {
        Sybase.PowerBuilder.PBAny lany_return = Sybase.PowerBuilder.PBAny.DefaultValue;
        Sybase.PowerBuilder.PBDate ldt_date = Sybase.PowerBuilder.PBDate.DefaultValue;
        Sybase.PowerBuilder.PBDateTime ldtm_datetime = Sybase.PowerBuilder.PBDateTime.DefaultValue;
        Sybase.PowerBuilder.PBDecimal ldl_decimal = new Sybase.PowerBuilder.PBDecimal(new decimal(0, 0, 0, false, (byte)0));
        Sybase.PowerBuilder.PBDouble ldb_double = Sybase.PowerBuilder.PBDouble.DefaultValue;
        Sybase.PowerBuilder.PBLong ll_long = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBTime lt_time = Sybase.PowerBuilder.PBTime.DefaultValue;
        Sybase.PowerBuilder.PBULong lul_long = Sybase.PowerBuilder.PBULong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_return = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_decimal = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBString ls_searchstr = Sybase.PowerBuilder.PBString.DefaultValue;
        // lany_return starts null so each unmatched or failing branch returns null without a
        // separate assignment.
        lany_return.SetNull();
        Sybase.PowerBuilder.PBInt li_datatype;
        bool lb_cond = (bool)((Sybase.PowerBuilder.PBLong)ai_datatype == c__types.number);
        if (lb_cond)
        {
            ai_datatype = (Sybase.PowerBuilder.PBInt)c__types.@double;
        }
        li_datatype = ai_datatype;
        lb_cond = (bool)(li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@string);
        if (lb_cond)
        {
            lany_return = (Sybase.PowerBuilder.PBAny)as_value;
        }
        else
        {
            lb_cond = (bool)(li_datatype == (Sybase.PowerBuilder.PBInt)c__types.date);
            if (lb_cond)
            {
                ldt_date = Sybase.PowerBuilder.PBSystemFunctions.Date(as_value);
                lany_return = (Sybase.PowerBuilder.PBAny)ldt_date;
            }
            else
            {
                lb_cond = (bool)(li_datatype == (Sybase.PowerBuilder.PBInt)c__types.datetime);
                if (lb_cond)
                {
                    // datetime relies on the inherited of_date and of_time, each given the whole
                    // string, and combines their results with DateTime.
                    ldt_date = of_date(as_value);
                    lt_time = of_time(as_value);
                    ldtm_datetime = Sybase.PowerBuilder.PBSystemFunctions.DateTime(ldt_date, lt_time);
                    lany_return = (Sybase.PowerBuilder.PBAny)ldtm_datetime;
                }
                else
                {
                    lb_cond = (bool)(li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@decimal);
                    if (lb_cond)
                    {
                        lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(as_value);
                        if (lb_cond)
                        {
                            ldl_decimal.AssignFrom(Sybase.PowerBuilder.PBSystemFunctions.Dec((Sybase.PowerBuilder.PBAny)as_value));
                            lany_return = (Sybase.PowerBuilder.PBAny)ldl_decimal;
                        }
                        else
                        {
                            // Text that is not a number as written is cleaned and retried. The
                            // decimal separator comes from the sDecimal entry of the intl section
                            // of win.ini, with "," as the fallback passed to of_getprofilestring,
                            // and is added to a bracket pattern of digits, plus and minus; with
                            // "," the pattern reads [0-9\+\-\,]. The string service's
                            // of_cleanstring applies that pattern to as_value, and the result is
                            // used only when IsNumber accepts it.
                            ls_decimal = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getprofilestring(new Sybase.PowerBuilder.PBString("win.ini"), new Sybase.PowerBuilder.PBString("intl"), new Sybase.PowerBuilder.PBString("sDecimal"), new Sybase.PowerBuilder.PBString(","));
                            ls_searchstr = new Sybase.PowerBuilder.PBString("[0-9\\+\\-\\") + ls_decimal + new Sybase.PowerBuilder.PBString("]");
                            ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_cleanstring(as_value, ls_searchstr);
                            lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_return);
                            if (lb_cond)
                            {
                                ldl_decimal.AssignFrom(Sybase.PowerBuilder.PBSystemFunctions.Dec((Sybase.PowerBuilder.PBAny)ls_return));
                                lany_return = (Sybase.PowerBuilder.PBAny)ldl_decimal;
                            }
                        }
                    }
                    else
                    {
                        // real and double share one branch and both yield a PBDouble, so a caller
                        // asking for real receives a double in the Any.
                        Sybase.PowerBuilder.PBBoolean lb_isfloat = li_datatype == (Sybase.PowerBuilder.PBInt)c__types.real;
                        if (!(bool)lb_isfloat) lb_isfloat = lb_isfloat | (li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@double);
                        lb_cond = (bool)lb_isfloat;
                        if (lb_cond)
                        {
                            lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(as_value);
                            if (lb_cond)
                            {
                                ldb_double = Sybase.PowerBuilder.PBSystemFunctions.Double((Sybase.PowerBuilder.PBAny)as_value);
                                lany_return = (Sybase.PowerBuilder.PBAny)ldb_double;
                            }
                            else
                            {
                                // Same retry as for decimal, with "e" and "E" added to the pattern
                                // so exponent notation is kept through the cleaning.
                                ls_decimal = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getregistrymgr().of_getprofilestring(new Sybase.PowerBuilder.PBString("WIN.INI"), new Sybase.PowerBuilder.PBString("INTL"), new Sybase.PowerBuilder.PBString("sDecimal"), new Sybase.PowerBuilder.PBString(","));
                                ls_searchstr = new Sybase.PowerBuilder.PBString("[eE0-9\\+\\-\\") + ls_decimal + new Sybase.PowerBuilder.PBString("]");
                                ls_return = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_cleanstring(as_value, ls_searchstr);
                                lb_cond = (bool)Sybase.PowerBuilder.PBSystemFunctions.IsNumber(ls_return);
                                if (lb_cond)
                                {
                                    ldb_double = Sybase.PowerBuilder.PBSystemFunctions.Double((Sybase.PowerBuilder.PBAny)ls_return);
                                    lany_return = (Sybase.PowerBuilder.PBAny)ldb_double;
                                }
                            }
                        }
                        else
                        {
                            lb_cond = (bool)(li_datatype == (Sybase.PowerBuilder.PBInt)c__types.time);
                            if (lb_cond)
                            {
                                lt_time = Sybase.PowerBuilder.PBSystemFunctions.Time(as_value);
                                lany_return = (Sybase.PowerBuilder.PBAny)lt_time;
                            }
                            else
                            {
                                // int and long both yield a PBLong read with Long(), with no
                                // IsNumber check and no cleaning retry.
                                Sybase.PowerBuilder.PBBoolean lb_isinteger = (li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@int);
                                if (!(bool)lb_isinteger) lb_isinteger = lb_isinteger | (li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@long);
                                lb_cond = (bool)lb_isinteger;
                                if (lb_cond)
                                {
                                    ll_long = Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)as_value);
                                    lany_return = (Sybase.PowerBuilder.PBAny)ll_long;
                                }
                                else
                                {
                                    Sybase.PowerBuilder.PBBoolean lb_isunsigned = li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@uint;
                                    if (!(bool)lb_isunsigned) lb_isunsigned = lb_isunsigned | (li_datatype == (Sybase.PowerBuilder.PBInt)c__types.@ulong);
                                    lb_cond = (bool)lb_isunsigned;
                                    if (lb_cond)
                                    {
                                        // Unsigned types are read with Long() first and then cast
                                        // to PBULong, so the returned Any holds an unsigned long
                                        // for both uint and ulong.
                                        lul_long = (Sybase.PowerBuilder.PBULong)Sybase.PowerBuilder.PBSystemFunctions.Long((Sybase.PowerBuilder.PBAny)as_value);
                                        lany_return = (Sybase.PowerBuilder.PBAny)lul_long;
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        return lany_return;
    }

    /// <summary>
    /// create and destroy pass straight through to the base conversion object's handlers.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }

    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }

    [Sybase.PowerBuilder.PBEventAttribute("documentation")]
    public override void documentation()
    {
    }

    public c__n_sys_conversionsrv()
    {
        _init();
    }

    /// <summary>
    /// Lets an Any be cast to this class. An Any holding an unbounded Any array is unpacked into a
    /// fresh instance with FromUnboundedAnyArray, and that instance is returned only when the call
    /// reports a result above 0, otherwise null. Any other content is cast directly, so a null
    /// value gives null.
    /// </summary>
    public static explicit operator c__n_sys_conversionsrv(Sybase.PowerBuilder.PBAny v)
    {
        Sybase.PowerBuilder.PBUnboundedAnyArray anyArray;
        c__n_sys_conversionsrv convert;

        if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            anyArray = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            convert = new c__n_sys_conversionsrv();
            if (convert.FromUnboundedAnyArray(anyArray) > 0)
            {
                return convert;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_sys_conversionsrv)v.Value;
        }
    }
}
