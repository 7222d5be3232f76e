/// <summary>
/// A DataStore bound to the d_mwi_s6199pzn data object that takes its transaction setting from the
/// message parameters: ue_getparameter accepts a string parameter and hands it to
/// of_settransobject.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("ds_mwi_s6199pzn", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", (string)null, "sqdataserviceamor3")]
[Sybase.PowerBuilder.PBFieldInfoCollectionAttribute(new object[] {"DataObject","d_mwi_s6199pzn",typeof(Sybase.PowerBuilder.PBString),}
)]
internal class c__ds_mwi_s6199pzn : c__ds_mwi_dddwdata
{
[Sybase.PowerBuilder.PBEventAttribute("ds_mwi_s6199pzn")]
    public virtual Sybase.PowerBuilder.PBInt ds_mwi_s6199pzn()
    {
        return (Sybase.PowerBuilder.PBInt)c__const.ok;
    }
[Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        base.create();
    }
[Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {
        base.destroy();
    }
[Sybase.PowerBuilder.PBEventAttribute("ue_getparameter")]
    public override Sybase.PowerBuilder.PBInt ue_getparameter()
    {
        Sybase.PowerBuilder.PBString as_source = new Sybase.PowerBuilder.PBString("ds_mwi_s6199pzn::ue_Getparameter");
        Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;
        Sybase.PowerBuilder.PBString ls_param = Sybase.PowerBuilder.PBString.DefaultValue;
        Sybase.PowerBuilder.PBInt li_param = Sybase.PowerBuilder.PBInt.DefaultValue;

        // The parameter is read only after of_checkparameter returns c__const.ok for a string
        // check on this object; otherwise this event changes nothing and reports c__const.error.
        if((Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new Sybase.PowerBuilder.PBString("string")) == c__const.ok)
        {
            // Reads the first parameter as a string and passes it unchanged to of_settransobject.
            ls_param = (Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new Sybase.PowerBuilder.PBInt(1));

            this.of_settransobject(ls_param);

            ll_rc = c__const.ok;
        }
        else
        {
            ll_rc = c__const.error;
        }

        // The result of the check is returned, so callers can detect a missing
        // parameter from this result.
        return (Sybase.PowerBuilder.PBInt)ll_rc;
    }

  public c__ds_mwi_s6199pzn()
  {
    this._init();
  }

  public static explicit operator c__ds_mwi_s6199pzn(Sybase.PowerBuilder.PBAny v)
  {
    // Cast directly unless the PBAny holds an unbounded any array; such an array is loaded into a
    // new instance, and a FromUnboundedAnyArray result of 0 or less gives null.
    if (!(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray))
     return (c__ds_mwi_s6199pzn) v.Value;
    Sybase.PowerBuilder.PBUnboundedAnyArray v1 = (Sybase.PowerBuilder.PBUnboundedAnyArray) v.Value;
    c__ds_mwi_s6199pzn pbValue = new c__ds_mwi_s6199pzn();
    if (pbValue.FromUnboundedAnyArray(v1) > 0)
      return pbValue;
    return (c__ds_mwi_s6199pzn) null;
  }
}
