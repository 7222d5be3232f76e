/*
 * Adds registration to c__n_mwi_baseprotocolmgr: the constructor event runs the base constructor,
 * then hands this instance to gmgr through of_setprotocolmgr. create and destroy simply defer to
 * the base. ue_getprotocolwindowclassname returns a null string, and n_mwi_protocolmgr returns
 * c__const.ok.
 */
using Sybase.PowerBuilder;

internal class c__n_mwi_protocolmgr : c__n_mwi_baseprotocolmgr {
    [PBNoImplement, PBEvent("ue_getprotocolwindowclassname")]
    public virtual PBString ue_getprotocolwindowclassname() {
        return PBString.NullValue;
    }

    [PBEvent("n_mwi_protocolmgr")]
    public virtual PBInt n_mwi_protocolmgr() {
        return (PBInt)c__const.ok;
    }

    [PBEvent("create")]
    public override void create() {
        base.create();
    }

    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }

    [PBEventToken(76), PBEvent("constructor")]
    public override PBLong constructor() {
        PBLong ll__rtn = default(PBLong);
        // The base result is ignored, and this event returns 0 after registering.
        ll__rtn = base.constructor();
        c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_setprotocolmgr(this);
        return new PBLong(0);
    }

    public c__n_mwi_protocolmgr() {
        _init();
    }

    /// <summary>
    /// This conversion works like the one for the manager above: a successful fill from an
    /// unbounded any array returns a new instance, otherwise it returns null or does a direct cast.
    /// </summary>
    public static explicit operator c__n_mwi_protocolmgr(PBAny v)
    {
            if (v.Value is PBUnboundedAnyArray)
            {
                PBUnboundedAnyArray __array__ = (PBUnboundedAnyArray)(v.Value);
                c__n_mwi_protocolmgr __object__ = new c__n_mwi_protocolmgr();

                if (__object__.FromUnboundedAnyArray(__array__) > 0)
                    return __object__;
                else
                    return null;
            }

            return (c__n_mwi_protocolmgr)(v.Value);
    }
};
