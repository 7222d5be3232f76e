/*
 * Holds a fixed set of shared named values, grouped by name prefix into integer codes, object-type
 * strings, single-character unit codes and plain text strings. They are public static fields, so
 * callers read them without making an instance. The class also carries the object lifecycle: the
 * constructor runs _init, create calls the base and then raises the constructor event, and destroy
 * raises the destructor event before handing back to the base. An explicit conversion turns a
 * PBAny into an instance, either by filling a new object from an unbounded array or by a direct
 * cast.
 */
using Sybase.PowerBuilder;

[PBGroup("dw", PBGroupType.Module, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__dw
	: PBNonVisualObject
{
	/// <summary>
	/// Its body is empty, so raising the documentation event here does nothing and returns at once.
	/// </summary>
	[PBEvent("documentation")]
	public virtual void documentation ()
	{
	}

	/// <summary>
	/// Because create is an override, the base version must still run; dropping the base.create
	/// call would skip whatever the base class does before the event fires.
	/// </summary>
	[PBEvent("create")]
	public override void create ()
	{
		// Base setup runs first so the object is ready before any constructor handler sees it;
		// moving the trigger above this line would let handlers run on a half-built object.
		base.create ();
		this.TriggerEvent (new PBString ("constructor"));
	}

	[PBEvent("destroy")]
	public override void destroy ()
	{
		// The destructor event is raised while the object is still whole, before base teardown;
		// this is the reverse of create, where the event follows the base call.
		this.TriggerEvent (new PBString ("destructor"));
		// Base teardown comes last, so nothing it does runs ahead of the destructor handlers.
		base.destroy ();
	}

	/// <summary>
	/// Building an instance runs only _init; it does not call create, so this step alone does not
	/// raise the constructor event.
	/// </summary>
	public c__dw () 
	{
		 _init ();
	}

	/// <summary>
	/// Conversion from PBAny takes one of two paths, picked by the runtime type of v.Value: an
	/// unbounded array is copied into a fresh instance, and anything else is cast directly.
	/// </summary>
	public static explicit operator c__dw (PBAny v) 
	{
		// A PBAny holding a PBUnboundedAnyArray is not itself a c__dw, so a plain cast would fail;
		// the object is rebuilt from the array instead.
		if (v.Value is PBUnboundedAnyArray) {
			var tmp = (PBUnboundedAnyArray) v.Value;
			// Each conversion makes a new object, so a result built here never shares state with
			// another converted value.
			var tmp0 = new c__dw();
			// Only a result above zero counts as success; zero or a negative result drops the
			// filled object.
			if (tmp0.FromUnboundedAnyArray(tmp) > 0) {
				return tmp0;
			}
			// A failed fill returns null rather than throwing, so callers must check for null on
			// this path.
			return null;
		}
		// Any other value takes a plain reference cast: a null Value gives null, and a value of
		// another type throws InvalidCastException.
		return ((c__dw) v.Value);
	}

	/// <summary>
	/// The group from first_ to nextpage runs 1 through 6 with no gaps, so each value is distinct
	/// within it. The attribute records the declared type as PBInt and the initializer text as "=
	/// 1". The field itself is a PBLong widened by cast from PBInt(1), so it still holds 1.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "first_", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong first_ = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "priorpage", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong priorpage = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "prior_", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong prior_ = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "next_", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong next_ = ((PBLong) new PBInt (4));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "last_", null, "dw", 5, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 5")]
	[PBConstant()]
	public static PBLong last_ = ((PBLong) new PBInt (5));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "nextpage", null, "dw", 6, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 6")]
	[PBConstant()]
	public static PBLong nextpage = ((PBLong) new PBInt (6));

	/// <summary>
	/// The group from char to numberstring runs 1 to 10, but char and string both hold 1. A
	/// comparison cannot tell those two apart, and both also equal first_ in value. Because the
	/// groups overlap, a comparison only means something within its own group.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "char", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong @char = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "string", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong @string = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "date", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong date = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "datetime", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong datetime = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "decimal", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong @decimal = ((PBLong) new PBInt (4));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "number", null, "dw", 5, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 5")]
	[PBConstant()]
	public static PBLong number = ((PBLong) new PBInt (5));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "time", null, "dw", 6, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 6")]
	[PBConstant()]
	public static PBLong time = ((PBLong) new PBInt (6));

	/// <summary>
	/// The @ prefix is needed because long is a C# keyword; the stored value is 7, widened from
	/// PBInt to PBLong.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "long", null, "dw", 7, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 7")]
	[PBConstant()]
	public static PBLong @long = ((PBLong) new PBInt (7));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ulong", null, "dw", 8, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 8")]
	[PBConstant()]
	public static PBLong @ulong = ((PBLong) new PBInt (8));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "real", null, "dw", 9, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 9")]
	[PBConstant()]
	public static PBLong real = ((PBLong) new PBInt (9));

	/// <summary>
	/// numberstring closes the group at 10, the highest code in it.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "numberstring", null, "dw", 10, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 10")]
	[PBConstant()]
	public static PBLong numberstring = ((PBLong) new PBInt (10));

	/// <summary>
	/// Five ps_ names share 0: ps_freeform, ps_form, ps_group, ps_query and ps_tabular. A value of
	/// 0 therefore cannot show which of them was meant. The rest run 1 to 5 and then 8 and 9,
	/// leaving 6 and 7 unassigned in this group.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_freeform", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong ps_freeform = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_form", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong ps_form = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_group", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong ps_group = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_query", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong ps_query = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_tabular", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong ps_tabular = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_grid", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong ps_grid = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_label", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong ps_label = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_graph", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong ps_graph = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_crosstab", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong ps_crosstab = ((PBLong) new PBInt (4));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_composite", null, "dw", 5, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 5")]
	[PBConstant()]
	public static PBLong ps_composite = ((PBLong) new PBInt (5));

	/// <summary>
	/// ps_tree jumps to 8. A range check such as value &lt;= ps_composite would take in every ps_
	/// name up to 5 but neither this one nor ps_treegrid at 9.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_tree", null, "dw", 8, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 8")]
	[PBConstant()]
	public static PBLong ps_tree = ((PBLong) new PBInt (8));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ps_treegrid", null, "dw", 9, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 9")]
	[PBConstant()]
	public static PBLong ps_treegrid = ((PBLong) new PBInt (9));

	/// <summary>
	/// The sm_ group starts at 1, not 0, so a zero default matches none of its four names.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "sm_none", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong sm_none = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "sm_single", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong sm_single = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "sm_multiple", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong sm_multiple = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "sm_extended", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong sm_extended = ((PBLong) new PBInt (4));

	/// <summary>
	/// Border codes run 0 to 6 in order, with bordernone at 0, so a zero default equals bordernone.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "bordernone", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong bordernone = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "bordershadow", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong bordershadow = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "borderrect", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong borderrect = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "borderresize", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong borderresize = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "borderline", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong borderline = ((PBLong) new PBInt (4));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "border3dlowered", null, "dw", 5, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 5")]
	[PBConstant()]
	public static PBLong border3dlowered = ((PBLong) new PBInt (5));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "border3draised", null, "dw", 6, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 6")]
	[PBConstant()]
	public static PBLong border3draised = ((PBLong) new PBInt (6));

	/// <summary>
	/// Only two bg_ values exist, 0 and 1; bg_opaque is the one a zero default matches.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "bg_opaque", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong bg_opaque = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "bg_transparent", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong bg_transparent = ((PBLong) new PBInt (1));

	/// <summary>
	/// These edit style codes run 1 to 6, so, as with the sm_ group, no name here is 0. This dddw
	/// is a separate value from the dddw_ load states below, despite the shared prefix.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "dddw", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong dddw = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ddlb", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong ddlb = ((PBLong) new PBInt (2));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "edit", null, "dw", 3, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 3")]
	[PBConstant()]
	public static PBLong edit = ((PBLong) new PBInt (3));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "editmask", null, "dw", 4, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 4")]
	[PBConstant()]
	public static PBLong editmask = ((PBLong) new PBInt (4));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "radiobuttons", null, "dw", 5, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 5")]
	[PBConstant()]
	public static PBLong radiobuttons = ((PBLong) new PBInt (5));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "checkbox", null, "dw", 6, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 6")]
	[PBConstant()]
	public static PBLong checkbox = ((PBLong) new PBInt (6));

	/// <summary>
	/// Each ot_ string is built once and shared by every reader of the static field, and each text
	/// matches the part of its field name after ot_, except ot_roundrect.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_bitmap", null, "dw", "bitmap", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""bitmap""")]
	[PBConstant()]
	public static PBString ot_bitmap = new PBString ("bitmap");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_button", null, "dw", "button", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""button""")]
	[PBConstant()]
	public static PBString ot_button = new PBString ("button");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_column", null, "dw", "column", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""column""")]
	[PBConstant()]
	public static PBString ot_column = new PBString ("column");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_compute", null, "dw", "compute", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""compute""")]
	[PBConstant()]
	public static PBString ot_compute = new PBString ("compute");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_datawindow", null, "dw", "datawindow", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""datawindow""")]
	[PBConstant()]
	public static PBString ot_datawindow = new PBString ("datawindow");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_ellipse", null, "dw", "ellipse", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""ellipse""")]
	[PBConstant()]
	public static PBString ot_ellipse = new PBString ("ellipse");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_graph", null, "dw", "graph", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""graph""")]
	[PBConstant()]
	public static PBString ot_graph = new PBString ("graph");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_groupbox", null, "dw", "groupbox", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""groupbox""")]
	[PBConstant()]
	public static PBString ot_groupbox = new PBString ("groupbox");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_line", null, "dw", "line", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""line""")]
	[PBConstant()]
	public static PBString ot_line = new PBString ("line");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_ole", null, "dw", "ole", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""ole""")]
	[PBConstant()]
	public static PBString ot_ole = new PBString ("ole");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_rectangle", null, "dw", "rectangle", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""rectangle""")]
	[PBConstant()]
	public static PBString ot_rectangle = new PBString ("rectangle");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_report", null, "dw", "report", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""report""")]
	[PBConstant()]
	public static PBString ot_report = new PBString ("report");

	/// <summary>
	/// Value and name differ here: the text is roundrectangle, not roundrect, so refer to the field
	/// rather than writing the name as text.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_roundrect", null, "dw", "roundrectangle", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""roundrectangle""")]
	[PBConstant()]
	public static PBString ot_roundrect = new PBString ("roundrectangle");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_tableblob", null, "dw", "tableblob", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""tableblob""")]
	[PBConstant()]
	public static PBString ot_tableblob = new PBString ("tableblob");

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "ot_text", null, "dw", "text", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= ""text""")]
	[PBConstant()]
	public static PBString ot_text = new PBString ("text");

	/// <summary>
	/// The unit_ values are the single characters '0' to '3', held as PBChar, while the attribute
	/// names PBString as the type; the digit is a character, so '0' is not the number 0.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "unit_pb", null, "dw", @"0", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= '0'")]
	[PBConstant()]
	public static PBChar unit_pb = new PBChar ('0');

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "unit_pixels", null, "dw", @"1", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= '1'")]
	[PBConstant()]
	public static PBChar unit_pixels = new PBChar ('1');

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "unit_1000inch", null, "dw", @"2", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= '2'")]
	[PBConstant()]
	public static PBChar unit_1000inch = new PBChar ('2');

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "unit_1000cm", null, "dw", @"3", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= '3'")]
	[PBConstant()]
	public static PBChar unit_1000cm = new PBChar ('3');

	/// <summary>
	/// mode_ codes run 0 to 2, with mode_nomode at 0, so a zero default reads as mode_nomode.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "mode_nomode", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong mode_nomode = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "mode_itemerror", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong mode_itemerror = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "mode_itemchanged", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong mode_itemchanged = ((PBLong) new PBInt (2));

	/// <summary>
	/// The dddw_ load states run 0 to 2; dddw_notloaded is 0, so a zero default reads as
	/// dddw_notloaded.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "dddw_notloaded", null, "dw", 0, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 0")]
	[PBConstant()]
	public static PBLong dddw_notloaded = ((PBLong) new PBInt (0));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "dddw_singleloaded", null, "dw", 1, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 1")]
	[PBConstant()]
	public static PBLong dddw_singleloaded = ((PBLong) new PBInt (1));

	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "dddw_fullyloaded", null, "dw", 2, typeof(PBInt), (Sybase.PowerBuilder.PBModifier.None), @"= 2")]
	[PBConstant()]
	public static PBLong dddw_fullyloaded = ((PBLong) new PBInt (2));

	/// <summary>
	/// The value ends in an underscore, so appending a suffix such as 2 yields ln_sortmarker_2 with
	/// the prefix intact.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "sortmarker", null, "dw", @"ln_sortmarker_", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= 'ln_sortmarker_'")]
	[PBConstant()]
	public static PBString sortmarker = new PBString ("ln_sortmarker_");

	/// <summary>
	/// The text is stored with a capital first letter, and the attribute's last argument repeats
	/// the initializer as text, so change both together when editing the wording.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "seite", null, "dw", "Seite", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= 'Seite'")]
	[PBConstant()]
	public static PBString seite = new PBString ("Seite");

	/// <summary>
	/// This field follows the same pattern as seite: a PBString built once and shared by all
	/// readers of the static field, with the attribute's text kept in step with the initializer.
	/// </summary>
	[PBVariable((Sybase.PowerBuilder.VariableTypeKind.ServerVariable), "datensatz", null, "dw", "Datensatz", typeof(PBString), (Sybase.PowerBuilder.PBModifier.None), @"= 'Datensatz'")]
	[PBConstant()]
	public static PBString datensatz = new PBString ("Datensatz");

}
