/*
 * Defines two PowerBuilder non-visual objects that hold shared constant values for the rest of the
 * program. One holds status, comparison and answer codes plus a few numeric and string values, and
 * the other holds three-letter database type codes. Both follow the same lifecycle: create runs
 * base setup and then fires the constructor event, and destroy fires the destructor event before
 * base teardown. An explicit conversion from PBAny either casts the wrapped object or rebuilds an
 * instance from an unbounded any-array. Most values are static, so every instance shares them and
 * callers can read them without creating an object.
 */
using System;
using JALRERA.Common;
using Sybase.PowerBuilder;

[PBName("const")]
[PBGroup("const", PBGroupType.PBNVO, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__const : PBNonVisualObject
{
    #region Variables
    [PBVariable(VariableTypeKind.PRIMITIVE, @"null", null, @"const", null, null, PBModifier.None, @"")]
    public PBPowerObject @null = null;
    [PBVariable(VariableTypeKind.PRIMITIVE, @"invaliddate", null, @"const", null, null, PBModifier.None, @"")]
    public PBDate invaliddate = PBDate.DefaultValue;
    /// <summary>
    /// The small integers are built as PBInt and widened to PBLong. Several codes share a value:
    /// ok, stop, processed and yes are all 1, and error and cancel are both -1, so a returned
    /// number alone cannot tell these apart.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"ok", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong ok = (PBLong)new PBInt(1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"error", null, @"const", -1, typeof(PBInt), PBModifier.None, @"= - 1")]
    public static PBLong error = (PBLong)new PBInt(-1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"cancel", null, @"const", -1, typeof(PBInt), PBModifier.None, @"= - 1")]
    public static PBLong cancel = (PBLong)new PBInt(-1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"break", null, @"const", 2, typeof(PBInt), PBModifier.None, @"= 2")]
    public static PBLong @break = (PBLong)new PBInt(2);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"stop", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong stop = (PBLong)new PBInt(1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"continue_", null, @"const", 0, typeof(PBInt), PBModifier.None, @"= 0")]
    public static PBLong continue_ = (PBLong)new PBInt(0);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"processed", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong processed = (PBLong)new PBInt(1);
    /// <summary>
    /// Pi(1) returns π multiplied by 1, so this holds π itself as a double.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"pi", null, @"const", null, null, PBModifier.None, @"= Pi ( 1 )")]
    public static PBDouble pi = PBSystemFunctions.Pi((PBDouble)new PBInt(1));
    /// <summary>
    /// The decimal literal 2.54 is converted to a double, so multiplying an inch value by it gives
    /// centimetres, subject to binary rounding.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"inchtocm", null, @"const", 2.54, typeof(PBDecimal), PBModifier.None, @"= 2.54")]
    public static PBDouble inchtocm = (PBDouble)new PBDecimal(2.54M);
    /// <summary>
    /// The static field initializer evaluates this, so it holds the date and time when the type's
    /// statics were first initialized in the running process, formatted by String, not a moment
    /// fixed at build time.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"builddate", null, @"const", null, null, PBModifier.None, @"= String ( DateTime ( Today ( ) , Now ( ) ) )")]
    public static PBString builddate = PBSystemFunctions.String(PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now()));
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"pabloversion", null, @"const", @"10.4a", typeof(PBString), PBModifier.None, @"= '10.4a'")]
    public static PBString pabloversion = new PBString(@"10.4a");
    /// <summary>
    /// The comparison codes le, lt, eq, gt, ge and ne map to -2, -1, 0, 1, 2 and 3. They are
    /// distinct within this group, though gt shares 1 with ok.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"le", null, @"const", -2, typeof(PBInt), PBModifier.None, @"= - 2")]
    public static PBLong le = (PBLong)new PBInt(-2);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"lt", null, @"const", -1, typeof(PBInt), PBModifier.None, @"= - 1")]
    public static PBLong lt = (PBLong)new PBInt(-1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"eq", null, @"const", 0, typeof(PBInt), PBModifier.None, @"= 0")]
    public static PBLong eq = (PBLong)new PBInt(0);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"gt", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong gt = (PBLong)new PBInt(1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"ge", null, @"const", 2, typeof(PBInt), PBModifier.None, @"= 2")]
    public static PBLong ge = (PBLong)new PBInt(2);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"ne", null, @"const", 3, typeof(PBInt), PBModifier.None, @"= 3")]
    public static PBLong ne = (PBLong)new PBInt(3);
    /// <summary>
    /// Only leavewithaccept is positive; stay, staysetoldvalue and leavewithoutaccept are -1, -2
    /// and -3.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"leavewithaccept", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong leavewithaccept = (PBLong)new PBInt(1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"stay", null, @"const", -1, typeof(PBInt), PBModifier.None, @"= - 1")]
    public static PBLong stay = (PBLong)new PBInt(-1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"staysetoldvalue", null, @"const", -2, typeof(PBInt), PBModifier.None, @"= - 2")]
    public static PBLong staysetoldvalue = (PBLong)new PBInt(-2);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"leavewithoutaccept", null, @"const", -3, typeof(PBInt), PBModifier.None, @"= - 3")]
    public static PBLong leavewithoutaccept = (PBLong)new PBInt(-3);
    /// <summary>
    /// The answer codes are yes 1, undefined 0 and no -2, so no has the same number as le and
    /// staysetoldvalue.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"yes", null, @"const", 1, typeof(PBInt), PBModifier.None, @"= 1")]
    public static PBLong yes = (PBLong)new PBInt(1);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"undefined", null, @"const", 0, typeof(PBInt), PBModifier.None, @"= 0")]
    public static PBLong undefined = (PBLong)new PBInt(0);
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"no", null, @"const", -2, typeof(PBInt), PBModifier.None, @"= - 2")]
    public static PBLong no = (PBLong)new PBInt(-2);
    #endregion Variables

    #region Functions
    [PBEvent("documentation")]
    public virtual void documentation()
    {
    }

    [PBFunction("of_dummy", new string[] { }, PBModifier.None, PBFunctionType.Function)]
    public virtual void of_dummy()
    {
    }
    #endregion Functions


    #region Lifecycle
    public c__const()
    {
        _init();
    }

    /// <summary>
    /// A PBAny that does not wrap an unbounded any-array is cast straight to c__const, which yields
    /// null for a null value and throws InvalidCastException for an unrelated type. An array is
    /// loaded into a fresh instance, and the result is null if FromUnboundedAnyArray returns zero
    /// or less.
    /// </summary>
    public static explicit operator c__const(PBAny v)
    {
        if (!(v.Value is PBUnboundedAnyArray))
        {
            return (c__const)v.Value;
        }
        c__const result = new c__const();
        return result.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0 ? result : null;
    }

    [PBEvent("create")]
    public override void create()
    {
        // Base creation finishes before the constructor event fires, so handlers see a set-up
        // object.
        base.create();
        this.TriggerEvent(new PBString("constructor"));
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        // This reverses the order in create: the destructor event runs first while the object is
        // still intact, and base teardown follows.
        this.TriggerEvent(new PBString("destructor"));
        base.destroy();
    }
    #endregion Lifecycle
}//end class c__const

