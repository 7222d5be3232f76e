/*
 * Specializes the Oracle transaction object only by choosing a different DBMS identifier. All SQL
 * formatting and session setup stay with the parent.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
[PBGroup("tr_sys_oracle83", PBGroupType.Object, @"", @"src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__tr_sys_oracle83 : c__tr_sys_oracle
{
[    PBEvent("tr_sys_oracle83")]
    public virtual new PBInt tr_sys_oracle83()
    {
        return (PBInt)c__const.ok;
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
        PBLong li_a = PBLong.DefaultValue;
        li_a= base.constructor();
        // Replaces the "O84" set by the parent constructor with "OR8". The parent's block factor
        // of 250 is kept, because it is not reset here.
        DBMS= new PBString("OR8");
        return new PBLong(0);
    }
    public c__tr_sys_oracle83()
    {
        _init();
    }
    public static explicit operator c__tr_sys_oracle83 (PBAny v) {
        PBUnboundedAnyArray array;
        c__tr_sys_oracle83 obj;
        if(!(v.Value is  PBUnboundedAnyArray)) {
            return(c__tr_sys_oracle83)v.Value;
        }
        array = (PBUnboundedAnyArray)v.Value;
        obj = new c__tr_sys_oracle83();

        if(!(obj.FromUnboundedAnyArray(array) <= 0)) {
            return obj;
        }

        return null;
    }
}

#region ForwardDeclarations

#endregion
