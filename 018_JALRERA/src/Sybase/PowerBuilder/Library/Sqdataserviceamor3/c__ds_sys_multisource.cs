/*
 * A DataStore that builds up its rows from several sources: an imported text file, another
 * DataWindow object, or rows retrieved from a database. Each of the three add methods creates a
 * temporary DataStore through gobj.of_create and fills it. It then copies all of that store's
 * primary rows into this one, inserting them at row 1, and releases the temporary store through
 * gobj.of_destroy. The constructor passes false to of_resetbeforeretrieve once the base
 * constructor has run.
 */
using Sybase.PowerBuilder;
using System.Windows.Forms;  
using System.ComponentModel;  
using Sybase.PowerBuilder.WinWebDataWindowCommon;  
using Sybase.PowerBuilder.Win;  

// Library: Sqdataserviceamor3
// Group  : ds_sys_multisource
namespace Sybase.PowerBuilder.Library.Sqdataserviceamor3
{
  [PBGroupAttribute("ds_sys_multisource", PBGroupType.Component, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
  internal class c__ds_sys_multisource : c__ds_sys
  {
    [PBEventAttribute("ds_sys_multisource")]
    public virtual PBInt ds_sys_multisource()
    {
      return (PBInt) c__const.ok;
    }
    [PBFunctionAttribute("of_addtextdata", new string[]{"string"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBInt of_addtextdata([PBReadOnlyAttribute()] PBString as_filename)
    {
      PBDataStore ldw_data = null;
      PBInt li_import = PBInt.DefaultValue;
      PBLong ll_rowcount = PBLong.DefaultValue;
      if (!Sybase.PowerBuilder.Win.PBSystemFunctions.FileExists(as_filename))
      {
        // The missing file is reported through the application's error object, with the file name
        // as the detail.
        c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, "of_AddTextData", "LZS-E-FILENOTFOUND", as_filename);
      }
      ldw_data = (PBDataStore) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "DataStore"));
      // The temporary store takes this object's DataObject, so the imported columns match this
      // store's columns for the copy below.
      ldw_data.DataObject = this.DataObject;
      li_import = (PBInt) ldw_data.ImportFile(as_filename);
      ll_rowcount = ldw_data.RowCount();
      if (ll_rowcount > 0)
      {
        // Before-row 1 puts the copied rows ahead of the existing ones. For example, if this store
        // holds 3 rows and 2 are imported, the new rows become 1 and 2 and the old ones 3 to 5.
        if (ldw_data.RowsCopy(1, ll_rowcount, PBDWBuffer.Primary, (c__ds_sys_multisource) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(this), 1, PBDWBuffer.Primary) != c__const.ok)
        {
          ll_rowcount = c__const.error;
        }
      }
      c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ldw_data);
      // The caller gets ImportFile's result, not the number of rows copied.
      return li_import;
    }
    [PBFunctionAttribute("of_adddwdata", new string[]{"string"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_adddwdata([PBReadOnlyAttribute()] PBString as_dwobjectname)
    {
      PBDataStore ldw_data = null;
      PBLong ll_rowcount = PBLong.DefaultValue;
      ldw_data = (PBDataStore) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "DataStore"));
      ldw_data.DataObject = as_dwobjectname;
      // No retrieve is made, so the count covers only the rows the store holds right after its
      // DataObject is set.
      ll_rowcount = ldw_data.RowCount();
      if (ll_rowcount > 0)
      {
        if (ldw_data.RowsCopy(1, ll_rowcount, PBDWBuffer.Primary, (c__ds_sys_multisource) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(this), 1, PBDWBuffer.Primary) != c__const.ok)
        {
          ll_rowcount = c__const.error;
        }
      }
      c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ldw_data);
      // Returns the copied row count, or c__const.error if RowsCopy fails; when there are no rows,
      // it returns 0 or less as is.
      return ll_rowcount;
    }
    [PBFunctionAttribute("of_addtabledata", new string[]{"tr_sys", "string"}, PBModifier.Public, PBFunctionType.Function)]
    public virtual PBLong of_addtabledata(c__tr_sys atr_db, [PBReadOnlyAttribute()] PBString as_dwo)
    {
      c__ds_sys lds_data = null;
      PBLong ll_rowcount = PBLong.DefaultValue;
      lds_data = (c__ds_sys) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", as_dwo));
      // The transaction must be set before retrieving; the label passed next names the operation
      // as "AddTableData " followed by the object name.
      lds_data.of_settransobject(atr_db);
      ll_rowcount = lds_data.of_retrieveandcommit(new PBString("AddTableData ") + as_dwo);
      if (ll_rowcount > 0)
      {
        // Retrieved rows are inserted at the top of this store, as in the other add methods.
        if (lds_data.RowsCopy(1, ll_rowcount, PBDWBuffer.Primary, (c__ds_sys_multisource) Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(this), 1, PBDWBuffer.Primary) != c__const.ok)
        {
          ll_rowcount = c__const.error;
        }
      }
      c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_data);
      // Returns the retrieve count, replaced by c__const.error if the copy fails; a count of zero
      // or less skips the copy and is returned unchanged.
      return ll_rowcount;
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
    [PBEventAttribute("documentation")]
    public override void documentation()
    {
    }
    [PBEventAttribute("constructor")]
    [PBEventToken(PBEventTokens.PBORCA_CONSTRUCTOR)]
    public override PBLong constructor()
    {
      PBLong ret = PBLong.DefaultValue;
      ret = base.constructor();
      this.of_resetbeforeretrieve(new PBBoolean(false));
      // The base constructor's result is not passed on; 0 is always returned.
      return 0;
    }
    public c__ds_sys_multisource()
    {
      this._init();
    }
    public static explicit operator c__ds_sys_multisource(PBAny v)
    {
      PBUnboundedAnyArray arr;
      c__ds_sys_multisource ret;
      if (!(v.Value is PBUnboundedAnyArray))
      {
        return (c__ds_sys_multisource) v.Value;
      }
      arr = (PBUnboundedAnyArray) v.Value;
      ret = new c__ds_sys_multisource();
      // A fill result of 1 or more returns the new instance; anything lower gives null.
      if (ret.FromUnboundedAnyArray(arr) >= 1)
      {
        return ret;
      }
      return null;
    }
  }
}
