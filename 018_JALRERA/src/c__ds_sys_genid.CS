using Sybase.PowerBuilder;

internal class c__ds_sys_genid : c__ds_sys_base_timestamp
{
    protected PBString is_cols = PBString.DefaultValue;
    protected PBString is_keys = PBString.DefaultValue;

    public virtual PBInt ds_sys_genid()
    {
        return (PBInt)c__const.ok;
    }

    public virtual PBString ue_getgenidcolumns()
    {
        return is_cols;
    }

    public virtual PBString ue_getgenidkeyvalues()
    {
        return is_keys;
    }

    public override PBLong InsertRow(PBLong r)
    {
        PBLong ll_row = base.InsertRow(r);
        c__n_sys_dsgenidadaptor lnv_adaptor = (c__n_sys_dsgenidadaptor)PBSystemFunctions.PBCheckNull(in_adplist.of_getadaptor(c__adaptor.ds_generatedid));
        lnv_adaptor.ue_initrow(ll_row);
        return ll_row;
    }

    public virtual void of_setgenidcols(PBString as_collist)
    {
        is_cols = as_collist;
    }

    public virtual void of_setgenidkeyvalues(PBString as_keylist)
    {
        is_keys = as_keylist;
    }

    // Returns long
    public override PBLong ue_registeradaptors()
    {
        base.ue_registeradaptors();
        in_adplist.of_registeradaptor(c__adaptor.ds_generatedid, new PBString("n_sys_DSGenIdAdaptor_Pablo"));
        return c__const.ok;
    }

    public c__ds_sys_genid()
    {
        _init();
    }
}
