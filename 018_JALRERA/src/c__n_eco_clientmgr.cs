/*
 * Adds a client-manager type whose create and destroy events only fire the constructor and
 * destructor events, and which can be recovered from a PBAny value. All client loading, lookup and
 * active-client state comes from c__n_sys_clientmgr.
 */
using global::System;
using Sybase.PowerBuilder;

[PBGroup("n_eco_clientmgr", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_eco_clientmgr : c__n_sys_clientmgr
{
    [PBEvent("create")]
    public override void create()
    {
        this.TriggerEvent("constructor");
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        this.TriggerEvent("destructor");
    }

    public c__n_eco_clientmgr()
    {
        _init();
    }

    public static explicit operator c__n_eco_clientmgr(PBAny v)
    {
        PBUnboundedAnyArray parent;
        c__n_eco_clientmgr child;

        // A PBAny holding an unbounded any array is rebuilt into a fresh instance;
        // FromUnboundedAnyArray returning 0 or less yields null, and any other value is cast
        // directly.
        bool lb_rc = !(v.Value is PBUnboundedAnyArray);
        if (!lb_rc)
        {
            parent = (PBUnboundedAnyArray)(v.Value);
            child = new c__n_eco_clientmgr();
            lb_rc = child.FromUnboundedAnyArray(parent) <= 0;
            if (!lb_rc)
            {
                return child;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_eco_clientmgr)(v.Value);
        }
    }
}
