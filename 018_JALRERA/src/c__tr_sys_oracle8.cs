/*
 * Narrows the Oracle transaction object and reapplies the connection settings in its constructor.
 * The end state is the same as the parent's.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.DB;
[PBGroup("tr_sys_oracle8", PBGroupType.Object, @"", @"src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__tr_sys_oracle8 : c__tr_sys_oracle
{
[    PBEvent("tr_sys_oracle8")]
    public virtual new PBInt tr_sys_oracle8()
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
        // The parent constructor, reached through base.constructor, already assigns "O84" and a
        // block factor of 250. These lines set the same values again.
        DBMS= new PBString("O84");
        of_setblockfactor(new PBInt(250));
        return new PBLong(0);
    }
    public c__tr_sys_oracle8()
    {
        _init();
    }
    public static explicit operator c__tr_sys_oracle8 (PBAny v) {
        PBUnboundedAnyArray array;
        c__tr_sys_oracle8 obj;
        if(!(v.Value is  PBUnboundedAnyArray)) {
            return(c__tr_sys_oracle8)v.Value;
        }
        array = (PBUnboundedAnyArray)v.Value;
        obj = new c__tr_sys_oracle8();

        if(!(obj.FromUnboundedAnyArray(array) <= 0)) {
            return obj;
        }

        return null;
    }
}

#region ForwardDeclarations

#endregion
