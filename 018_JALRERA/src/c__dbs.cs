/*
 * Defines a PowerBuilder non-visual object whose shared fields hold fixed codes, limits and names
 * that other code compares against or substitutes into text. These include two-letter column
 * datatype codes and lists built from them, a 30-character name limit for each object kind, and
 * dollar-framed placeholder tokens. They also include index operation codes, change flags,
 * datatype handling modes, database and init parameter names, statement kind numbers and
 * comparison results. Because the fields are static, they are read through the class and need no
 * instance. The instance side only plugs into the PowerBuilder lifecycle and lets a PBAny be
 * converted back into this type.
 */
using Sybase.PowerBuilder;

[PBGroup("dbs", PBGroupType.NonVisualObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__dbs : PBNonVisualObject {

    /// <summary>
    /// The PBVariable attribute repeats the PowerBuilder name, the value and the initializer text
    /// for each shared field, so the two must be changed together.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "systemuser", null, "dbs", "SYSTEM", typeof(PBString), PBModifier.None, "= \"SYSTEM\"")]
    [PBConstant]
    public static PBString systemuser = "SYSTEM";

    [PBVariable(VariableTypeKind.Shared, "string", null, "dbs", "CH", typeof(PBString), PBModifier.None, "= 'CH'")]
    [PBConstant]
    public static PBString @string = "CH";

    [PBVariable(VariableTypeKind.Shared, "text", null, "dbs", "TX", typeof(PBString), PBModifier.None, "= 'TX'")]
    [PBConstant]
    public static PBString text = "TX";

    [PBVariable(VariableTypeKind.Shared, "number", null, "dbs", "FX", typeof(PBString), PBModifier.None, "= 'FX'")]
    [PBConstant]
    public static PBString number = "FX";

    [PBVariable(VariableTypeKind.Shared, "float", null, "dbs", "FL", typeof(PBString), PBModifier.None, "= 'FL'")]
    [PBConstant]
    public static PBString @float = "FL";

    [PBVariable(VariableTypeKind.Shared, "date", null, "dbs", "DA", typeof(PBString), PBModifier.None, "= 'DA'")]
    [PBConstant]
    public static PBString date = "DA";

    [PBVariable(VariableTypeKind.Shared, "time", null, "dbs", "TM", typeof(PBString), PBModifier.None, "= 'TM'")]
    [PBConstant]
    public static PBString time = "TM";

    [PBVariable(VariableTypeKind.Shared, "timestamp", null, "dbs", "TS", typeof(PBString), PBModifier.None, "= 'TS'")]
    [PBConstant]
    public static PBString timestamp = "TS";

    [PBVariable(VariableTypeKind.Shared, "blob", null, "dbs", "LB", typeof(PBString), PBModifier.None, "= 'LB'")]
    [PBConstant]
    public static PBString blob = "LB";

    [PBVariable(VariableTypeKind.Shared, "bin", null, "dbs", "BI", typeof(PBString), PBModifier.None, "= 'BI'")]
    [PBConstant]
    public static PBString bin = "BI";

    /// <summary>
    /// Each of the nine codes sits between apostrophes, and there is a closing apostrophe at the
    /// end. Because of this layout, an apostrophe-wrapped code such as 'TS' can only match a whole
    /// entry and never straddle two. For example, 'FX' is found at offset 3, while 'XT' appears
    /// nowhere.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "datatypes_all", null, "dbs", "'CH'FX'TS'FL'TX'DA'TM'LB'BI'", typeof(PBString), PBModifier.None, "= \"'CH'FX'TS'FL'TX'DA'TM'LB'BI'\"")]
    [PBConstant]
    public static PBString datatypes_all = "'CH'FX'TS'FL'TX'DA'TM'LB'BI'";

    /// <summary>
    /// Uses a different layout from datatypes_all: each entry is an apostrophe followed by two
    /// codes written together. This list has one entry, pairing the string code CH with the text
    /// code TX.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "datatypes_extend", null, "dbs", "'CHTX", typeof(PBString), PBModifier.None, "= \"'CHTX\"")]
    [PBConstant]
    public static PBString datatypes_extend = "'CHTX";

    /// <summary>
    /// Has the same layout as datatypes_extend, with three entries: TXCH, FXFL and FLFX. Both FX
    /// and FL appear in each order, so a search must keep the two codes of an entry in sequence.
    /// Searching for the lone code FL would match two entries.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "datatypes_shrink", null, "dbs", "'TXCH'FXFL'FLFX", typeof(PBString), PBModifier.None, "= \"'TXCH'FXFL'FLFX\"")]
    [PBConstant]
    public static PBString datatypes_shrink = "'TXCH'FXFL'FLFX";

    /// <summary>
    /// All five name-length limits are 30. They are separate fields, so one object kind's limit can
    /// change without touching the others.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "maxindexnamelength", null, "dbs", 30, typeof(PBInt), PBModifier.None, "= 30")]
    [PBConstant]
    public static PBLong maxindexnamelength = 30;

    [PBVariable(VariableTypeKind.Shared, "maxtablenamelength", null, "dbs", 30, typeof(PBInt), PBModifier.None, "= 30")]
    [PBConstant]
    public static PBLong maxtablenamelength = 30;

    [PBVariable(VariableTypeKind.Shared, "maxcolumnnamelength", null, "dbs", 30, typeof(PBInt), PBModifier.None, "= 30")]
    [PBConstant]
    public static PBLong maxcolumnnamelength = 30;

    [PBVariable(VariableTypeKind.Shared, "maxfknamelength", null, "dbs", 30, typeof(PBInt), PBModifier.None, "= 30")]
    [PBConstant]
    public static PBLong maxfknamelength = 30;

    [PBVariable(VariableTypeKind.Shared, "maxviewnamelength", null, "dbs", 30, typeof(PBInt), PBModifier.None, "= 30")]
    [PBConstant]
    public static PBLong maxviewnamelength = 30;

    /// <summary>
    /// Each token is its field's name in upper case, framed by dollar signs. The C# names spell the
    /// trailing $ of the PowerBuilder name as _u0024_, because $ is not allowed in a C# identifier.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "tablename$", null, "dbs", "$TABLENAME$", typeof(PBString), PBModifier.None, "= \"$TABLENAME$\"")]
    [PBConstant]
    public static PBString tablename_u0024_ = "$TABLENAME$";

    [PBVariable(VariableTypeKind.Shared, "columnname$", null, "dbs", "$COLUMNNAME$", typeof(PBString), PBModifier.None, "= \"$COLUMNNAME$\"")]
    [PBConstant]
    public static PBString columnname_u0024_ = "$COLUMNNAME$";

    [PBVariable(VariableTypeKind.Shared, "columnnames$", null, "dbs", "$COLUMNNAMES$", typeof(PBString), PBModifier.None, "= \"$COLUMNNAMES$\"")]
    [PBConstant]
    public static PBString columnnames_u0024_ = "$COLUMNNAMES$";

    [PBVariable(VariableTypeKind.Shared, "indexname$", null, "dbs", "$INDEXNAME$", typeof(PBString), PBModifier.None, "= \"$INDEXNAME$\"")]
    [PBConstant]
    public static PBString indexname_u0024_ = "$INDEXNAME$";

    [PBVariable(VariableTypeKind.Shared, "newindexname$", null, "dbs", "$NEWINDEXNAME$", typeof(PBString), PBModifier.None, "= \"$NEWINDEXNAME$\"")]
    [PBConstant]
    public static PBString newindexname_u0024_ = "$NEWINDEXNAME$";

    [PBVariable(VariableTypeKind.Shared, "columndefinition$", null, "dbs", "$COLUMNDEFINITION$", typeof(PBString), PBModifier.None, "= \"$COLUMNDEFINITION$\"")]
    [PBConstant]
    public static PBString columndefinition_u0024_ = "$COLUMNDEFINITION$";

    [PBVariable(VariableTypeKind.Shared, "columndefinitions$", null, "dbs", "$COLUMNDEFINITIONS$", typeof(PBString), PBModifier.None, "= \"$COLUMNDEFINITIONS$\"")]
    [PBConstant]
    public static PBString columndefinitions_u0024_ = "$COLUMNDEFINITIONS$";

    [PBVariable(VariableTypeKind.Shared, "columnlist$", null, "dbs", "$COLUMNLIST$", typeof(PBString), PBModifier.None, "= \"$COLUMNLIST$\"")]
    [PBConstant]
    public static PBString columnlist_u0024_ = "$COLUMNLIST$";

    [PBVariable(VariableTypeKind.Shared, "statisticname$", null, "dbs", "$STATISTICNAME$", typeof(PBString), PBModifier.None, "= \"$STATISTICNAME$\"")]
    [PBConstant]
    public static PBString statisticname_u0024_ = "$STATISTICNAME$";

    [PBVariable(VariableTypeKind.Shared, "viewname$", null, "dbs", "$VIEWNAME$", typeof(PBString), PBModifier.None, "= \"$VIEWNAME$\"")]
    [PBConstant]
    public static PBString viewname_u0024_ = "$VIEWNAME$";

    [PBVariable(VariableTypeKind.Shared, "viewquery$", null, "dbs", "$VIEWQUERY$", typeof(PBString), PBModifier.None, "= \"$VIEWQUERY$\"")]
    [PBConstant]
    public static PBString viewquery_u0024_ = "$VIEWQUERY$";

    /// <summary>
    /// The sort-direction codes are the single letters A and D. The descending field is spelled
    /// desending.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "ascending", null, "dbs", "A", typeof(PBString), PBModifier.None, "= 'A'")]
    [PBConstant]
    public static PBString ascending = "A";

    [PBVariable(VariableTypeKind.Shared, "desending", null, "dbs", "D", typeof(PBString), PBModifier.None, "= 'D'")]
    [PBConstant]
    public static PBString desending = "D";

    /// <summary>
    /// The index operation codes run from -2 to -5. Being negative, they never equal any of the
    /// positive flag, datatype mode or statement values in this class.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "createindex", null, "dbs", -2, typeof(PBInt), PBModifier.None, "= - 2")]
    [PBConstant]
    public static PBLong createindex = -2;

    [PBVariable(VariableTypeKind.Shared, "recreateindex", null, "dbs", -3, typeof(PBInt), PBModifier.None, "= - 3")]
    [PBConstant]
    public static PBLong recreateindex = -3;

    [PBVariable(VariableTypeKind.Shared, "dropindex", null, "dbs", -4, typeof(PBInt), PBModifier.None, "= - 4")]
    [PBConstant]
    public static PBLong dropindex = -4;

    [PBVariable(VariableTypeKind.Shared, "renameindex", null, "dbs", -5, typeof(PBInt), PBModifier.None, "= - 5")]
    [PBConstant]
    public static PBLong renameindex = -5;

    /// <summary>
    /// The change flags 1 to 4 reuse the same numbers as dbdatatype_skip to dbdatatype_manual and
    /// as statementcreatetable to statementdropstat. A bare number such as 2 therefore does not
    /// tell which set it came from.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "flag_create", null, "dbs", 1, typeof(PBInt), PBModifier.None, "= 1")]
    [PBConstant]
    public static PBLong flag_create = 1;

    [PBVariable(VariableTypeKind.Shared, "flag_drop", null, "dbs", 2, typeof(PBInt), PBModifier.None, "= 2")]
    [PBConstant]
    public static PBLong flag_drop = 2;

    [PBVariable(VariableTypeKind.Shared, "flag_modify", null, "dbs", 3, typeof(PBInt), PBModifier.None, "= 3")]
    [PBConstant]
    public static PBLong flag_modify = 3;

    [PBVariable(VariableTypeKind.Shared, "flag_add", null, "dbs", 4, typeof(PBInt), PBModifier.None, "= 4")]
    [PBConstant]
    public static PBLong flag_add = 4;

    /// <summary>
    /// The three datatype handling modes are 1, 2 and 3, with no zero value, so a
    /// default-initialized PBLong of 0 matches none of them.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "dbdatatype_skip", null, "dbs", 1, typeof(PBInt), PBModifier.None, "= 1")]
    [PBConstant]
    public static PBLong dbdatatype_skip = 1;

    [PBVariable(VariableTypeKind.Shared, "dbdatatype_system", null, "dbs", 2, typeof(PBInt), PBModifier.None, "= 2")]
    [PBConstant]
    public static PBLong dbdatatype_system = 2;

    [PBVariable(VariableTypeKind.Shared, "dbdatatype_manual", null, "dbs", 3, typeof(PBInt), PBModifier.None, "= 3")]
    [PBConstant]
    public static PBLong dbdatatype_manual = 3;

    /// <summary>
    /// The database names are compared by value, and some values differ from their field names:
    /// init_db_mssql holds MSSQLSERVER and init_db_asa holds SYBASE.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "init_db_oracle", null, "dbs", "ORACLE", typeof(PBString), PBModifier.None, "= \"ORACLE\"")]
    [PBConstant]
    public static PBString init_db_oracle = "ORACLE";

    [PBVariable(VariableTypeKind.Shared, "init_db_rdb", null, "dbs", "RDB", typeof(PBString), PBModifier.None, "= \"RDB\"")]
    [PBConstant]
    public static PBString init_db_rdb = "RDB";

    [PBVariable(VariableTypeKind.Shared, "init_db_mssql", null, "dbs", "MSSQLSERVER", typeof(PBString), PBModifier.None, "= \"MSSQLSERVER\"")]
    [PBConstant]
    public static PBString init_db_mssql = "MSSQLSERVER";

    [PBVariable(VariableTypeKind.Shared, "init_db_asa", null, "dbs", "SYBASE", typeof(PBString), PBModifier.None, "= \"SYBASE\"")]
    [PBConstant]
    public static PBString init_db_asa = "SYBASE";

    [PBVariable(VariableTypeKind.Shared, "init_db_cache", null, "dbs", "CACHE", typeof(PBString), PBModifier.None, "= \"CACHE\"")]
    [PBConstant]
    public static PBString init_db_cache = "CACHE";

    /// <summary>
    /// The init parameter names are upper-case words. NOPARAMETER is one of these values alongside
    /// the real parameter names.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "init_parm_noparameter", null, "dbs", "NOPARAMETER", typeof(PBString), PBModifier.None, "= \"NOPARAMETER\"")]
    [PBConstant]
    public static PBString init_parm_noparameter = "NOPARAMETER";

    [PBVariable(VariableTypeKind.Shared, "init_parm_user", null, "dbs", "USER", typeof(PBString), PBModifier.None, "= \"USER\"")]
    [PBConstant]
    public static PBString init_parm_user = "USER";

    [PBVariable(VariableTypeKind.Shared, "init_parm_tablespace", null, "dbs", "TABLESPACE", typeof(PBString), PBModifier.None, "= \"TABLESPACE\"")]
    [PBConstant]
    public static PBString init_parm_tablespace = "TABLESPACE";

    [PBVariable(VariableTypeKind.Shared, "init_parm_indexspace", null, "dbs", "INDEXSPACE", typeof(PBString), PBModifier.None, "= \"INDEXSPACE\"")]
    [PBConstant]
    public static PBString init_parm_indexspace = "INDEXSPACE";

    [PBVariable(VariableTypeKind.Shared, "init_parm_tablethresholds", null, "dbs", "TABLETHRESHOLDS", typeof(PBString), PBModifier.None, "= \"TABLETHRESHOLDS\"")]
    [PBConstant]
    public static PBString init_parm_tablethresholds = "TABLETHRESHOLDS";

    [PBVariable(VariableTypeKind.Shared, "init_parm_indexthresholds", null, "dbs", "INDEXTHRESHOLDS", typeof(PBString), PBModifier.None, "= \"INDEXTHRESHOLDS\"")]
    [PBConstant]
    public static PBString init_parm_indexthresholds = "INDEXTHRESHOLDS";

    [PBVariable(VariableTypeKind.Shared, "init_parm_tablecompress", null, "dbs", "TABLECOMPRESS", typeof(PBString), PBModifier.None, "= \"TABLECOMPRESS\"")]
    [PBConstant]
    public static PBString init_parm_tablecompress = "TABLECOMPRESS";

    [PBVariable(VariableTypeKind.Shared, "init_parm_indexcompress", null, "dbs", "INDEXCOMPRESS", typeof(PBString), PBModifier.None, "= \"INDEXCOMPRESS\"")]
    [PBConstant]
    public static PBString init_parm_indexcompress = "INDEXCOMPRESS";

    [PBVariable(VariableTypeKind.Shared, "init_parm_indexrecoverable", null, "dbs", "INDEXRECOVERABLE", typeof(PBString), PBModifier.None, "= \"INDEXRECOVERABLE\"")]
    [PBConstant]
    public static PBString init_parm_indexrecoverable = "INDEXRECOVERABLE";

    [PBVariable(VariableTypeKind.Shared, "init_parm_filegrouptables", null, "dbs", "FILEGROUPTABLES", typeof(PBString), PBModifier.None, "= \"FILEGROUPTABLES\"")]
    [PBConstant]
    public static PBString init_parm_filegrouptables = "FILEGROUPTABLES";

    [PBVariable(VariableTypeKind.Shared, "init_parm_filegroupindices", null, "dbs", "FILEGROUPINDICES", typeof(PBString), PBModifier.None, "= \"FILEGROUPINDICES\"")]
    [PBConstant]
    public static PBString init_parm_filegroupindices = "FILEGROUPINDICES";

    /// <summary>
    /// Statement kinds 1 to 12 are consecutive. The view kinds below jump to 20 and 25, so 13 to 19
    /// and 21 to 24 are not defined in this class.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "statementcreatetable", null, "dbs", 1, typeof(PBInt), PBModifier.None, "= 1")]
    [PBConstant]
    public static PBLong statementcreatetable = 1;

    [PBVariable(VariableTypeKind.Shared, "statementaddcolumn", null, "dbs", 2, typeof(PBInt), PBModifier.None, "= 2")]
    [PBConstant]
    public static PBLong statementaddcolumn = 2;

    [PBVariable(VariableTypeKind.Shared, "statementupdatecolumn", null, "dbs", 3, typeof(PBInt), PBModifier.None, "= 3")]
    [PBConstant]
    public static PBLong statementupdatecolumn = 3;

    [PBVariable(VariableTypeKind.Shared, "statementdropstat", null, "dbs", 4, typeof(PBInt), PBModifier.None, "= 4")]
    [PBConstant]
    public static PBLong statementdropstat = 4;

    [PBVariable(VariableTypeKind.Shared, "statementdropidx", null, "dbs", 5, typeof(PBInt), PBModifier.None, "= 5")]
    [PBConstant]
    public static PBLong statementdropidx = 5;

    [PBVariable(VariableTypeKind.Shared, "statementmodifycolumn", null, "dbs", 6, typeof(PBInt), PBModifier.None, "= 6")]
    [PBConstant]
    public static PBLong statementmodifycolumn = 6;

    [PBVariable(VariableTypeKind.Shared, "statementcreateidx", null, "dbs", 7, typeof(PBInt), PBModifier.None, "= 7")]
    [PBConstant]
    public static PBLong statementcreateidx = 7;

    [PBVariable(VariableTypeKind.Shared, "statementidxother", null, "dbs", 8, typeof(PBInt), PBModifier.None, "= 8")]
    [PBConstant]
    public static PBLong statementidxother = 8;

    [PBVariable(VariableTypeKind.Shared, "statementtablecolother", null, "dbs", 9, typeof(PBInt), PBModifier.None, "= 9")]
    [PBConstant]
    public static PBLong statementtablecolother = 9;

    [PBVariable(VariableTypeKind.Shared, "statementidxident", null, "dbs", 10, typeof(PBInt), PBModifier.None, "= 10")]
    [PBConstant]
    public static PBLong statementidxident = 10;

    [PBVariable(VariableTypeKind.Shared, "statementrenameidx", null, "dbs", 11, typeof(PBInt), PBModifier.None, "= 11")]
    [PBConstant]
    public static PBLong statementrenameidx = 11;

    [PBVariable(VariableTypeKind.Shared, "statementcreatestat", null, "dbs", 12, typeof(PBInt), PBModifier.None, "= 12")]
    [PBConstant]
    public static PBLong statementcreatestat = 12;

    /// <summary>
    /// The view statement kinds sit apart from the table, column, index and statistic kinds 1 to
    /// 12: dropping a view is 20 and creating one is 25.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "statementdropview", null, "dbs", 20, typeof(PBInt), PBModifier.None, "= 20")]
    [PBConstant]
    public static PBLong statementdropview = 20;

    [PBVariable(VariableTypeKind.Shared, "statementcreateview", null, "dbs", 25, typeof(PBInt), PBModifier.None, "= 25")]
    [PBConstant]
    public static PBLong statementcreateview = 25;

    /// <summary>
    /// The index comparison results are 0, 3 and 4. Values 1 and 2 are not defined here.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "indexequal", null, "dbs", 0, typeof(PBInt), PBModifier.None, "= 0")]
    [PBConstant]
    public static PBLong indexequal = 0;

    [PBVariable(VariableTypeKind.Shared, "indexnotequal", null, "dbs", 3, typeof(PBInt), PBModifier.None, "= 3")]
    [PBConstant]
    public static PBLong indexnotequal = 3;

    [PBVariable(VariableTypeKind.Shared, "indexsimilar", null, "dbs", 4, typeof(PBInt), PBModifier.None, "= 4")]
    [PBConstant]
    public static PBLong indexsimilar = 4;

    /// <summary>
    /// The statistic results reuse the numbers of the index results, with 0 for equal and 3 for not
    /// equal. This class defines no similar value for statistics.
    /// </summary>
    [PBVariable(VariableTypeKind.Shared, "statisticequal", null, "dbs", 0, typeof(PBInt), PBModifier.None, "= 0")]
    [PBConstant]
    public static PBLong statisticequal = 0;

    [PBVariable(VariableTypeKind.Shared, "statisticnotequal", null, "dbs", 3, typeof(PBInt), PBModifier.None, "= 3")]
    [PBConstant]
    public static PBLong statisticnotequal = 3;

    /// <summary>
    /// Fires the constructor event only after base.create has finished, so handlers run on a fully
    /// created base object.
    /// </summary>
    [PBEvent("create")]
    public override void create() {
        base.create();
        // Runs any constructor event script defined for this object.
        TriggerEvent("constructor");
    }

    /// <summary>
    /// Fires the destructor event before base.destroy, so handlers still see the object before base
    /// teardown.
    /// </summary>
    [PBEvent("destroy")]
    public override void destroy() {
        TriggerEvent("destructor");
        base.destroy();
    }

    /// <summary>
    /// A new instance runs _init before it is returned.
    /// </summary>
    public c__dbs() {
        _init();
    }

    /// <summary>
    /// Converts a PBAny in one of two ways, depending on what the PBAny holds.
    /// </summary>
    public static explicit operator c__dbs(PBAny v) {
        // An unbounded any array is treated as serialized field data for a new instance.
        if (v.Value is PBUnboundedAnyArray) {
            PBUnboundedAnyArray a = (PBUnboundedAnyArray) v.Value;
            c__dbs o = new c__dbs();
            // The instance is returned only if FromUnboundedAnyArray reports a positive result. A
            // result of zero or below leads to null.
            if (o.FromUnboundedAnyArray(a) > 0) {
                return o;
            } else {
                // Callers get null, not a partly loaded object, when loading fails.
                return null;
            }
        } else {
            // Any other value is cast directly. A null value gives null, and a value of an
            // unrelated type makes the cast throw InvalidCastException.
            return (c__dbs) v.Value;
        }
    }
}
