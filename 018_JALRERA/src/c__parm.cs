/*
 * Defines a PowerBuilder non-visual object holding named constants: numeric codes, "*" values and
 * string keys grouped as section and entry names. The create and destroy events fire the object's
 * constructor and destructor events around the base setup and teardown. An explicit conversion
 * turns a PBAny into a c__parm, either by filling a new instance from an unbounded any-array or by
 * a direct cast.
 */
using Sybase.PowerBuilder;

[global::Sybase.PowerBuilder.PBGroupAttribute("parm", (global::Sybase.PowerBuilder.PBGroupType)2, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__parm : PBNonVisualObject {
	/// <summary>
	/// The pi_ codes are PBLong values converted from PBInt literals 1 to 4, while data_section
	/// uses -1, outside that range.
	/// </summary>
	[PBConstantAttribute]
	public static PBLong pi_section = (PBLong)new PBInt(1);
	[PBConstantAttribute]
	public static PBLong pi_parm = (PBLong)new PBInt(2);
	[PBConstantAttribute]
	public static PBLong pi_parm_edit = (PBLong)new PBInt(3);
	[PBConstantAttribute]
	public static PBLong pi_parm_option = (PBLong)new PBInt(4);
	[PBConstantAttribute]
	public static PBLong data_section = (PBLong)new PBInt(-1);
	/// <summary>
	/// The five all_ constants each hold the same one-character string "*".
	/// </summary>
	[PBConstantAttribute]
	public static PBString all_apps = new PBString("*");
	[PBConstantAttribute]
	public static PBString all_clients = new PBString("*");
	[PBConstantAttribute]
	public static PBString all_users = new PBString("*");
	[PBConstantAttribute]
	public static PBString all_parms = new PBString("*");
	[PBConstantAttribute]
	public static PBString all_sections = new PBString("*");
	/// <summary>
	/// Access levels are 0, 1 and 2; per_yes and per_no further down are 1 and 0.
	/// </summary>
	[PBConstantAttribute]
	public static PBInt access_superadmin = new PBInt(0);
	[PBConstantAttribute]
	public static PBInt access_admin = new PBInt(1);
	[PBConstantAttribute]
	public static PBInt access_user = new PBInt(2);
	[PBConstantAttribute]
	public static PBInt per_yes = new PBInt(1);
	[PBConstantAttribute]
	public static PBInt per_no = new PBInt(0);
	[PBConstantAttribute]
	public static PBString system_app = new PBString("SYS");
	/// <summary>
	/// The @ prefix is needed because default is a C# keyword.
	/// </summary>
	[PBConstantAttribute]
	public static PBString @default = new PBString("*default*");
	/// <summary>
	/// Section names are upper-case strings, while entry names use mixed case; they are separate
	/// constants even where the text overlaps, as with section_log and entry_log.
	/// </summary>
	[PBConstantAttribute]
	public static PBString section_system = new PBString("SYSTEM");
	[PBConstantAttribute]
	public static PBString entry_admingroup = new PBString("Administrator-Gruppe");
	[PBConstantAttribute]
	public static PBString section_archivierung = new PBString("ARCHIVIERUNG");
	[PBConstantAttribute]
	public static PBString entry_indexfiledefine = new PBString("Index File Define");
	[PBConstantAttribute]
	public static PBString section_autosearchdialog = new PBString("AutoSearchDialog");
	[PBConstantAttribute]
	public static PBString section_general = new PBString("GENERAL");
	[PBConstantAttribute]
	public static PBString entry_promptforrecorddelete = new PBString("PromptForRecordDelete");
	[PBConstantAttribute]
	public static PBString entry_promptforcloseapp = new PBString("PromptForCloseApp");
	[PBConstantAttribute]
	public static PBString entry_language = new PBString("Language");
	[PBConstantAttribute]
	public static PBString entry_pdfdir = new PBString("PdfDir");
	[PBConstantAttribute]
	public static PBString entry_exportdir = new PBString("ExportDir");
	[PBConstantAttribute]
	public static PBString entry_queuespabloplaner = new PBString("Queues Pabloplaner");
	[PBConstantAttribute]
	public static PBString section_export = new PBString("EXPORT");
	[PBConstantAttribute]
	public static PBString entry_kindofexport = new PBString("KindOfExport");
	[PBConstantAttribute]
	public static PBString entry_actionafterexport = new PBString("ActionAfterExport");
	[PBConstantAttribute]
	public static PBString section_colors = new PBString("COLORS");
	[PBConstantAttribute]
	public static PBString entry_normaltext = new PBString("NormalText");
	[PBConstantAttribute]
	public static PBString entry_normalbackground = new PBString("NormalBackground");
	[PBConstantAttribute]
	public static PBString entry_requiredstext = new PBString("RequiredsText");
	[PBConstantAttribute]
	public static PBString entry_requiredsbackground = new PBString("RequiredsBackground");
	[PBConstantAttribute]
	public static PBString entry_currentrowtext = new PBString("CurrentRowText");
	[PBConstantAttribute]
	public static PBString entry_currentrowbackground = new PBString("CurrentRowBackground");
	[PBConstantAttribute]
	public static PBString entry_protectedtext = new PBString("ProtectedText");
	[PBConstantAttribute]
	public static PBString entry_protectedbackground = new PBString("ProtectedBackground");
	[PBConstantAttribute]
	public static PBString entry_headertext = new PBString("HeaderText");
	[PBConstantAttribute]
	public static PBString entry_headerbackground = new PBString("HeaderBackground");
	[PBConstantAttribute]
	public static PBString section_log = new PBString("LOG");
	[PBConstantAttribute]
	public static PBString entry_log = new PBString("Log");
	[PBConstantAttribute]
	public static PBString entry_logon = new PBString("LogOn");
	[PBConstantAttribute]
	public static PBString entry_filename = new PBString("Filename");
	[PBConstantAttribute]
	public static PBString entry_filemodus = new PBString("FileModus");
	[PBConstantAttribute]
	public static PBString section_mail = new PBString("MAIL");
	[PBConstantAttribute]
	public static PBString entry_host = new PBString("Host");
	[PBConstantAttribute]
	public static PBString entry_mailfrom = new PBString("MailFrom");
	/// <summary>
	/// entry_user, entry_pass and entry_port hold HostUser, HostPass and HostPort, so these field
	/// names do not match their strings.
	/// </summary>
	[PBConstantAttribute]
	public static PBString entry_user = new PBString("HostUser");
	[PBConstantAttribute]
	public static PBString entry_pass = new PBString("HostPass");
	[PBConstantAttribute]
	public static PBString entry_hosttype = new PBString("HostType");
	[PBConstantAttribute]
	public static PBString entry_port = new PBString("HostPort");
	[PBConstantAttribute]
	public static PBString entry_authtype = new PBString("HostAuthtype");
	[PBConstantAttribute]
	public static PBString entry_mailobject = new PBString("MailObject");

	[PBEventAttribute("create")]
	override public void create()
	{
		// base.create runs first, so the object is set up before any constructor handler runs.
		base.create();
		this.TriggerEvent((PBString)"constructor");
		return;
	}

	[PBEventAttribute("destroy")]
	override public void destroy()
	{
		// The destructor event fires before base.destroy, while the object is still intact.
		this.TriggerEvent((PBString)"destructor");
		base.destroy();
		return;
	}

	/// <summary>
	/// A PBAny holding an unbounded any-array yields a new c__parm if FromUnboundedAnyArray returns
	/// more than 0, otherwise null. A PBAny holding a c__parm returns that object, a null Value
	/// gives null, and any other value makes the cast throw.
	/// </summary>
	public static explicit operator c__parm(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			c__parm toret = new c__parm();
			// The new instance is dropped when the fill reports 0 or less.
			if (toret.FromUnboundedAnyArray((Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value) > 0)
				return toret;
			else return null;
		}
		else
			return (c__parm)v.Value;
	}
	/// <summary>
	/// The array conversion above also goes through this constructor, so _init runs before
	/// FromUnboundedAnyArray.
	/// </summary>
	public c__parm() { _init(); }
}
