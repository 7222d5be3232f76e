/*
 * Finds a row by its CUR column in a drop-down datastore and returns the row number, or
 * c__const.error. Rows already loaded are searched first. Only on a miss is the full list
 * retrieved and searched again. The retrieve runs inside a read transaction on the application's
 * sqlca that is opened and committed here only when no transaction is already in progress.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;


[PBGroupAttribute("ds_mwi_x8030cur", PBGroupType.Datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8030cur :  c__ds_sys_dddwdata
{
    [ PBEvent("ds_mwi_x8030cur") ]
    public virtual PBInt ds_mwi_x8030cur()
    {

        //****************************************************************
        //  Purpose: DDDW DataWindow mit Währungskürzel
        //****************************************************************

        return (PBInt)c__const.ok;

    }
    [ PBFunction("of_getcur", new string[] {"string"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_getcur(PBString as_cur)
    {

        //  Declaration:	as_cur: Währungskürzel, als String formatiert

        PBBoolean mustcommit;
        PBLong ll_return;

        // Because error is the starting value, a null as_cur returns error without any search.
        ll_return=c__const.error;

        if(PBSystemFunctions.IsNull((PBAny)as_cur))
        {
            return ll_return;
        }

        // suche in bereits eingelesenem DataWindow
        ll_return=this.Find("CUR = '" + as_cur + "'", 1,this.RowCount());
        // wenn gefunden, dann Daten so übernehmen
        if(ll_return>=1)
        {
            // A match among loaded rows avoids a database round trip entirely.
            return ll_return;
        }

        // RETRIEVE DataWindow
        if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            // The caller's transaction is in progress, so the retrieve joins it and nothing is
            // committed here.
            mustcommit=new PBBoolean(false);
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("Währungscodes"));
            mustcommit=new PBBoolean(true);
        }
        // The retrieve's row count is not used. The Find below decides the result.
        ll_return=this.Retrieve();
        if(mustcommit==new PBBoolean(true))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // The code is quoted as a string literal in the expression. Among duplicate codes, the
        // first buffer row wins.
        ll_return=this.Find("CUR = '" + as_cur + "'", 1,this.RowCount());
        // gib error zurück wenn immer noch nicht gefunden
        if(ll_return<1)
        {
            // Both 0 (no match) and a negative Find result become c__const.error, so callers can
            // test a single value.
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
    public c__ds_mwi_x8030cur()
    {
        _init();
    }
    public static explicit operator c__ds_mwi_x8030cur(PBAny v)
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray lpba=(PBUnboundedAnyArray)v.Value;
            c__ds_mwi_x8030cur lpds_new = new c__ds_mwi_x8030cur();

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
            return (c__ds_mwi_x8030cur)v.Value;
        }
    }
}
