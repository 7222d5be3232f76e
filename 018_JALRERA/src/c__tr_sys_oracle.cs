/*
 * Adapts the transaction object to Oracle. After a successful connect it fixes session date
 * format, date language and numeric characters. It starts read-only or read-write transactions
 * through dynamic SQL. It renders Oracle function syntax such as to_number, TO_CHAR, TO_DATE and
 * MOD, and date literals carry an explicit format mask. Outer-join and top-N rewriting are
 * delegated to helper code. The constructor sets DBMS and the block factor, and ue_initdbmsdata
 * sets formats and date ranges.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
[PBGroup("tr_sys_oracle", PBGroupType.Object, @"", @"src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__tr_sys_oracle : c__tr_sys
{
[    PBEvent("tr_sys_oracle")]
    public virtual new PBInt tr_sys_oracle()
    {
        return (PBInt)c__const.ok;
    }
    public override PBBoolean of_startreadtransaction()
    {
        PBBoolean lb_sql = PBBoolean.DefaultValue;
        PBString ls_sql = PBString.DefaultValue;
        ls_sql= new PBString("SET TRANSACTION READ ONLY");
        // Runs the statement on the current session with this object as the transaction. Success
        // is judged afterwards by of_testsqlcode.
        PBSQL.ExecuteDynamically1(((PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).RTThis, ls_sql.Value, (PBTransaction)this);
        lb_sql= of_testsqlcode();
        return lb_sql;
    }
    public override PBBoolean of_startreadwritetransaction()
    {
        PBBoolean lb_sql = PBBoolean.DefaultValue;
        PBString ls_sql = PBString.DefaultValue;
        ls_sql= new PBString("SET TRANSACTION READ WRITE");
        PBSQL.ExecuteDynamically1(((PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).RTThis, ls_sql.Value, (PBTransaction)this);
        lb_sql= of_testsqlcode();
        return lb_sql;
    }
    public override PBBoolean of_connect()
    {
        PBBoolean lb_success = PBBoolean.DefaultValue;
        if((bool)base.of_connect()) {
            // Runs only after the base connect succeeds. Each call overwrites lb_success, so the
            // return value reflects the last ALTER SESSION. NLS_NUMERIC_CHARACTERS ".," makes '.'
            // the decimal point.
            lb_success= of_execute(new PBString("ALTER SESSION SET NLS_DATE_FORMAT = \"YYYY-MM-DD HH24:MI:SS\""));
            lb_success= of_execute(new PBString("ALTER SESSION SET NLS_DATE_LANGUAGE = ENGLISH"));
            lb_success= of_execute(new PBString("ALTER SESSION SET NLS_NUMERIC_CHARACTERS = \".,\""));
        }
        return lb_success;
    }
    public override PBString of_formatfordbfunctionnumber(PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
    {
        return new PBString("to_number(") + as_dbcolumn + new PBString(
            ")");
    }
    public override PBString of_formatfordbfunctionchar(PBString as_dbcolumn, PBString as_parm1, PBString as_parm2)
    {
        return new PBString("TO_CHAR(") + as_dbcolumn + new PBString(
            ")");
    }
    public override PBInt of_transformouterjoin(ref PBString as_select)
    {
        PBInt li_return = PBInt.DefaultValue;
        // as_select is passed by ref, so the helper rewrites the caller's statement in place.
        li_return= c__f_transformouterjoinoracle.f_transformouterjoinoracle(ref as_select);
        return li_return;
    }
    public override PBString of_formatdbfunctionfordatetime(PBString as_datetime, PBString as_format)
    {
        return new PBString("TO_DATE(\'") + as_datetime + new PBString(
            "\', \'") + as_format + new PBString(
            "\')");
    }
    public override PBString of_formatfordbfunctionmodulo(PBString as_argument1, PBString as_argument2)
    {
        return new PBString("MOD(") + as_argument1 + new PBString(
        ", ") + as_argument2 + new PBString(
        ")");
    }
    public override PBLong of_modifyselectfortop(PBLong al_topx, ref PBString as_select)
    {
        PBLong ll_rows = PBLong.DefaultValue;
        c__n_sys_transoracle lnv_trans = null;
        // A fresh n_sys_TransOracle helper is created for each call. It rewrites as_select by ref
        // and is destroyed before the row value is returned.
        lnv_trans= (c__n_sys_transoracle)((PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, new PBString("n_sys_TransOracle"))));
        ll_rows= lnv_trans.of_modifyselectfortop(al_topx, ref as_select);
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy((PBPowerObject)lnv_trans);
        return ll_rows;
    }
    public override PBString of_datetimetodbstring([    PBReadOnly] PBDateTime adtm_datetime)
    {
        // A null datetime yields an empty string instead of a TO_DATE call.
        if((bool)PBSystemFunctions.IsNull((PBAny)adtm_datetime)) {
            return new PBString("");
        }

        // The PowerBuilder mask and the Oracle mask describe the same layout, giving
        // TO_DATE('<yyyy-mm-dd hh:mm:ss>','YYYY-MM-DD HH24:MI:SS').
        return new PBString("TO_DATE(\'") + PBSystemFunctions.String((PBAny)adtm_datetime,new PBString("yyyy-mm-dd hh:mm:ss")) + new PBString(
            "\',\'YYYY-MM-DD HH24:MI:SS\')");
    }
    public override PBString of_datetodbstring([    PBReadOnly] PBDate adt_date)
    {
        if((bool)PBSystemFunctions.IsNull((PBAny)adt_date)) {
            return new PBString("");
        }

        // A midnight time part is appended so dates can share the datetime mask used by
        // of_datetimetodbstring.
        return new PBString("TO_DATE(\'") + PBSystemFunctions.String((PBAny)adt_date,new PBString("yyyy-mm-dd")) + new PBString(
            " 00:00:00\',\'YYYY-MM-DD HH24:MI:SS\')");
    }
[    PBEvent("create")]
    public override void create()
    {
        base.create();
    }
[    PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
[    PBEventToken(PBEventTokens.pbm_constructor)]
[    PBEvent("constructor")]
    public override PBLong constructor()
    {
        PBLong li_return = PBLong.DefaultValue;
        li_return= base.constructor();
        // Set after base.constructor so these values win over any the base assigns. The block
        // factor is 250 rows.
        DBMS= new PBString("O84");
        of_setblockfactor(new PBInt(250));
        return new PBLong(0);
    }
[    PBEvent("ue_initdbmsdata")]
    public override void ue_initdbmsdata()
    {
        base.ue_initdbmsdata();
        // Unlike the SQL Server variant, the date format carries a midnight time part, matching
        // the literals built in of_datetodbstring.
        of_setdatefmt(new PBString("yyyy-mm-dd 00:00:00"));
        of_settimefmt(new PBString("hh:mm:ss"));
        of_setdatetimefmt(new PBString("yyyy-mm-dd hh:mm:ss"));
        of_setdatemin(new PBString("1900-01-01"));
        of_setdatemax(new PBString("2100-12-31"));
        of_setdatetimemin(new PBString("1900-01-01 00:00:00"));
        of_setdatetimemax(new PBString("2100-12-31 23:59:59"));
    }
[    PBEvent("documentation")]
    public override void documentation()
    {
    }
[    PBEvent("ue_getconcatenatestring")]
    public override PBString ue_getconcatenatestring()
    {
        PBString ls_con = PBString.DefaultValue;
        // Oracle concatenates strings with "||".
        return new PBString("||");
    }
[    PBEvent("ue_getinterfaceclassname")]
    public override PBString ue_getinterfaceclassname()
    {
        PBString ls_for = PBString.DefaultValue;
        return new PBString("tri_sys_Oracle");
    }
[    PBEvent("ue_getdbtype")]
    public override PBString ue_getdbtype()
    {
        PBString ls_dbtype = PBString.DefaultValue;
        return c__db.dbtyp_oracle;
    }
[    PBEvent("ue_getdbsdefinitionclassname")]
    public override PBString ue_getdbsdefinitionclassname()
    {
        PBString ls_class = PBString.DefaultValue;
        return new PBString("n_sys_DbsDefinition_Oracle");
    }
[    PBEvent("ue_getpingstatement")]
    public override PBString ue_getpingstatement()
    {
        PBString ls_sql = PBString.DefaultValue;
        // The base statement is fetched but replaced by "SELECT 1 FROM DUAL", since Oracle needs a
        // FROM clause.
        ls_sql= base.ue_getpingstatement();
        return new PBString("SELECT 1 FROM DUAL");
    }
    public c__tr_sys_oracle()
    {
        _init();
    }
    public static explicit operator c__tr_sys_oracle (PBAny v) {
        PBUnboundedAnyArray array;
        c__tr_sys_oracle obj;
        if(!(v.Value is  PBUnboundedAnyArray)) {
            return(c__tr_sys_oracle)v.Value;
        }
        array = (PBUnboundedAnyArray)v.Value;
        obj = new c__tr_sys_oracle();

        if(!(obj.FromUnboundedAnyArray(array) <= 0)) {
            return obj;
        }

        return null;
    }
}

#region ForwardDeclarations

#endregion
