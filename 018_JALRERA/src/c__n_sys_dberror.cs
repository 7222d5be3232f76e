/*
 * Holds the details of one database error in public fields: the causing object, an action code,
 * the SQL and database codes, the error text, the SQL statement, the buffer and the row. The
 * constructor fills in defaults, and of_reset returns the fields to a neutral state between
 * errors.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_dberror", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_db.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_dberror : c__n_sys {
    [PBFunction("of_reset", new string[] {}, PBModifier.PUBLIC, PBFunctionType.kUserFunction)]
    public virtual void of_reset() {
        PBPowerObject l_null;
        l_null = null;
        ipo_causer = l_null;
        // On reset the cause becomes c__sqlaction.unknown, not the PBLong default that the
        // constructor uses.
        il_cause = c__sqlaction.unknown;
        il_sqldbcode = (PBLong)new PBInt(0);
        is_sqlerrtext = new PBString("");
        is_sqlsyntax = new PBString("");
        ie_buffer = new PBDWBufferValue(0);
        // il_sqlcode is not among the fields cleared here, so it keeps the value it had before the
        // reset.
        il_row = (PBLong)new PBInt(0);
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    public c__n_sys_dberror() {
        ipo_causer = null;
        il_cause = PBLong.DefaultValue;
        il_sqlcode = PBLong.DefaultValue;
        il_sqldbcode = PBLong.DefaultValue;
        is_sqlerrtext = PBString.DefaultValue;
        is_sqlsyntax = PBString.DefaultValue;
        ie_buffer = default(PBDWBufferValue);
        il_row = PBLong.DefaultValue;
        _init();
    }
    public PBPowerObject ipo_causer;
    public PBLong il_cause;
    public PBLong il_sqlcode;
    public PBLong il_sqldbcode;
    public PBString is_sqlerrtext;
    public PBString is_sqlsyntax;
    public PBDWBufferValue ie_buffer;
    public PBLong il_row;
    /// <summary>
    /// Casts directly, unless the PBAny holds an unbounded any-array, which is loaded into a new
    /// instance or gives null on failure.
    /// </summary>
    public static explicit operator c__n_sys_dberror(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_dberror)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_dberror rv = new c__n_sys_dberror();
            if (rv.FromUnboundedAnyArray(o) > 0)
            {
                return rv;
            } else
            {
                return null;
            }
        }
    }
}
