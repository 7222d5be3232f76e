/*
 * Defines the interface of a string list: add, insert, find, read, remove, count, reset and copy
 * items out. The constructor sets up the storage fields io_items and il_count. As written, each
 * function body returns the PowerBuilder null value of its type and changes neither field, so any
 * real behaviour comes from classes that override them.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_sys_container__string", PBGroupType.ANCESTOR, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_container__string : c__n_sys {
    [PBFunction("of_reset", new string[] {}, PBModifier.PUBLIC, PBFunctionType.kUserFunction)]
    [PBNoImplement]
    public virtual void of_reset() {
    }
    [PBNoImplement]
    public virtual PBBoolean of_add(PBString as_string) {
        return PBBoolean.NullValue;
    }
    [PBNoImplement]
    public virtual PBLong of_count() {
        return PBLong.NullValue;
    }
    [PBNoImplement]
    public virtual PBBoolean of_insertat(PBLong al_index, PBString as_string) {
        return PBBoolean.NullValue;
    }
    [PBNoImplement]
    public virtual PBString of_itemat(PBLong al_index) {
        return PBString.NullValue;
    }
    [PBNoImplement]
    public virtual PBBoolean of_removeat(PBLong al_index) {
        return PBBoolean.NullValue;
    }
    [PBFunction("of_find", new string[] {"string"}, PBModifier.PUBLIC, PBFunctionType.kUserFunction)]
    [PBNoImplement]
    public virtual PBLong of_find(PBString as_string) {
        return PBLong.NullValue;
    }
    /// <summary>
    /// The target array is taken by reference, so items can be written back into the caller's own
    /// array.
    /// </summary>
    [PBNoImplement]
    public virtual void of_getitems_1_345252223([PBArray(typeof(PBString))] ref PBArray as_items) {
    }
    [PBEvent("create")]
    public override void create() {
        base.create();
    }
    [PBEvent("destroy")]
    public override void destroy() {
        base.destroy();
    }
    /// <summary>
    /// io_items starts as an unbounded string array, so items can be appended without a fixed size.
    /// il_count starts at the PBLong default.
    /// </summary>
    public c__n_sys_container__string() {
        io_items = new PBUnboundedStringArray();
        il_count = PBLong.DefaultValue;
        _init();
    }
    [PBArray(typeof(PBString))]
    protected PBArray io_items;
    protected PBLong il_count;
    /// <summary>
    /// Uses the same unboxing as the sibling classes: a direct cast, unless the value is an
    /// unbounded any-array, which is loaded into a fresh instance or yields null.
    /// </summary>
    public static explicit operator c__n_sys_container__string(PBAny v) {
        if (!(v.Value is PBUnboundedAnyArray)) {
            return (c__n_sys_container__string)v.Value;
        } else {
            PBUnboundedAnyArray o = (PBUnboundedAnyArray)v.Value;
            c__n_sys_container__string rv = new c__n_sys_container__string();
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
