/*
 * A DataStore base class that adds a timestamp adaptor to the adaptors its parent registers, and
 * hands each update's start and end to that adaptor after the parent's own handling.
 * ue_registeradaptors must run before updatestart or updateend, since both fetch the adaptor under
 * the same c__adaptor.ds_timestamp key. The explicit conversion turns a PBAny back into an
 * instance, either by a direct cast or by rebuilding one from an unbounded any array.
 */
using Sybase.PowerBuilder;
using System.Windows.Forms;  
using System.ComponentModel;  
using Sybase.PowerBuilder.WinWebDataWindowCommon;  
using Sybase.PowerBuilder.Win;  

// Library: Sqdataserviceamor3
// Group  : ds_sys_base_block5
namespace Sybase.PowerBuilder.Library.Sqdataserviceamor3
{
  [PBGroupAttribute("ds_sys_base_block5", PBGroupType.Component, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
  internal class c__ds_sys_base_block5 : c__ds_sys_base
  {
    [PBEventAttribute("ds_sys_base_block5")]
    public virtual PBInt ds_sys_base_block5()
    {
      return (PBInt) c__const.ok;
    }
    [PBEventAttribute("create")]
    public override void create()
    {
      base.create();
    }
    [PBEventAttribute("destroy")]
    public override void destroy()
    {
      base.destroy();
    }
    [PBEventAttribute("ue_registeradaptors")]
    public override PBLong ue_registeradaptors()
    {
      PBLong ret = PBLong.DefaultValue;
      ret = base.ue_registeradaptors();
      // The base adaptors are registered first; this adds the timestamp adaptor under the key that
      // updatestart and updateend look up.
      this.in_adplist.of_registeradaptor(c__adaptor.ds_timestamp, "n_sys_DsTimeStampAdaptor_dps");
      return c__const.ok;
    }
    [PBEventAttribute("updateend")]
    [PBEventToken(PBEventTokens.PBORCA_DWUPDATEEND)]
    public override PBLong updateend(PBLong rowsinserted, PBLong rowsupdated, PBLong rowsdeleted)
    {
      PBLong ret = PBLong.DefaultValue;
      ret = base.updateend(rowsinserted, rowsupdated, rowsdeleted);
      // The row counts reach the adaptor after the base has seen them; c__const.continue_ is
      // returned whatever the base returned.
      this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updateend(rowsinserted, rowsupdated, rowsdeleted);
      return c__const.continue_;
    }
    [PBEventToken(PBEventTokens.PBORCA_DWPREUPDATEBEGIN)]
    [PBEventAttribute("updatestart")]
    public override PBLong updatestart()
    {
      PBLong ret = PBLong.DefaultValue;
      ret = base.updatestart();
      // Runs before the update starts, after the base's updatestart; the result is always
      // c__const.continue_.
      this.in_adplist.of_getdsadaptor(c__adaptor.ds_timestamp).ue_updatestart();
      return c__const.continue_;
    }
    public c__ds_sys_base_block5()
    {
      this._init();
    }
    public static explicit operator c__ds_sys_base_block5(PBAny v)
    {
      PBUnboundedAnyArray arr;
      c__ds_sys_base_block5 ret;
      // A value that is not an unbounded any array is cast directly to this type.
      if (!(v.Value is PBUnboundedAnyArray))
      {
        return (c__ds_sys_base_block5) v.Value;
      }
      arr = (PBUnboundedAnyArray) v.Value;
      ret = new c__ds_sys_base_block5();
      // A fill result of 1 or more returns the new instance; anything lower gives null.
      if (ret.FromUnboundedAnyArray(arr) >= 1)
      {
        return ret;
      }
      return null;
    }
  }
}
