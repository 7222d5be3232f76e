/*
 * Converts values for the application: it decides whether a PowerBuilder value counts as empty by
 * its runtime class name, turns plain text into a layout string built on non-breaking spaces,
 * parses a date/time string by a format mask, and parses a double using the platform decimal
 * separator. of_stringtodatetime relies on of_isempty to reject missing or zero date parts. The
 * only shared state is the decimal separator, which of_stringtodouble reads from the platform
 * service the first time it finds the field empty and reuses on later calls.
 */
using System;
using Sybase.PowerBuilder;
using System.Windows.Forms;
using System.Xml.Serialization;

[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_conversionsrv")]
partial class c__n_mwi_conversionsrv : c__n_sys_conversionsrv
{
    public c__n_mwi_conversionsrv()
    {
        // Starts at the PowerBuilder default, so the first of_stringtodouble call loads the
        // platform separator.
        is_decimalseperator = PBString.DefaultValue;
        _init();
    }

    public PBString is_decimalseperator;

    public override PBBoolean of_isempty ( PBAny aa_value )
    {
        PBString ls_name = new PBString( "n_Mwi_ConVersionSrv::of_IsEmpty" );
        PBString ls_type = PBString.DefaultValue;
        PBBlob lbo_blank = PBBlob.DefaultValue;
        PBBlob lbo_value = PBBlob.DefaultValue;
        PBString lsn_string = PBString.DefaultValue;
        PBDate ld_blank = PBDate.DefaultValue;
        PBDate ld_date = PBDate.DefaultValue;
        PBDateTime ldt_blank = PBDateTime.DefaultValue;
        PBDateTime ldt_date = PBDateTime.DefaultValue;
        PBDecimal ldc_blank = new PBDecimal( 0 );
        PBTime lt_blank = PBTime.DefaultValue;
        PBTime lt_time = PBTime.DefaultValue;
        PBLong ll_blank = PBLong.DefaultValue;
        PBULong lul_blank = PBULong.DefaultValue;
        PBDouble ld_blank_1 = PBDouble.DefaultValue;
        PBReal lr_blank = PBReal.DefaultValue;

        // An invalid or null value counts as empty before any type check.
        if ( (bool)!of_isvalid( aa_value ) ) return new PBBoolean( true );
        if ( (bool)PBSystemFunctions.IsNull( aa_value ) ) return new PBBoolean( true );

        // The lowercased class name picks the branch, so "Integer" and "integer" land on the same
        // case.
        ls_type = PBSystemFunctions.Lower( PBSystemFunctions.ClassName( aa_value ) );
        switch ( (string) ls_type.Value )
        {
            case "blob":
                lbo_blank.AssignFrom( (PBBlob) aa_value );
                // lbo_value is never assigned, so a blob counts as empty only when it equals a
                // default blob.
                if ( lbo_blank == lbo_value ) return new PBBoolean( true );
                break;

            case "boolean":
                // A boolean is never empty, since false is still a value.
                return new PBBoolean( false );

            case "character":
            case "string":
                lsn_string = (PBString) aa_value;
                // Whitespace-only strings count as empty, for example "   " trims to "" and
                // returns true.
                if ( PBSystemFunctions.Trim( lsn_string ) == new PBString( "" ) ) return new PBBoolean( true );
                break;

            case "date":
                ld_date = ( PBDate ) ( aa_value );
                // Any non-null date is non-empty, whatever its value.
                return new PBBoolean( false );

            case "datetime":
                ldt_date = (PBDateTime) aa_value;
                // A non-null datetime has no test of its own and reaches the final false.
                break;

            case "decimal":
                ldc_blank.AssignFrom( (PBDecimal) aa_value );
                // Zero counts as empty for numbers here and in the branches below.
                // of_stringtodatetime depends on this, so a day, month or year of 0 yields a null
                // result.
                if ( ldc_blank == new PBDecimal( 0 ) ) return new PBBoolean( true );
                break;

            case "time":
                lt_time = (PBTime) aa_value;
                if ( lt_time == lt_blank ) return new PBBoolean( true );
                break;

            case "integer":
            case "long":
                ll_blank = ( PBLong ) ( aa_value );
                if ( ll_blank == (PBLong) new PBInt( 0 ) ) return new PBBoolean( true );
                break;

            case "unsignedinteger":
            case "unsignedlong":
                lul_blank = ( PBULong ) ( aa_value );
                if ( lul_blank == (PBULong) new PBInt( 0 ) ) return new PBBoolean( true );
                break;

            case "double":
                ld_blank_1 = ( PBDouble ) ( aa_value );
                if ( ld_blank_1 == (PBDouble) new PBInt( 0 ) ) return new PBBoolean( true );
                break;

            case "real":
                lr_blank = (PBReal) aa_value;
                if ( lr_blank == (PBReal) new PBInt( 0 ) ) return new PBBoolean( true );
                break;

            default:
                // A type not listed shows a warning naming the lowercased class name, then falls
                // through to false.
                c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox( new PBString( "MWI_MSG_PARAMETERTYP" ), new PBIconValue( PBIcon.Exclamation ), new PBButtonValue( PBButton.OK ), new PBInt( 1 ), (PBAny) ls_type );
                break;
        }

        return new PBBoolean( false );
    }

    /// <summary>
    /// Returns null input unchanged. Otherwise tabs become ten char(160) and spaces become
    /// char(160), after which single spaces are restored as described at the loop.
    /// </summary>
    public virtual PBString of_plaintexttolayoutstring( PBString as_string )
    {
        PBString ls_name = new PBString( "n_Mwi_ConVersionSrv::of_PlainTexttoLayoutString" );
        PBString ls_string = PBString.DefaultValue;
        PBLong ll_index = PBLong.DefaultValue;
        PBLong ll_max = PBLong.DefaultValue;

        ls_string = as_string;
        if ( (bool) PBSystemFunctions.IsNull( as_string ) == false )
        {
            ls_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_string, (PBString) PBSystemFunctions.Char(new PBInt(9)), PBSystemFunctions.Fill((PBString) PBSystemFunctions.Char(new PBInt(160)), (PBLong) new PBInt(10)));
            ls_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_string, new PBString(" "), (PBString) PBSystemFunctions.Char(new PBInt(160)));

            // Replace below swaps one character for one, so the length taken here stays valid for
            // the whole loop.
            ll_max = PBSystemFunctions.Len( ls_string );

            for ( ll_index = (PBLong) 1; ll_index <= ll_max; ll_index += (PBLong) 1 )
            {
                // The first and last characters are skipped, so leading and trailing blanks stay
                // non-breaking.
                if ( ll_index < ll_max & ll_index > (PBLong) 1 )
                {
                    // Only the first char(160) of a run that follows visible text becomes a normal
                    // space. Example: "a  b" becomes "a", char(160), char(160), "b". Position 2
                    // follows "a" and turns into " ". Position 3 now follows that space and stays
                    // char(160), giving "a", space, char(160), "b".
                    if (  PBSystemFunctions.Mid( ls_string, ll_index, (PBLong) 1 ) == (PBString) PBSystemFunctions.Char( new PBInt( 160 ) )  &  PBSystemFunctions.Mid( ls_string, ll_index - (PBLong) 1, (PBLong) 1 ) != (PBString) PBSystemFunctions.Char( new PBInt( 160 ) ) & PBSystemFunctions.Mid( ls_string, ll_index - (PBLong) 1, (PBLong) 1 ) != new PBString( " " ) )
                    {
                        ls_string = PBSystemFunctions.Replace( ls_string, ll_index, (PBLong) 1, new PBString( " " ) );
                    }
                }
            }
        }
    
        return ls_string;
    }

    /// <summary>
    /// Reads each part at the position where its token sits in the mask, so value and mask must
    /// line up character by character. Example: mask "DD.MM.YYYY hh:mm:ss" with "05.03.2024
    /// 14:30:15" yields day 5, month 3, year 2024, hour 14, minute 30 and second 15.
    /// </summary>
    public virtual PBDateTime of_stringtodatetime( PBString as_datetime, PBString as_format )
    {
        PBDate ld_date = PBDate.DefaultValue;
        PBDateTime ldt_datetime = PBDateTime.DefaultValue;
        PBLong ll_pos = PBLong.DefaultValue;
        PBArray lll_date = new PBUnboundedLongArray();
        PBString ls_convert = PBString.DefaultValue;
        PBLong ll_hour = PBLong.DefaultValue;
        PBLong ll_minute = PBLong.DefaultValue;
        PBLong ll_seconds = PBLong.DefaultValue;
        PBTime lt_time = PBTime.DefaultValue;

        if ( (bool) c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty( as_datetime ) == false )
        {
            // Lowercasing lets "DD", "MM" and "YYYY" match the lowercase tokens searched for
            // below.
            as_format = PBSystemFunctions.Lower( as_format );
            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "dd" ) );
            if ( ll_pos > new PBInt( 0 ) )
            {
                ls_convert = PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 2 ) );
                lll_date[lll_date.Extend( 1 )] = PBSystemFunctions.Long( ls_convert );
            }
            else
            {
                // A date part missing from the mask is set to null in the array, and the check
                // further down turns that into a null result.
                lll_date.SetNull( new PBLong[] { (PBLong) new PBInt( 1 ) } );
            }

            // This takes the first "mm" in the mask as the month, so the month must come before
            // the minutes in the mask.
            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "mm" ) );
            if ( ll_pos > new PBInt( 0 ) )
            {
                ls_convert = PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 2 ) );
                lll_date[lll_date.Extend( 2 )] = PBSystemFunctions.Long( ls_convert );
            }
            else
            {
                lll_date.SetNull( new PBLong[] { (PBLong) new PBInt( 2 ) } );
            }

            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "yyyy" ) );
            if ( ll_pos > new PBInt( 0 ) )
            {
                ls_convert = PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 4 ) );
                lll_date[lll_date.Extend( 3 )] = PBSystemFunctions.Long( ls_convert );
            }
            else
            {
                lll_date.SetNull( new PBLong[] { (PBLong) new PBInt( 3 ) } );
            }

            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "hh" ) );
            if ( ll_pos > new PBInt( 0 ) )
            {
                ll_hour = PBSystemFunctions.Long( PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 2 ) ) );
            }
            else
            {
                ll_hour.SetNull();
            }

            // The minute search starts at the "hh" position, which skips a month "mm" placed
            // earlier. In the example, hh is at 12, so this finds mm at 15 and reads "30".
            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "mm" ), ll_pos );
            if ( ll_pos > new PBInt( 0 ) )
            {
                ll_minute = PBSystemFunctions.Long( PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 2 ) ) );
            }
            else
            {
                ll_minute.SetNull();
            }

            ll_pos = PBSystemFunctions.Pos( as_format, new PBString( "ss" ) );
            if ( ll_pos > new PBInt( 0 ) )
            {
                // When the mask has no "ss", ll_seconds keeps its default value.
                ll_seconds = PBSystemFunctions.Long( PBSystemFunctions.Mid( as_datetime, ll_pos, new PBInt( 2 ) ) );
            }

            // Any date part that is null or zero gives a null datetime. For example, day "00"
            // parses to 0, which of_isempty treats as empty.
            if ( ((bool)this.of_isempty( (PBLong) ( lll_date[(PBLong) new PBInt( 1 )] ) ) ) | ((bool)this.of_isempty( (PBLong) ( lll_date[(PBLong) new PBInt( 2 )] ) ) ) | ((bool)this.of_isempty( (PBLong) ( lll_date[(PBLong) new PBInt( 3 )] ) ) ) )
            {
                ldt_datetime.SetNull();
            }
            else
            {
                ld_date = PBSystemFunctions.Date( (PBInt) (PBLong) ( lll_date[(PBLong) new PBInt( 3 )] ), (PBInt) (PBLong) ( lll_date[(PBLong) new PBInt( 2 )] ), (PBInt) (PBLong) ( lll_date[(PBLong) new PBInt( 1 )] ) );
                // Without both an hour and a minute, only the date part is used.
                if ( ((bool)PBSystemFunctions.IsNull( ll_hour )) | ((bool)PBSystemFunctions.IsNull( ll_minute )) )
                {
                    ldt_datetime = PBSystemFunctions.DateTime( ld_date );
                }
                else
                {
                    lt_time = PBSystemFunctions.Time( (PBInt) ll_hour, (PBInt) ll_minute, (PBInt) ll_seconds );
                    ldt_datetime = PBSystemFunctions.DateTime( ld_date, lt_time );
                }
            }
        }
        else
        {
            // Empty input, as judged by the string service, also yields null.
            ldt_datetime.SetNull();
        }

        return ldt_datetime;
    }

    public virtual PBDouble of_stringtodouble( PBString as_string )
    {

        // The separator is fetched once and cached in the field for later calls.
        if ( (bool) c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty( is_decimalseperator ) )
        {
            is_decimalseperator = c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator();
        }

        as_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_string, new PBString("."), is_decimalseperator);

        // Both "." and "," are mapped to the platform separator, so "1.5" and "1,5" both parse to
        // 1.5 whatever the locale.
        as_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(as_string, new PBString(","), is_decimalseperator);

        return PBSystemFunctions.Double( as_string );
    }

    [PBEvent( "create" )]
    public override void create()
    {
        // Only forwards to the base event. There is no extra setup here.
        base.create();
    }

    [PBEvent( "destroy" )]
    public override void destroy()
    {
        // Only forwards to the base event. There is no extra cleanup here.
        base.destroy();
    }

     /// <summary>
     /// Unwraps an any value. An unbounded any array is loaded into a new instance, and null is
     /// returned when FromUnboundedAnyArray does not report a positive result.
     /// </summary>
     public static explicit operator c__n_mwi_conversionsrv (PBAny v)
    {
        if ( v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray rv = (PBUnboundedAnyArray)v.Value;
            c__n_mwi_conversionsrv v2 = new c__n_mwi_conversionsrv ();
            if ( v2.FromUnboundedAnyArray ( rv ) > 0 )
                return v2;
            else
                return null;
        }
        // Any other held value is cast directly, which throws if it is not this type.
        return (c__n_mwi_conversionsrv)v.Value;
    }
}
