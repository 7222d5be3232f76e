using Sybase.PowerBuilder;

internal class c__ds_mwi_bases9001sno : c__ds_sys_genid
{
    // Returns long
    public override PBLong ue_registeradaptors()
    {
        base.ue_registeradaptors();
        in_adplist.of_registeradaptor(c__adaptor.ds_generatedid, new PBString("n_mwi_DsGenIdAdaptor_Pablo"));
        return c__const.ok;
    }

    public c__ds_mwi_bases9001sno()
    {
        _init();
    }
}
