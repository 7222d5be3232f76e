/*
 * Turns a PZN string into an eight-character form, or rejects it. The three-argument
 * of_checkandgetpzn8 first needs the input to be numeric. It then drops a leading '-' and rejects
 * anything longer than eight characters or containing '.' or ','. Whatever remains goes to the
 * global string service's of_right with width 8 and filler "0". The two-argument overload calls it
 * with the message box turned off. On every rejected path the output string is set to "" and the
 * result stays false.
 */
using Sybase.PowerBuilder;

using System.ComponentModel;

using System.Windows.Forms;
using Sybase.PowerBuilder.Interop;
namespace sqdataserviceamor3
{
    using Sybase.PowerBuilder;

    [PBGroup("n_mwi_check_pzn8", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwi_nv.pbl", null, @"sqdataserviceamor3")]
    internal class c__n_mwi_check_pzn8 : c__n_sys
    {

        #region Events
        #region n_mwi_check_pzn8

        [PBEvent("n_mwi_check_pzn8")]
        public virtual PBLong n_mwi_check_pzn8()
        {
            return c__const.ok;
        }

        #endregion

        #region of_fillnewpzn8

        public virtual void of_fillnewpzn8()
        {
        }

        #endregion

        #region of_checkandgetpzn8

        /// <summary>
        /// Convenience overload: same result as the three-argument version, but no message box is
        /// ever shown.
        /// </summary>
        public virtual @PBBoolean of_checkandgetpzn8(@PBString as_oldpzn, ref @PBString as_newpzn)
        {
            @PBBoolean ret = @PBBoolean.DefaultValue;
            ret = this.of_checkandgetpzn8(@as_oldpzn, ref @as_newpzn, new @PBBoolean(false));
            return ret;
        }

        /// <summary>
        /// Returns true only when as_newpzn was filled. A false result always leaves as_newpzn as
        /// "". Trace: "-1234567" is numeric, loses its '-' to become "1234567", has 7 characters
        /// and no separator, and so goes to of_right. "123456789" has 9 characters and is rejected.
        /// </summary>
        public virtual @PBBoolean of_checkandgetpzn8(@PBString as_oldpzn, ref @PBString as_newpzn, @PBBoolean ab_messagebox)
        {
            @PBBoolean ret = @PBBoolean.DefaultValue;
            @PBString ls_pzn = @PBString.DefaultValue;
            c__n_mwi_stringsrv ln_mwi_stringsrv = null;
            // The cast requires the registered string service to be an n_mwi string service; a C#
            // cast to any other type throws.
            ln_mwi_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

            // IsNumber also accepts signed or decimal text, which is why the '-' and separator
            // checks below still have work to do.
            if (!(bool)PBSystemFunctions.IsNumber(@as_oldpzn))
            {
                as_newpzn = @"";
            }
            else
            {
                if ((bool)(PBSystemFunctions.Left(@as_oldpzn, 1) == new @PBString(@"-")))
                {
                    // The notice appears as soon as a '-' is seen, before the length and separator
                    // checks, so it can be shown for a value that is rejected afterwards.
                    if ((bool)@ab_messagebox)
                    {
                        c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(@"PZN wird auf 8 Stellen ohne führendem '-' aufgefüllt!");
                    }

                    ls_pzn = PBSystemFunctions.Mid(@as_oldpzn, 2);
                }
                else
                {
                    ls_pzn = @as_oldpzn;
                }

                // The length is measured after the '-' is stripped, so "-12345678" still passes
                // with eight digits.
                if ((bool)(PBSystemFunctions.Len(ls_pzn) > 8))
                {
                    as_newpzn = @"";
                }
                else if ((bool)(PBSystemFunctions.Pos(ls_pzn, @".") > 0) || (bool)(PBSystemFunctions.Pos(ls_pzn, @",") > 0))
                {
                    as_newpzn = @"";
                }
                else
                {
                    ls_pzn = ln_mwi_stringsrv.of_right(ls_pzn, 8, @"0", @"");
                    as_newpzn = ls_pzn;

                    ret = new @PBBoolean(true);
                }
            }

            return ret;
        }

        #endregion
        #region construction

        #region 'Constructor/Destructor' event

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

        #endregion

        #endregion
        #endregion
        public c__n_mwi_check_pzn8() { _init(); }

        /// <summary>
        /// Converts a PBAny. An unbounded any array fills a new instance and gives null when
        /// FromUnboundedAnyArray does not report a positive count. Any other value is cast
        /// directly, which throws if the type does not match.
        /// </summary>
        public static explicit operator c__n_mwi_check_pzn8(PBAny v)
        {
            if (v.Value is PBUnboundedAnyArray)
            {
                @PBUnboundedAnyArray arr = (@PBUnboundedAnyArray)v.Value;
                c__n_mwi_check_pzn8 inst = new c__n_mwi_check_pzn8();
                if (inst.FromUnboundedAnyArray(arr) > 0)
                {
                    return inst;
                }
                else
                {

                    return null;
                }
            }
            else
            {
                return (c__n_mwi_check_pzn8)v.Value;
            }
        }
    }

}
