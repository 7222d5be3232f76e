/*
 * Keeps one adaptor per numeric kind for a requesting object and creates each adaptor lazily. In
 * is_adpclassnames an empty string means no class is registered, and in_adaptorlist caches the
 * instances built from those names. On first use, of_getadaptor and of_isregistered fire
 * ue_RegisterAdaptors on ipo_base, the requestor captured in the constructor; that event is
 * expected to call of_registeradaptor. Unknown or unregistered kinds get an inactive adaptor,
 * whose class name comes from this object's class name. Clearing and destroying adaptors destroy
 * only non-shared ones.
 */
using Sybase.PowerBuilder;

[PBGroup("n_sys_adaptorlist", PBGroupType.OBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_adaptorlist : c__n_sys
{
    [PBEvent("n_sys_adaptorlist")]
    public virtual PBInt n_sys_adaptorlist()
    {
        return c__const.ok;
    }
    /// <summary>
    /// Requestor taken in the constructor; it receives the registration event and becomes the base
    /// object of every active adaptor handed out.
    /// </summary>
    protected Sybase.PowerBuilder.PBPowerObject ipo_base;
    protected PBArray in_adaptorlist;
    protected PBArray is_adpclassnames;
    protected PBBoolean ib_adaptorsregistered;
    /// <summary>
    /// Highest kind seen so far; kinds above it were never registered or requested.
    /// </summary>
    protected PBInt ii_maxindex;
    [PBEvent("ue_getinactiveadaptorclassname")]
    public virtual PBString ue_getinactiveadaptorclassname()
    {
        PBString ls_adaptorclassname = default;
        // Builds the inactive class name by dropping a trailing list, e.g. n_foo_adaptorlist
        // becomes n_foo_adaptor. A name without that suffix is reported as an abstract call, and
        // the whole lowercased name is returned.
        ls_adaptorclassname = PBSystemFunctions.Lower(ClassName());
        if (PBSystemFunctions.Lower(PBSystemFunctions.Right(ls_adaptorclassname, new PBInt(4))) == new PBString("list"))
        {
            ls_adaptorclassname = PBSystemFunctions.Left(ls_adaptorclassname, PBSystemFunctions.Len(ls_adaptorclassname) - new PBInt(4));
        }
        else
        {
            ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).error.of_abstractcall(this, "n_sys_AdaptorList.ue_GetInactiveAdaptorClassName");
        }
        return ls_adaptorclassname;
    }
    /// <summary>
    /// Walks every valid slot via of_getnextadaptor starting from index 0. Shared adaptors are
    /// skipped because they belong elsewhere and are not destroyed here.
    /// </summary>
    public virtual void of_destroyadplist()
    {
        PBInt li_index = default;
        c__n_sys_adaptor ln_adaptor = null;
        ln_adaptor = of_getnextadaptor(ref li_index);
        while (PBSystemFunctions.IsValid(ln_adaptor))
        {
            if (!ln_adaptor.ue_issharedadaptor())
            {
                ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gobj.of_destroy(ln_adaptor);
            }
            ln_adaptor = of_getnextadaptor(ref li_index);
        }
    }
    public static explicit operator c__n_sys_adaptorlist(PBAny v)
    {
        PBUnboundedAnyArray arr;
        c__n_sys_adaptorlist ret;
        if (v.Value is PBUnboundedAnyArray)
        {
            arr = (PBUnboundedAnyArray)v.Value;
            ret = new c__n_sys_adaptorlist();
            if (ret.FromUnboundedAnyArray(arr) > 0)
            {
                return ret;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_sys_adaptorlist)v.Value;
        }
    }
    public virtual c__n_sys_adaptor of_getadaptor(PBInt ai_adaptorkind)
    {
        c__n_sys_adaptor ln_adapter = null;
        PBString ls_adaptorclassname = default;
        // The flag is set before the event fires, so a call back into this list from
        // ue_RegisterAdaptors does not fire the event again.
        if (!ib_adaptorsregistered)
        {
            ib_adaptorsregistered = new PBBoolean(true);
            ipo_base.TriggerEvent("ue_RegisterAdaptors");
        }
        // For a known kind, the cached adaptor is reused while it stays valid. Otherwise it is
        // rebuilt from the registered class name, or as an inactive adaptor if the name is empty.
        if (ai_adaptorkind <= ii_maxindex)
        {
            ln_adapter = (c__n_sys_adaptor)in_adaptorlist[ai_adaptorkind];
            if (!PBSystemFunctions.IsValid(ln_adapter))
            {
                ls_adaptorclassname = (PBString)is_adpclassnames[ai_adaptorkind];
                if (ls_adaptorclassname != new PBString(""))
                {
                    ln_adapter = ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gmgr.of_getadaptormgr().of_getadaptor(ls_adaptorclassname, this);
                }
                else
                {
                    ln_adapter = of_getinactiveadaptor();
                }
                in_adaptorlist[in_adaptorlist.Extend(ai_adaptorkind)] = ln_adapter;
            }
        }
        else
        {
            // Kind beyond the range: with ii_maxindex 3 and a request for 5, slot 5 caches an
            // inactive adaptor, its name is set to empty and ii_maxindex becomes 5.
            ln_adapter = of_getinactiveadaptor();
            in_adaptorlist[in_adaptorlist.Extend(ai_adaptorkind)] = ln_adapter;
            is_adpclassnames[is_adpclassnames.Extend(ai_adaptorkind)] = new PBString("");
            ii_maxindex = ai_adaptorkind;
        }
        // Only active adaptors are rebound to ipo_base, and only if they point at a different
        // object.
        if (!ln_adapter.ib_inactive)
        {
            if ((object)ln_adapter.ipo_base != (object)ipo_base)
            {
                ln_adapter.of_setbaseobject(ipo_base);
            }
        }
        return ln_adapter;
    }
    public virtual PBInt of_unregisteradaptor(PBInt ai_adaptorkind)
    {
        PBInt __pbret = default;
        __pbret = c__const.error;
        // Returns error for a kind without a class name. Otherwise it blanks the name and clears
        // the cached instance.
        if (of_isregistered(ai_adaptorkind))
        {
            is_adpclassnames[is_adpclassnames.Extend(ai_adaptorkind)] = new PBString("");
            of_clearindex(ai_adaptorkind);
            __pbret = c__const.ok;
        }
        return __pbret;
    }
    public virtual PBBoolean of_isregistered(PBInt ai_adaptorkind)
    {
        PBBoolean __pbret = default;
        if (!ib_adaptorsregistered)
        {
            ib_adaptorsregistered = new PBBoolean(true);
            ipo_base.TriggerEvent("ue_RegisterAdaptors");
        }
        // Kinds past the name array and empty names both leave the default false.
        if (ai_adaptorkind <= PBSystemFunctions.UpperBound(is_adpclassnames))
        {
            __pbret = (PBString)is_adpclassnames[ai_adaptorkind] != new PBString("");
        }
        return __pbret;
    }
    public virtual void of_registeradaptor(PBInt ai_adaptorkind, [PBReadOnly] PBString as_adaptorclassname)
    {
        c__n_sys_adaptor ln_adaptor = null;
        // Any existing instance for this kind is released first so the next of_getadaptor builds
        // one of the new class.
        of_clearindex(ai_adaptorkind);
        is_adpclassnames[is_adpclassnames.Extend(ai_adaptorkind)] = as_adaptorclassname;
        // New highest kind: the adaptor array grows to the same length, and the new slot holds a
        // null reference.
        if (ii_maxindex < ai_adaptorkind)
        {
            ii_maxindex = ai_adaptorkind;
            in_adaptorlist[in_adaptorlist.Extend(ai_adaptorkind)] = ln_adaptor;
        }
        // After a direct registration, ue_RegisterAdaptors is not fired later.
        ib_adaptorsregistered = new PBBoolean(true);
    }
    public virtual PBBoolean of_iscreated(PBInt ai_adaptorkind)
    {
        PBBoolean __pbret = default;
        // Does not fire registration, so before it this returns the default false.
        if (ib_adaptorsregistered)
        {
            if (ai_adaptorkind <= PBSystemFunctions.UpperBound(in_adaptorlist))
            {
                __pbret = PBSystemFunctions.IsValid((c__n_sys_adaptor)in_adaptorlist[ai_adaptorkind]);
            }
        }
        return __pbret;
    }
    /// <summary>
    /// Cursor-style iterator: the caller passes 0 first and hands back the same variable each time.
    /// With slots {null, A, null, B}, it returns A at index 2, then B at 4, and then an invalid
    /// reference once the index passes the upper bound.
    /// </summary>
    public virtual c__n_sys_adaptor of_getnextadaptor(ref PBInt ai_index)
    {
        c__n_sys_adaptor ln_adaptor = default;
        PBBoolean lb_found = default;
        PBInt li_upperbound = default;
        if (ib_adaptorsregistered)
        {
            li_upperbound = PBSystemFunctions.UpperBound(in_adaptorlist);
            ai_index++;
            while (ai_index <= li_upperbound && !lb_found)
            {
                ln_adaptor = (c__n_sys_adaptor)in_adaptorlist[ai_index];
                if (PBSystemFunctions.IsValid(ln_adaptor))
                {
                    lb_found = new PBBoolean(true);
                }
                else
                {
                    ai_index++;
                }
            }
        }
        return ln_adaptor;
    }
    public virtual c__n_sys_adaptor of_getinactiveadaptor()
    {
        c__n_sys_adaptor ln_adaptor = null;
        ln_adaptor = ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gmgr.of_getadaptormgr().of_getadaptor(ue_getinactiveadaptorclassname(), this);
        // Marks the adaptor so of_getadaptor does not bind it to ipo_base.
        ln_adaptor.ib_inactive = new PBBoolean(true);
        return ln_adaptor;
    }
    public virtual void of_clearindex([PBReadOnly] PBInt ai_adaptorkind)
    {
        c__n_sys_adaptor ln_adaptor = default;
        c__n_sys_adaptor ln_nulladaptor = default;
        if (PBSystemFunctions.UpperBound(in_adaptorlist) >= ai_adaptorkind)
        {
            if (PBSystemFunctions.IsValid((c__n_sys_adaptor)in_adaptorlist[ai_adaptorkind]))
            {
                ln_adaptor = (c__n_sys_adaptor)in_adaptorlist[ai_adaptorkind];
                // A shared adaptor is only unlinked from its slot. A non-shared one is handed to
                // of_destroy, and its slot is left for of_getadaptor to rebuild once the reference
                // is no longer valid.
                if (ln_adaptor.ue_issharedadaptor())
                {
                    in_adaptorlist[in_adaptorlist.Extend(ai_adaptorkind)] = ln_nulladaptor;
                }
                else
                {
                    ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gobj.of_destroy(ln_adaptor);
                }
            }
        }
    }
    [PBEvent("create")]
    public override void create()
    {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
    [PBEvent("constructor", PBEventTokens.ref_original)]
    public override PBLong constructor()
    {
        PBLong __pbret = default;
        PBLong ll_rc = default;
        ll_rc = base.constructor();
        // The requestor must be known at construction time, since all registration and binding go
        // through it.
        ipo_base = ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).message.of_getrequestor();
        return new PBLong(0);
    }
    [PBEvent("destructor", PBEventTokens.nResume)]
    public override PBLong destructor()
    {
        PBLong __pbret = default;
        // Releases the non-shared adaptors before the base destructor runs.
        of_destroyadplist();
        base.destructor();
        return new PBLong(0);
    }
    [PBEvent("documentation")]
    public override void documentation()
    {
    }
    public c__n_sys_adaptorlist() : base()
    {
        ipo_base = null;
        in_adaptorlist = new PBUnboundedArray(typeof(c__n_sys_adaptor));
        is_adpclassnames = new PBUnboundedStringArray();
        ib_adaptorsregistered = PBBoolean.DefaultValue;
        ii_maxindex = PBInt.DefaultValue;
        _init();
    }
}
