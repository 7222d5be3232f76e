/*
 * Defines a PowerBuilder non-visual user object that carries two per-instance strings and a long
 * set of shared string constants. The constants hold Windows registry root names, section names,
 * entry names and accepted entry values. Construction runs _init, and the create and destroy
 * overrides fire the constructor and destructor events around the base lifecycle. An explicit
 * conversion turns a PBAny into an instance, either by filling a new object from an unbounded
 * array or by casting the wrapped value.
 */
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;

[PBGroup("reg", PBGroupType.UserObject, "", 
	"c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", 
	null, "sqdataserviceamor3")]
internal partial class c__reg : PBNonVisualObject
{
	/// <summary>
	/// Instance strings, so each c__reg object holds its own pair; both start as
	/// PBString.DefaultValue until something assigns them.
	/// </summary>
	public PBString user_app = PBString.DefaultValue;
	public PBString machine_app = PBString.DefaultValue;

	/// <summary>
	/// Every PBConstant field below is public static, so one PBString object is shared by all
	/// instances and all callers. These four hold registry root names as plain text.
	/// </summary>
	[PBConstant]
	public static PBString local_machine = new PBString("HKEY_LOCAL_MACHINE");
	[PBConstant]
	public static PBString current_user = new PBString("HKEY_CURRENT_USER");
	[PBConstant]
	public static PBString classes_root = new PBString("HKEY_CLASSES_ROOT");
	[PBConstant]
	public static PBString users = new PBString("HKEY_USERS");
	/// <summary>
	/// A full key path that spells out the local machine root as literal text rather than building
	/// it from local_machine, so changing local_machine leaves this path unchanged.
	/// </summary>
	[PBConstant]
	public static PBString app_paths = new PBString(@"HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths");
	/// <summary>
	/// Constants named section_ hold section names and those named entry_ hold key names. The
	/// entries declared after a section are grouped with it only by their order in this file.
	/// section_database is "Database" but entry_database is "database", so any lookup that is case
	/// sensitive treats them as different text.
	/// </summary>
	[PBConstant]
	public static PBString section_database = new PBString("Database");
	[PBConstant]
	public static PBString entry_dbtransfer = new PBString("DBTransfer");
	[PBConstant]
	public static PBString entry_dbms = new PBString("DBMS");
	[PBConstant]
	public static PBString entry_database = new PBString("database");
	[PBConstant]
	public static PBString entry_userid = new PBString("userId");
	[PBConstant]
	public static PBString entry_dbpass = new PBString("dbPass");
	[PBConstant]
	public static PBString entry_logid = new PBString("logId");
	[PBConstant]
	public static PBString entry_logpass = new PBString("logPass");
	[PBConstant]
	public static PBString entry_servername = new PBString("serverName");
	[PBConstant]
	public static PBString entry_dbparm = new PBString("dbParm");
	[PBConstant]
	public static PBString entry_lock = new PBString("lock");
	[PBConstant]
	public static PBString entry_righttrim = new PBString("RightTrim");
	[PBConstant]
	public static PBString entry_datetimefmt = new PBString("dateTimeFmt");
	[PBConstant]
	public static PBString entry_datefmt = new PBString("dateFmt");
	[PBConstant]
	public static PBString entry_timefmt = new PBString("timeFmt");
	[PBConstant]
	public static PBString entry_datetimemin = new PBString("dateTimeMin");
	[PBConstant]
	public static PBString entry_datetimemax = new PBString("dateTimeMax");
	[PBConstant]
	public static PBString entry_maxinvalues = new PBString("MaxInValues");
	[PBConstant]
	public static PBString entry_datemin = new PBString("dateMin");
	[PBConstant]
	public static PBString entry_datemax = new PBString("dateMax");
	[PBConstant]
	public static PBString entry_name = new PBString("name");
	[PBConstant]
	public static PBString entry_title = new PBString("title");
	[PBConstant]
	public static PBString entry_info1 = new PBString("Info1");
	[PBConstant]
	public static PBString entry_info2 = new PBString("Info2");
	[PBConstant]
	public static PBString entry_choosefrom = new PBString("ChooseFrom");
	[PBConstant]
	public static PBString entry_autochoosedelay = new PBString("AutoChooseDelay");
	[PBConstant]
	public static PBString entry_defaultselection = new PBString("DefaultSelection");
	[PBConstant]
	public static PBString entry_startreadtransaction = new PBString("StartReadTransaction");
	[PBConstant]
	public static PBString entry_startwritetransaction = new PBString("StartWriteTransaction");
	[PBConstant]
	public static PBString entry_blockfactor = new PBString("BlockFactor");
	[PBConstant]
	public static PBString entry_usecu = new PBString("UseCU");
	[PBConstant]
	public static PBString entry_trace = new PBString("Trace");
	[PBConstant]
	public static PBString entry_shorttimeout = new PBString("ShortTimeout");
	[PBConstant]
	public static PBString entry_standardtimeout = new PBString("StandardTimeout");
	[PBConstant]
	public static PBString entry_pingtable = new PBString("PingTable");
	[PBConstant]
	public static PBString entry_dbstablefilter = new PBString("DBS_TABLE_FILTER");
	/// <summary>
	/// Last entry name in the database group before the value constants start.
	/// </summary>
	[PBConstant]
	public static PBString entry_dbsection = new PBString("DbSection");
	/// <summary>
	/// The value_ strings from here to value_msaccess are uppercase identifiers. Several differ
	/// only by a trailing number or an ODBC suffix, such as ORACLE, ORACLE7 and ORACLEODBC.
	/// Comparing against them must use the whole string, because a prefix test on ORACLE would also
	/// match the other ORACLE variants.
	/// </summary>
	[PBConstant]
	public static PBString value_cacheodbc = new PBString("CACHEODBC");
	[PBConstant]
	public static PBString value_decodbc = new PBString("DECODBC");
	[PBConstant]
	public static PBString value_ingresodbc = new PBString("INGRESODBC");
	[PBConstant]
	public static PBString value_informixodbc = new PBString("INFORMIXODBC");
	[PBConstant]
	public static PBString value_informix = new PBString("INFORMIX");
	[PBConstant]
	public static PBString value_informix7 = new PBString("INFORMIX7");
	[PBConstant]
	public static PBString value_informix9 = new PBString("INFORMIX9");
	[PBConstant]
	public static PBString value_mssqlserver = new PBString("MSSQLSERVER");
	[PBConstant]
	public static PBString value_mssqlserverodbc = new PBString("MSSQLSERVERODBC");
	[PBConstant]
	public static PBString value_mssqlserver2005odbc = new PBString("MSSQLSERVER2005ODBC");
	[PBConstant]
	public static PBString value_rdbodbc = new PBString("RDBODBC");
	[PBConstant]
	public static PBString value_rdb60odbc = new PBString("RDB60ODBC");
	[PBConstant]
	public static PBString value_odbc = new PBString("ODBC");
	[PBConstant]
	public static PBString value_oracleodbc = new PBString("ORACLEODBC");
	[PBConstant]
	public static PBString value_oracle = new PBString("ORACLE");
	[PBConstant]
	public static PBString value_oracle7 = new PBString("ORACLE7");
	[PBConstant]
	public static PBString value_oracle8 = new PBString("ORACLE8");
	[PBConstant]
	public static PBString value_oracle83 = new PBString("ORACLE83");
	[PBConstant]
	public static PBString value_oracle9 = new PBString("ORACLE9");
	[PBConstant]
	public static PBString value_msaccess = new PBString("MSACCESS");
	/// <summary>
	/// From here on, sections for other parts of the program follow, each one trailed by its own
	/// entry names.
	/// </summary>
	[PBConstant]
	public static PBString section_layoutchanger = new PBString("LayoutChanger");
	[PBConstant]
	public static PBString entry_programtostart = new PBString("ProgramToStart");
	[PBConstant]
	public static PBString entry_inifile = new PBString("IniFile");
	[PBConstant]
	public static PBString section_application = new PBString("Application");
	[PBConstant]
	public static PBString entry_deflib = new PBString("DefLib");
	[PBConstant]
	public static PBString entry_workingdir = new PBString("WorkingDir");
	[PBConstant]
	public static PBString section_general = new PBString("General");
	[PBConstant]
	public static PBString entry_restorereports = new PBString("RestoreReports");
	[PBConstant]
	public static PBString entry_reportdir = new PBString("ReportDir");
	[PBConstant]
	public static PBString section_slider = new PBString("Slider");
	[PBConstant]
	public static PBString entry_opened = new PBString("Opened");
	[PBConstant]
	public static PBString entry_width = new PBString("Width");
	[PBConstant]
	public static PBString section_fifi = new PBString("Fifi");
	[PBConstant]
	public static PBString entry_scope = new PBString("Scope");
	[PBConstant]
	public static PBString entry_kind = new PBString("Kind");
	/// <summary>
	/// section_find and entry_find hold the same text. So do section_debug with entry_debug and
	/// section_log with entry_log. Which role one plays depends only on the argument position it is
	/// passed in.
	/// </summary>
	[PBConstant]
	public static PBString section_find = new PBString("Find");
	[PBConstant]
	public static PBString entry_find = new PBString("Find");
	[PBConstant]
	public static PBString entry_compare = new PBString("Compare");
	[PBConstant]
	public static PBString entry_section = new PBString("Section");
	[PBConstant]
	public static PBString entry_direction = new PBString("Direction");
	[PBConstant]
	public static PBString entry_matchcase = new PBString("MatchCase");
	[PBConstant]
	public static PBString section_settings = new PBString("Settings");
	[PBConstant]
	public static PBString entry_lastuser = new PBString("LastUser");
	[PBConstant]
	public static PBString section_debug = new PBString("Debug");
	[PBConstant]
	public static PBString entry_debug = new PBString("Debug");
	[PBConstant]
	public static PBString entry_traceinclusiv = new PBString("TraceInclusiv");
	[PBConstant]
	public static PBString entry_traceprocedures = new PBString("TraceProcedures");
	[PBConstant]
	public static PBString entry_options = new PBString("Options");
	[PBConstant]
	public static PBString entry_viewer = new PBString("Viewer");
	/// <summary>
	/// value_all is the single character "*". The flag values after it are all uppercase, so stored
	/// text written in another case will not compare equal unless callers normalize it first.
	/// </summary>
	[PBConstant]
	public static PBString value_all = new PBString("*");
	[PBConstant]
	public static PBString value_yes = new PBString("YES");
	[PBConstant]
	public static PBString value_no = new PBString("NO");
	[PBConstant]
	public static PBString value_on = new PBString("ON");
	[PBConstant]
	public static PBString value_off = new PBString("OFF");
	[PBConstant]
	public static PBString value_append = new PBString("APPEND");
	[PBConstant]
	public static PBString value_replace = new PBString("REPLACE");
	[PBConstant]
	public static PBString entry_promptforrecorddelete = new PBString("PromptForRecordDelete");
	[PBConstant]
	public static PBString section_colors = new PBString("Colors");
	[PBConstant]
	public static PBString entry_normaltext = new PBString("NormalText");
	[PBConstant]
	public static PBString entry_normalbackground = new PBString("NormalBackground");
	[PBConstant]
	public static PBString entry_requiredstext = new PBString("RequiredsText");
	[PBConstant]
	public static PBString entry_requiredsbackground = new PBString("RequiredsBackground");
	[PBConstant]
	public static PBString entry_currentrowtext = new PBString("CurrentRowText");
	[PBConstant]
	public static PBString entry_currentrowbackground = new PBString("CurrentRowBackground");
	[PBConstant]
	public static PBString entry_protectedtext = new PBString("ProtectedText");
	[PBConstant]
	public static PBString entry_protectedbackground = new PBString("ProtectedBackground");
	[PBConstant]
	public static PBString section_log = new PBString("Log");
	[PBConstant]
	public static PBString entry_log = new PBString("Log");
	[PBConstant]
	public static PBString entry_logon = new PBString("LogOn");
	[PBConstant]
	public static PBString entry_filename = new PBString("FileName");
	[PBConstant]
	public static PBString entry_filemodus = new PBString("FileModus");
	/// <summary>
	/// Has no section_, entry_ or value_ prefix, so its role is not fixed by its name the way the
	/// others are.
	/// </summary>
	[PBConstant]
	public static PBString applicationlanguage = new PBString("ApplicationLanguage");

