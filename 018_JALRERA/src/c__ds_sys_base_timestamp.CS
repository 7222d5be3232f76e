using Sybase.PowerBuilder;

internal class c__ds_sys_base_timestamp : c__ds_sys_base
{
    public virtual PBInt ds_sys_base_timestamp()
    {
        return (PBInt)c__const.ok;
    }

    // Returns long
    public override PBLong ue_registeradaptors()
    {
        base.ue_registeradaptors();
        in_adplist.of_registeradaptor(c__adaptor.ds_timestamp, new PBString("n_sys_DsTimeStampAdaptor"));
        return c__const.ok;
    }

    // Returns long
    public override PBLong updatestart()
    {
        base.updatestart();
        in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updatestart();
        return c__const.continue_;
    }

    // Returns long
    public override PBLong updateend(PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted)
    {
        base.updateend(rowsinserted, rowsupdated, rowsdeleted);
        in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updateend(rowsinserted, rowsupdated, rowsdeleted);
        return c__const.continue_;
    }

    public c__ds_sys_base_timestamp()
    {
        _init();
    }
}
