/*
 * Looks up a row by its TAX column in a drop-down datastore and returns the row number. of_gettax
 * first searches the rows already held. Only on a miss does it retrieve all rows and search again,
 * so loaded rows serve as a cache. The database is read inside a read transaction on the
 * application's sqlca, and the method commits only a transaction it opened itself.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;


[PBGroupAttribute("ds_mwi_x8023tax", PBGroupType.Datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8023tax :  c__ds_sys_dddwdata
{
    [ PBEvent("ds_mwi_x8023tax") ]
    public virtual PBInt ds_mwi_x8023tax()
    {

        //****************************************************************
        //  Purpose: DDDW DataWindow mit MWSt-Steuern
        //****************************************************************
        return (PBInt)c__const.ok;
    }
    [ PBFunction("of_gettax", new string[] {"string"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_gettax(PBString as_tax)
    {

        //  Declaration:	as_tax: Steuer, als String formatiert

        PBString ls_text_funktion =("ds_Mwi_x8023tax::of_Gettax");
        // For a null as_tax this initial value is returned unchanged, not c__const.error.
        PBLong ll_row = PBLong.DefaultValue;
        PBString ls_msg;
        PBBoolean ls_mustcommit;

        if(PBSystemFunctions.IsNull((PBAny)as_tax))
        {
            return ll_row;
        }

        // suche in bereits eingelesenem DataWindow
        ll_row=this.Find("TAX = '" + as_tax + "'", 1,this.RowCount());
        // wenn gefunden, dann Daten so übernehmen
        if(ll_row>=1)
        {
            return ll_row;
        }
    
        // RETRIEVE DataWindow
        if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            ls_mustcommit=new PBBoolean(false);
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("MWSTSätze"));
            ls_mustcommit=new PBBoolean(true);
        }
        // Retrieve replaces the buffer with fresh rows. Its count is overwritten by the Find that
        // follows.
        ll_row=this.Retrieve();
        // The commit runs only for a transaction this method opened, which leaves any enclosing
        // transaction to its owner.
        if(ls_mustcommit==new PBBoolean(true))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // If several rows share the tax, Find returns the first match in buffer order.
        ll_row=this.Find("TAX = '" + as_tax + "'", 1,this.RowCount());
        // gib error zurück wenn immer noch nicht gefunden
        if(ll_row<1)
        {
            // Find gives 0 for no match and a negative value on an expression error, and both
            // become c__const.error.
            ll_row=c__const.error;
        }
        return ll_row;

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
    public c__ds_mwi_x8023tax()
    {
        _init();
    }
    public static explicit operator c__ds_mwi_x8023tax(PBAny v)
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray lpba=(PBUnboundedAnyArray)v.Value;
            c__ds_mwi_x8023tax lpds_new = new c__ds_mwi_x8023tax();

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
            return (c__ds_mwi_x8023tax)v.Value;
        }
    }
}
