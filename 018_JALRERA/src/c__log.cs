/*
 * Declares two PowerBuilder non-visual objects that supply named constants. c__log holds integer
 * codes for log events and dotted category strings, and c__mb holds integer codes for message-box
 * style answers. The constants are public static, so callers read them without creating an
 * instance. Both classes share one lifecycle pattern: the constructor calls _init, create and
 * destroy fire the constructor and destructor events, and an explicit conversion from PBAny either
 * rebuilds an instance from an unbounded any-array or casts the wrapped value directly.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("log", PBGroupType.NonVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
partial class c__log : PBNonVisualObject
{
    /// <summary>
    /// Each constant carries two attributes that must stay in step with its initializer:
    /// PBConstantAttribute marks it read-only to the PowerBuilder side, and PBVariableAttribute
    /// records the name, the owning group "log", the value, the declared PBInt type and the
    /// initializer text. The field itself is typed PBLong and filled by casting a PBInt, so
    /// changing a value means editing the attribute value, the attribute text and the constructor
    /// argument together.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "begin_", null, "log", 1, typeof(PBInt), default(PBModifier), "= 1")]
    public static PBLong begin_ = (PBLong)new PBInt(1);	// = 1

    /// <summary>
    /// end_ takes 2, right after begin_ at 1, so code that compares event codes can tell the two
    /// apart by value alone.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "end_", null, "log", 2, typeof(PBInt), default(PBModifier), "= 2")]
    public static PBLong end_ = (PBLong)new PBInt(2);	// = 2

    /// <summary>
    /// The integer codes in this class run from 1 to 34 with no gaps or repeats. A new code that
    /// reused an existing value would be indistinguishable from it in any comparison against these
    /// constants.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "error", null, "log", 3, typeof(PBInt), default(PBModifier), "= 3")]
    public static PBLong error = (PBLong)new PBInt(3);	// = 3

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "warning", null, "log", 4, typeof(PBInt), default(PBModifier), "= 4")]
    public static PBLong warning = (PBLong)new PBInt(4);	// = 4

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "information", null, "log", 5, typeof(PBInt), default(PBModifier), "= 5")]
    public static PBLong information = (PBLong)new PBInt(5);	// = 5

    /// <summary>
    /// From here through 12 the codes carry database names: an error, connect and disconnect,
    /// commit and rollback, and the start of read or read-write transactions.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dberror", null, "log", 6, typeof(PBInt), default(PBModifier), "= 6")]
    public static PBLong dberror = (PBLong)new PBInt(6);	// = 6

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbconnect", null, "log", 7, typeof(PBInt), default(PBModifier), "= 7")]
    public static PBLong dbconnect = (PBLong)new PBInt(7);	// = 7

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbdisconnect", null, "log", 8, typeof(PBInt), default(PBModifier), "= 8")]
    public static PBLong dbdisconnect = (PBLong)new PBInt(8);	// = 8

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbcommit", null, "log", 9, typeof(PBInt), default(PBModifier), "= 9")]
    public static PBLong dbcommit = (PBLong)new PBInt(9);	// = 9

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbrollback", null, "log", 10, typeof(PBInt), default(PBModifier), "= 10")]
    public static PBLong dbrollback = (PBLong)new PBInt(10);	// = 10

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbstartreadtrans", null, "log", 11, typeof(PBInt), default(PBModifier), "= 11")]
    public static PBLong dbstartreadtrans = (PBLong)new PBInt(11);	// = 11

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbstartreadwritetrans", null, "log", 12, typeof(PBInt), default(PBModifier), "= 12")]
    public static PBLong dbstartreadwritetrans = (PBLong)new PBInt(12);	// = 12

    /// <summary>
    /// Code 13 sits between the transaction codes and the statement codes. As with every constant
    /// here, only its value and name are defined in this class.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "retrieve_in_writetx", null, "log", 13, typeof(PBInt), default(PBModifier), "= 13")]
    public static PBLong retrieve_in_writetx = (PBLong)new PBInt(13);	// = 13

    /// <summary>
    /// Codes 14 through 22 pair with the DB.STATEMENT strings further down: dbselect, dbinsert,
    /// dbupdate and dbdelete match the SELECT, INSERT, UPDATE and DELETE suffixes, dbselectdddw
    /// matches SELECT.DDDW, and embeddedsql matches EMBEDDED. The pairing rests on names only,
    /// because nothing in this class links a code to a string.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbsqlpreview", null, "log", 14, typeof(PBInt), default(PBModifier), "= 14")]
    public static PBLong dbsqlpreview = (PBLong)new PBInt(14);	// = 14

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbselectdddw", null, "log", 15, typeof(PBInt), default(PBModifier), "= 15")]
    public static PBLong dbselectdddw = (PBLong)new PBInt(15);	// = 15

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "embeddedsql", null, "log", 16, typeof(PBInt), default(PBModifier), "= 16")]
    public static PBLong embeddedsql = (PBLong)new PBInt(16);	// = 16

    /// <summary>
    /// retrieveend and updateend (17 and 18) come before the single-statement codes, so the numeric
    /// order does not follow the order of a retrieve-then-update sequence.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "retrieveend", null, "log", 17, typeof(PBInt), default(PBModifier), "= 17")]
    public static PBLong retrieveend = (PBLong)new PBInt(17);	// = 17

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "updateend", null, "log", 18, typeof(PBInt), default(PBModifier), "= 18")]
    public static PBLong updateend = (PBLong)new PBInt(18);	// = 18

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbselect", null, "log", 19, typeof(PBInt), default(PBModifier), "= 19")]
    public static PBLong dbselect = (PBLong)new PBInt(19);	// = 19

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbinsert", null, "log", 20, typeof(PBInt), default(PBModifier), "= 20")]
    public static PBLong dbinsert = (PBLong)new PBInt(20);	// = 20

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbupdate", null, "log", 21, typeof(PBInt), default(PBModifier), "= 21")]
    public static PBLong dbupdate = (PBLong)new PBInt(21);	// = 21

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "dbdelete", null, "log", 22, typeof(PBInt), default(PBModifier), "= 22")]
    public static PBLong dbdelete = (PBLong)new PBInt(22);	// = 22

    /// <summary>
    /// Codes 23 through 34 carry row and column names such as current row change, row count change,
    /// insert, and primary or foreign key checks. They continue the same consecutive run without
    /// any break.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "currentrowchanged", null, "log", 23, typeof(PBInt), default(PBModifier), "= 23")]
    public static PBLong currentrowchanged = (PBLong)new PBInt(23);	// = 23

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "rowcountchanged", null, "log", 24, typeof(PBInt), default(PBModifier), "= 24")]
    public static PBLong rowcountchanged = (PBLong)new PBInt(24);	// = 24

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "rowinserted", null, "log", 25, typeof(PBInt), default(PBModifier), "= 25")]
    public static PBLong rowinserted = (PBLong)new PBInt(25);	// = 25

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "insertrow", null, "log", 26, typeof(PBInt), default(PBModifier), "= 26")]
    public static PBLong insertrow = (PBLong)new PBInt(26);	// = 26

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "setfirsteditablecolumn", null, "log", 27, typeof(PBInt), default(PBModifier), "= 27")]
    public static PBLong setfirsteditablecolumn = (PBLong)new PBInt(27);	// = 27

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "currentrowchanging", null, "log", 28, typeof(PBInt), default(PBModifier), "= 28")]
    public static PBLong currentrowchanging = (PBLong)new PBInt(28);	// = 28

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "protectviewpk", null, "log", 29, typeof(PBInt), default(PBModifier), "= 29")]
    public static PBLong protectviewpk = (PBLong)new PBInt(29);	// = 29

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "fkcheck", null, "log", 30, typeof(PBInt), default(PBModifier), "= 30")]
    public static PBLong fkcheck = (PBLong)new PBInt(30);	// = 30

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "protectmasterpk", null, "log", 31, typeof(PBInt), default(PBModifier), "= 31")]
    public static PBLong protectmasterpk = (PBLong)new PBInt(31);	// = 31

    /// <summary>
    /// currentrowchangingmaster (32) is a separate value from currentrowchanging (28), so a
    /// comparison against one never matches the other.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "currentrowchangingmaster", null, "log", 32, typeof(PBInt), default(PBModifier), "= 32")]
    public static PBLong currentrowchangingmaster = (PBLong)new PBInt(32);	// = 32

    /// <summary>
    /// beforeinsert and afterinsert (33 and 34) are the highest integer codes in this class.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "beforeinsert", null, "log", 33, typeof(PBInt), default(PBModifier), "= 33")]
    public static PBLong beforeinsert = (PBLong)new PBInt(33);	// = 33

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "afterinsert", null, "log", 34, typeof(PBInt), default(PBModifier), "= 34")]
    public static PBLong afterinsert = (PBLong)new PBInt(34);	// = 34

    /// <summary>
    /// The string constants differ from the integer ones: they are PBString values built directly,
    /// with no cast, and the attribute records the string itself as the value. Together they form a
    /// dotted hierarchy of categories rooted at GENERAL, DB and DATA.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "general", null, "log", "GENERAL", typeof(PBString), default(PBModifier), "= 'GENERAL'")]
    public static PBString general = new PBString("GENERAL");	// = 'GENERAL'

    /// <summary>
    /// DB is the root of every DB.* category below, so a prefix test against "DB" matches all of
    /// them.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db", null, "log", "DB", typeof(PBString), default(PBModifier), "= 'DB'")]
    public static PBString db = new PBString("DB");	// = 'DB'

    /// <summary>
    /// DB.ERROR and DB.TRANS are siblings one level below DB. "DB.TRANS" starts with "DB." but not
    /// with "DB.ERROR", so a prefix test separates the two branches.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_error", null, "log", "DB.ERROR", typeof(PBString), default(PBModifier), "= 'DB.ERROR'")]
    public static PBString db_error = new PBString("DB.ERROR");	// = 'DB.ERROR'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_trans", null, "log", "DB.TRANS", typeof(PBString), default(PBModifier), "= 'DB.TRANS'")]
    public static PBString db_trans = new PBString("DB.TRANS");	// = 'DB.TRANS'

    /// <summary>
    /// DB.STATEMENT is the parent of the SELECT, INSERT, UPDATE, DELETE and EMBEDDED categories.
    /// Each child is this string plus a dot and a suffix, for example "DB.STATEMENT" + ".INSERT".
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement", null, "log", "DB.STATEMENT", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT'")]
    public static PBString db_statement = new PBString("DB.STATEMENT");	// = 'DB.STATEMENT'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_select", null, "log", "DB.STATEMENT.SELECT", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.SELECT'")]
    public static PBString db_statement_select = new PBString("DB.STATEMENT.SELECT");	// = 'DB.STATEMENT.SELECT'

    /// <summary>
    /// This is the deepest category, at four levels. "DB.STATEMENT.SELECT.DDDW" has
    /// db_statement_select, "DB.STATEMENT.SELECT", as its prefix, so a prefix test for SELECT also
    /// matches it.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_select_dddw", null, "log", "DB.STATEMENT.SELECT.DDDW", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.SELECT.DDDW'")]
    public static PBString db_statement_select_dddw = new PBString("DB.STATEMENT.SELECT.DDDW");	// = 'DB.STATEMENT.SELECT.DDDW'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_insert", null, "log", "DB.STATEMENT.INSERT", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.INSERT'")]
    public static PBString db_statement_insert = new PBString("DB.STATEMENT.INSERT");	// = 'DB.STATEMENT.INSERT'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_update", null, "log", "DB.STATEMENT.UPDATE", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.UPDATE'")]
    public static PBString db_statement_update = new PBString("DB.STATEMENT.UPDATE");	// = 'DB.STATEMENT.UPDATE'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_delete", null, "log", "DB.STATEMENT.DELETE", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.DELETE'")]
    public static PBString db_statement_delete = new PBString("DB.STATEMENT.DELETE");	// = 'DB.STATEMENT.DELETE'

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "db_statement_embedded", null, "log", "DB.STATEMENT.EMBEDDED", typeof(PBString), default(PBModifier), "= 'DB.STATEMENT.EMBEDDED'")]
    public static PBString db_statement_embedded = new PBString("DB.STATEMENT.EMBEDDED");	// = 'DB.STATEMENT.EMBEDDED'

    /// <summary>
    /// DATA stands at the top level beside GENERAL and DB and has no children in this class.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "data", null, "log", "DATA", typeof(PBString), default(PBModifier), "= 'DATA'")]
    public static PBString data = new PBString("DATA");	// = 'DATA'

    /// <summary>
    /// create runs base.create before firing the constructor event, so constructor scripts run
    /// against an object whose base part is already created.
    /// </summary>
    [PBEventAttribute("create")]
    public override void create()
    {
        base.create();
        this.TriggerEvent("constructor");
    }

    /// <summary>
    /// destroy uses the reverse order of create: it fires the destructor event while the base
    /// object still exists, and only then calls base.destroy.
    /// </summary>
    [PBEventAttribute("destroy")]
    public override void destroy()
    {
        this.TriggerEvent("destructor");
        base.destroy();
    }

    /// <summary>
    /// The constructor's only step is _init. Static constants are set at type initialization, not
    /// here.
    /// </summary>
    public c__log()
    {
        this._init();
    }

    /// <summary>
    /// Converts a PBAny into a c__log. If the wrapped value is an unbounded any-array, a new
    /// instance is filled from it. Any other value goes through a plain reference cast, so a null
    /// Value yields null and a value of another class throws InvalidCastException.
    /// </summary>
    public static explicit operator c__log(PBAny v)
    {
        c__log ret;
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray anyary = (PBUnboundedAnyArray)((object)v.Value);
            ret = new c__log();
            // FromUnboundedAnyArray must return a positive result for the new instance to be
            // returned. A result of zero or less discards the instance and returns null, so
            // callers must check for null in both branches.
            if (ret.FromUnboundedAnyArray(anyary) > 0) return ret; else return null;
        }
        else
        {
            return (c__log)((object)v.Value);
        }
    }

}

[PBGroupAttribute("mb", PBGroupType.NonVisual, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
partial class c__mb : PBNonVisualObject
{
    /// <summary>
    /// The c__mb codes run from 1 to 7 with no repeats. Their numeric order (ok, abort, cancel,
    /// ignore, no, retry, yes) is not alphabetical and groups no answers together.
    /// </summary>
    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "ok", null, "mb", 1, typeof(PBInt), default(PBModifier), "= 1")]
    public static PBLong ok = (PBLong)new PBInt(1);	// = 1

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "abort", null, "mb", 2, typeof(PBInt), default(PBModifier), "= 2")]
    public static PBLong abort = (PBLong)new PBInt(2);	// = 2

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "cancel", null, "mb", 3, typeof(PBInt), default(PBModifier), "= 3")]
    public static PBLong cancel = (PBLong)new PBInt(3);	// = 3

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "ignore", null, "mb", 4, typeof(PBInt), default(PBModifier), "= 4")]
    public static PBLong ignore = (PBLong)new PBInt(4);	// = 4

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "no", null, "mb", 5, typeof(PBInt), default(PBModifier), "= 5")]
    public static PBLong no = (PBLong)new PBInt(5);	// = 5

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "retry", null, "mb", 6, typeof(PBInt), default(PBModifier), "= 6")]
    public static PBLong retry = (PBLong)new PBInt(6);	// = 6

    [PBConstantAttribute()]
    [PBVariableAttribute(VariableTypeKind.NonVisualObject, "yes", null, "mb", 7, typeof(PBInt), default(PBModifier), "= 7")]
    public static PBLong yes = (PBLong)new PBInt(7);	// = 7

    /// <summary>
    /// The documentation event has an empty body, so triggering it on c__mb itself does nothing.
    /// Because it is virtual, a descendant can supply a body.
    /// </summary>
    [PBEventAttribute("documentation")]
    public virtual void documentation()
    {
    }

    /// <summary>
    /// Unlike c__log, create here does not call base.create; its only step is firing the
    /// constructor event.
    /// </summary>
    [PBEventAttribute("create")]
    public override void create()
    {
        this.TriggerEvent("constructor");
    }

    /// <summary>
    /// destroy likewise fires only the destructor event and does not call base.destroy, unlike the
    /// matching method in c__log.
    /// </summary>
    [PBEventAttribute("destroy")]
    public override void destroy()
    {
        this.TriggerEvent("destructor");
    }

    /// <summary>
    /// As in c__log, the constructor only calls _init, and the static answer codes need no
    /// instance.
    /// </summary>
    public c__mb()
    {
        this._init();
    }

    /// <summary>
    /// Converts a PBAny into a c__mb using the same two paths as c__log. An unbounded any-array
    /// fills a new instance, and any other value is cast directly, so a null Value returns null and
    /// an unrelated type throws.
    /// </summary>
    public static explicit operator c__mb(PBAny v)
    {
        c__mb ret;
        if (v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray anyary = (PBUnboundedAnyArray)((object)v.Value);
            ret = new c__mb();
            // A non-positive result from FromUnboundedAnyArray drops the new instance and returns
            // null rather than a partly filled object.
            if (ret.FromUnboundedAnyArray(anyary) > 0) return ret; else return null;
        }
        else
        {
            return (c__mb)((object)v.Value);
        }
    }

}
