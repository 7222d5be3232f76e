/*
 * Finds the row whose TAX matches a code and whose DATF to DATT range contains a given date, and
 * returns its row number. The date is first turned into a string by the conversion service so it
 * can be pasted into Find expressions. Rows already loaded are searched first. On a miss, the
 * whole datastore is retrieved inside a read transaction, which is opened and committed here only
 * if none is running, and the search runs once more.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;


[PBGroupAttribute("ds_mwi_x8028tad", PBGroupType.Datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8028tad :  c__ds_sys_dddwdata
{
    [ PBEvent("ds_mwi_x8028tad") ]
    public virtual PBInt ds_mwi_x8028tad()
    {

        //****************************************************************
        //  Purpose: DDDW DataWindow mit MWSt-Steuern je Datum
        //****************************************************************
        return (PBInt)c__const.ok;
    }
    [ PBFunction("of_gettax", new string[] {"string", "datetime"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_gettax(PBString as_tax, PBDateTime adtm_datum)
    {

        //  Purpose:  Lädt einen MWSt.-Satz anhand seinem Steuercode und Datum

        //  Declaration:	as_tax : Steuercode
        //				adtm_datum: Datum 

        PBString ls_text_funktion =("ds_Mwi_x8028tad::of_GetTax");
        PBBoolean ibln_mustcommit;
        PBLong ll_return;
        PBString ls_string_datum;

        // Starting at error means a null code or a null date returns error without searching.
        ll_return = c__const.error;

        // The non-short-circuit | evaluates both null checks before the branch.
        if(PBSystemFunctions.IsNull((PBAny)as_tax) | PBSystemFunctions.IsNull((PBAny)adtm_datum))
        {
            return ll_return;
        }
        // Das Datum als String formatieren, da ich keine datetime-Values im SQLCursor wegschreiben kann
        ls_string_datum = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring((adtm_datum));

        // suche in bereits eingelesenem DataWindow
        ll_return=this.Find("TAX = '" + as_tax + "'" + " AND " + "DATF <= " + ls_string_datum + " AND " + "DATT >= " + ls_string_datum, 1,this.RowCount());
        // wenn gefunden, dann Daten so übernehmen
        if(ll_return>=1)
        {
            // A hit among rows already loaded returns at once, without opening a transaction.
            return ll_return;
        }

        // RETRIEVE DataWindow
        if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            ibln_mustcommit=new PBBoolean(false);
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("MWSTSätzeJeZeit"));
            // This flag records that the transaction was opened here, so the commit below matches
            // it exactly.
            ibln_mustcommit=new PBBoolean(true);
        }
        // Retrieve reloads every row, so rows added to the buffer since the last retrieve are
        // replaced.
        ll_return=this.Retrieve();
        if(ibln_mustcommit==new PBBoolean(true))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // Both bounds are inclusive: a date equal to DATF or to DATT still matches. The date
        // string is inserted without quotes, so the conversion output must be a literal that a
        // Find expression accepts. Overlapping ranges yield the first matching row.
        ll_return=this.Find("TAX = '" + as_tax + "'" + " AND " + "DATF <= " + ls_string_datum + " AND " + "DATT >= " + ls_string_datum, 1,this.RowCount());
        // gib error zurück wenn immer noch nicht gefunden
        if(ll_return<1)
        {
            // A count of 0 (no match) or a negative count (Find failure) both map to
            // c__const.error.
            ll_return=c__const.error;
        }
        return ll_return;

    }
    [ PBEvent("create") ]
    public override void create()
    {
        base.create();
    }
    [ PBEvent("destroy") ]
    public override void destroy()
    {
        base.destroy();

    }
    public c__ds_mwi_x8028tad()
    {
        _init();
    }
    public static explicit operator c__ds_mwi_x8028tad(PBAny v)
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray lpba=(PBUnboundedAnyArray)v.Value;
            c__ds_mwi_x8028tad lpds_new = new c__ds_mwi_x8028tad();

            if (lpds_new.FromUnboundedAnyArray(lpba) > 0)
            {
                return lpds_new;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__ds_mwi_x8028tad)v.Value;
        }
    }
}