[PBGroup("db", PBGroupType.PBNVO, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_db.pbl", null, "sqdataserviceamor3")]
internal partial class c__db : PBNonVisualObject
{
    #region Constants
    /// <summary>
    /// These fields have no initializers; the static constructor at the end of the class assigns
    /// each value before the class is first used.
    /// </summary>
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_undefined", null, @"db", "UND", typeof(PBString), PBModifier.None, @"= ""UND""")]
    public static PBString dbtyp_undefined;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_oracle", null, @"db", "ORA", typeof(PBString), PBModifier.None, @"= ""ORA""")]
    public static PBString dbtyp_oracle;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_mssql", null, @"db", "MSQ", typeof(PBString), PBModifier.None, @"= ""MSQ""")]
    public static PBString dbtyp_mssql;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_sybase", null, @"db", "SYB", typeof(PBString), PBModifier.None, @"= ""SYB""")]
    public static PBString dbtyp_sybase;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_msaccess", null, @"db", "MSA", typeof(PBString), PBModifier.None, @"= ""MSA""")]
    public static PBString dbtyp_msaccess;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_db2", null, @"db", "DB2", typeof(PBString), PBModifier.None, @"= ""DB2""")]
    public static PBString dbtyp_db2;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_rdb", null, @"db", "RDB", typeof(PBString), PBModifier.None, @"= ""RDB""")]
    public static PBString dbtyp_rdb;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_ingres", null, @"db", "ING", typeof(PBString), PBModifier.None, @"= ""ING""")]
    public static PBString dbtyp_ingres;
    [PBConstant]
    [PBVariable(VariableTypeKind.PRIMITIVE, @"dbtyp_informix", null, @"db", "INF", typeof(PBString), PBModifier.None, @"= ""INF""")]
    public static PBString dbtyp_informix;
    /// <summary>
    /// Unlike the others, this field carries only PBConstant, with no PBVariable metadata; its
    /// value CAC comes from the static constructor.
    /// </summary>
    [PBConstant]
    public static PBString dbtyp_cache;
    #endregion Constants


    #region Lifecycle
    public c__db()
    {
        _init();
    }

    /// <summary>
    /// The conversion matches the one in c__const: a non-array value is cast directly; otherwise a
    /// new c__db is filled from the array, or null is returned when that load returns zero or less.
    /// </summary>
    public static explicit operator c__db(PBAny v)
    {
        if (!(v.Value is PBUnboundedAnyArray))
        {
            return (c__db)v.Value;
        }
        c__db result = new c__db();
        return result.FromUnboundedAnyArray((PBUnboundedAnyArray)v.Value) > 0 ? result : null;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
        this.TriggerEvent(new PBString("constructor"));
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        this.TriggerEvent(new PBString("destructor"));
        base.destroy();
    }
    #endregion Lifecycle

    /// <summary>
    /// Runs once, before the first instance is built or any static member is read, and fills all
    /// ten type codes; a code added above stays null unless it is assigned here.
    /// </summary>
    static c__db()
    {
        dbtyp_undefined = new PBString(@"UND");
        dbtyp_oracle = new PBString(@"ORA");
        dbtyp_mssql = new PBString(@"MSQ");
        dbtyp_sybase = new PBString(@"SYB");
        dbtyp_msaccess = new PBString(@"MSA");
        dbtyp_db2 = new PBString(@"DB2");
        dbtyp_rdb = new PBString(@"RDB");
        dbtyp_ingres = new PBString(@"ING");
        dbtyp_informix = new PBString(@"INF");
        dbtyp_cache = new PBString(@"CAC");
    }
}//end class c__db
