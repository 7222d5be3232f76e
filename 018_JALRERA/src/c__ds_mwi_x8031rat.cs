using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;


[PBGroupAttribute("ds_mwi_x8031rat", PBGroupType.Datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_x8031rat :  c__ds_sys_dddwdata
{
    [ PBEvent("ds_mwi_x8031rat") ]
    public virtual PBInt ds_mwi_x8031rat()
    {

        //****************************************************************
        //  Purpose: DDDW DataWindow mit Währungskursen je Zeit
        //****************************************************************

        return (PBInt)c__const.ok;

    }
    [ PBFunction("of_getcur", new string[] {"string", "datetime"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_getcur(PBString as_cur, PBDateTime adtm_datum)
    {

        //  Declaration:	as_cur: Währungskürzel, als String formatiert
        //				adtm_datum: Offerdatum

        PBString ls_text_funktion =("ds_Mwi_x8031rat::of_getcur");
        PBBoolean ls_mustcommit;
        PBLong ll_kurs_akt;
        PBString ls_kurs_akt;

        ll_kurs_akt=c__const.error;

        // Sicherheitsabfrage
        if(PBSystemFunctions.IsNull((PBAny)as_cur) | PBSystemFunctions.IsNull((PBAny)adtm_datum))
        {
            return ll_kurs_akt;
        }

        // The date string is placed directly into the Find expression for both range bounds.
        ls_kurs_akt=c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring((adtm_datum));


        // suche in bereits eingelesenem DataWindow
        ll_kurs_akt=this.Find("CUR = '" + as_cur + "'" + " AND " + "DATF <= " + ls_kurs_akt + " AND " + "DATT >= " + ls_kurs_akt, 1,this.RowCount());
        // wenn gefunden, dann Daten so übernehmen
        if(ll_kurs_akt>=1)
        {
            return ll_kurs_akt;
        }

        // RETRIEVE DataWindow
        if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
        {
            ls_mustcommit=new PBBoolean(false);
        }
        else
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("WährungskurseJeZeit"));
            ls_mustcommit=new PBBoolean(true);
        }
        ll_kurs_akt=this.Retrieve();
        if(ls_mustcommit==new PBBoolean(true))
        {
            c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
        }

        // After the reload, a currency without a range covering the date still returns error.
        ll_kurs_akt=this.Find("CUR = '" + as_cur + "'" + " AND " + "DATF <= " + ls_kurs_akt + " AND " + "DATT >= " + ls_kurs_akt, 1,this.RowCount());
        // gib error zurück wenn immer noch nicht gefunden
        if(ll_kurs_akt<1)
        {
            ll_kurs_akt=c__const.error;
        }
        return ll_kurs_akt;


    }
    /// <summary>
    /// Returns ok and sets ad_wkzkurs only when a row is found and its factor is usable; otherwise
    /// ad_wkzkurs keeps the value passed in.
    /// </summary>
    [ PBFunction("of_get_wkzkurs", new string[] {"string", "ref double", "boolean", "datetime", "boolean"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_get_wkzkurs(PBString as_cur, ref PBDouble ad_wkzkurs, PBBoolean ab_vkkurs, PBDateTime adtm_datum, PBBoolean ab_message)
    {

        //  Declaration:	as_cur (IN) : jeweiliges Kürzel
        //		ad_wkzkurs (OUT) : gesuchter Kurs
        //      ab_vkkurs (IN): true = Verkäufer-/ Briefkurs, false = Käufer-/ Geldkurs
        //      adtm_datum: Datum
        //      ab_message: zeigt eine MessageBox, wenn kein Kurs gefunden wird

        PBString ls_text_funktion =("ds_Mwi_Base_wkzkurs::of_Get_wkzkurs");
        PBDouble ld_wkzkurs_akt;
        PBLong ll_kurs_akt;
        PBBoolean ls_mustcommit;
        PBString ls_kurs_akt;

        ll_kurs_akt=c__const.error;

        // Sicherheitsabfrage
        if(PBSystemFunctions.IsNull((PBAny)as_cur) | PBSystemFunctions.IsNull((PBAny)adtm_datum))
        {
            return ll_kurs_akt;
        }

        ls_kurs_akt=c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_pbdatetimetostring((adtm_datum));

        // suche in bereits eingelesenem DataWindow
        ll_kurs_akt=this.Find("CUR = '" + as_cur + "'" + " AND " + "DATF <= " + ls_kurs_akt + " AND " + "DATT >= " + ls_kurs_akt, 1,this.RowCount());
        // wenn nicht gefunden, dann DataWindow neu einlesen
        if(ll_kurs_akt<1)
        {
            // RETRIEVE DataWindow
            if(c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
            {
                ls_mustcommit=new PBBoolean(false);
            }
            else
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString("WährungskurseJeZeit"));
                ls_mustcommit=new PBBoolean(true);
            }
            ll_kurs_akt=this.Retrieve();
            if(ls_mustcommit==new PBBoolean(true))
            {
                c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
            }

            ll_kurs_akt=this.Find("CUR = '" + as_cur + "'" + " AND " + "DATF <= " + ls_kurs_akt + " AND " + "DATT >= " + ls_kurs_akt, 1,this.RowCount());
            // gib error zurück wenn immer noch nicht gefunden
            if(ll_kurs_akt<1)
            {
                ll_kurs_akt=c__const.error;
            }
        }

        // nach korrigierter Logik für Ver-/Käufer
        if(ll_kurs_akt>0)
        {
            // True reads the sell rate, false the buy rate, from the same row.
            if(ab_vkkurs)
            {
                ld_wkzkurs_akt=this.GetItemNumber(ll_kurs_akt, "ratsell");
            }
            else
            {
                ld_wkzkurs_akt=this.GetItemNumber(ll_kurs_akt, "ratbuy");
            }
            // absichern gegen ganz foppige Faktoren (für Überschreitung der double-Grenzen abgesichert
            if(PBSystemFunctions.Round((PBDecimal)this.GetItemNumber(ll_kurs_akt, "fact"),2)> new PBDecimal(0.1m))
            {
                // Kurs =Wert /Faktor
                ad_wkzkurs=ld_wkzkurs_akt / this.GetItemNumber(ll_kurs_akt, "fact");
                ll_kurs_akt=c__const.ok;
            }
            else
            {
                ll_kurs_akt=c__const.error;
            }
        }
        // A row found with a rejected factor returns error, so the message can appear and
        // the caller does not get a positive value without a rate being set.
        if(ll_kurs_akt==c__const.error & ab_message)
        {
            // The message box appears only when the caller asks for it and the result is error.
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(new PBString("MWI_NOT_EXISTS_WKZKURS"), new PBIconValue(PBIcon.StopSign));
        }
        return ll_kurs_akt;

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
    public c__ds_mwi_x8031rat()
    {
        _init();
    }
    public static explicit operator c__ds_mwi_x8031rat(PBAny v)
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray lpba=(PBUnboundedAnyArray)v.Value;
            c__ds_mwi_x8031rat lpds_new = new c__ds_mwi_x8031rat();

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
            return (c__ds_mwi_x8031rat)v.Value;
        }
    }
}