	/// <summary>
	/// Runs _init on every construction with new. That includes the instance the explicit operator
	/// creates before filling it from an array.
	/// </summary>
	public c__reg()
	{
		_init();
	}

	/// <summary>
	/// Empty event handler; calling it has no effect.
	/// </summary>
	[PBEvent("documentation")]
	public virtual void documentation()
	{
	}

	/// <summary>
	/// Base creation runs first, so a constructor event handler sees the base object already set
	/// up.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
		base.create();
		// The event name is passed as a string; a misspelled name would not match the constructor
		// event.
		this.TriggerEvent(new PBString("constructor"));
	}

	/// <summary>
	/// Reverse order of create: the destructor event fires while the base object is still intact,
	/// and only then is it torn down.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy()
	{
		this.TriggerEvent(new PBString("destructor"));
		base.destroy();
	}

	/// <summary>
	/// Handles two cases. If the PBAny wraps a PBUnboundedAnyArray, a new instance is built and
	/// filled from it. Any other wrapped value is cast directly, which yields null for a null value
	/// and throws InvalidCastException for a value of an unrelated type.
	/// </summary>
	public static   explicit operator c__reg (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
            c__reg result = new c__reg();
			// A positive return from FromUnboundedAnyArray counts as success. For example, a
			// return of 0 or -1 discards the new, possibly partly filled object and gives the
			// caller null instead of an exception.
			if (result.FromUnboundedAnyArray(arr) > 0)
                return result;
            else
                return null;
		}

		// Reached only when the wrapped value is not an array. An existing c__reg passes through
		// as the same reference, with no copy made.
		return (c__reg)v.Value;

	}
}
