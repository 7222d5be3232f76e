/*
 * Collects the XML vocabulary that the code works with. It has node and element name strings,
 * value strings such as RowaInputRequest, and three PBLong result codes. The static constructor
 * assigns every field. The type also carries the standard create/destroy events and a PBAny
 * conversion.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_rowaxml", PBGroupType.GLOBAL, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\rowa.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_rowaxml : PBNonVisualObject {
	[PBEvent("create")]
	public override void create() { // Event: create
		base.create();
		this.TriggerEvent("constructor");
	}

	[PBEvent("destroy")]
	public override void destroy() { // Event: destroy
		this.TriggerEvent("destructor");
		base.destroy();
	}

	public c__mwi_rowaxml() {
		_init();
	}

	public static explicit operator c__mwi_rowaxml(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			PBUnboundedAnyArray val = (PBUnboundedAnyArray)v.Value;
			c__mwi_rowaxml obj = new c__mwi_rowaxml();
			if (obj.FromUnboundedAnyArray(val) > 0) {
				return obj;
			}
			return null;
		}
		return (c__mwi_rowaxml)v.Value;
	}

	/// <summary>
	/// XML names are case-sensitive, so these strings must match the document's spelling exactly,
	/// for example Pack, not pack. The three node__ fields are Pack, Response and Return.
	/// </summary>
	[PBConstant]
	public static PBString node__pack;

	[PBConstant]
	public static PBString node__response;

	[PBConstant]
	public static PBString node__return;

	/// <summary>
	/// The eleven element__ fields give element names, from ArticleId to Uni. Each uses the same
	/// PascalCase spelling as the XML it names.
	/// </summary>
	[PBConstant]
	public static PBString element__articleid;

	[PBConstant]
	public static PBString element__articlename;

	[PBConstant]
	public static PBString element__dosageform;

	[PBConstant]
	public static PBString element__handling;

	[PBConstant]
	public static PBString element__handlingmsg;

	[PBConstant]
	public static PBString element__lagfak;

	[PBConstant]
	public static PBString element__msg;

	[PBConstant]
	public static PBString element__ordernumber;

	[PBConstant]
	public static PBString element__status;

	[PBConstant]
	public static PBString element__type;

	[PBConstant]
	public static PBString element__uni;

	/// <summary>
	/// value__error, value__ok and value__renamefile are numeric, unlike the other value__ fields.
	/// They hold -1, 1 and 2, so error is the only negative code, and a test such as &gt; 0 accepts
	/// both ok and renamefile.
	/// </summary>
	[PBConstant]
	public static PBLong value__error;

	[PBConstant]
	public static PBLong value__ok;

	[PBConstant]
	public static PBLong value__renamefile;

	/// <summary>
	/// Eleven value__ strings follow. Seven are tokens such as Allowed or NoExpiryDate, and four
	/// are names beginning with Rowa.
	/// </summary>
	[PBConstant]
	public static PBString value__allowed;

	[PBConstant]
	public static PBString value__completed;

	[PBConstant]
	public static PBString value__incomplete;

	[PBConstant]
	public static PBString value__invalidstocklocation;

	[PBConstant]
	public static PBString value__nobatchnumber;

	[PBConstant]
	public static PBString value__noexpirydate;

	[PBConstant]
	public static PBString value__rejected;

	[PBConstant]
	public static PBString value__rowaincompleteoutputs;

	[PBConstant]
	public static PBString value__rowainputfinished;

	[PBConstant]
	public static PBString value__rowainputrequest;

	[PBConstant]
	public static PBString value__rowaoutputrequestmessage;

	/// <summary>
	/// Assigns every field exactly once. The order of the assignments does not matter, because no
	/// value is computed from another.
	/// </summary>
	static c__mwi_rowaxml() {
		node__pack = (PBString)"Pack";
		node__response = (PBString)"Response";
		node__return = (PBString)"Return";
		element__articleid = (PBString)"ArticleId";
		element__articlename = (PBString)"ArticleName";
		element__dosageform = (PBString)"DosageForm";
		element__handling = (PBString)"Handling";
		element__handlingmsg = (PBString)"HandlingMsg";
		element__lagfak = (PBString)"Lagfak";
		element__msg = (PBString)"Msg";
		element__ordernumber = (PBString)"OrderNumber";
		element__status = (PBString)"Status";
		element__type = (PBString)"Type";
		element__uni = (PBString)"Uni";
		// The parentheses are required. Without them C# would read (PBLong)-1 as PBLong minus 1,
		// not as a cast of the literal -1.
		value__error = (PBLong)(-1);
		value__ok = (PBLong)1;
		value__renamefile = (PBLong)2;
		value__allowed = (PBString)"Allowed";
		value__completed = (PBString)"Completed";
		value__incomplete = (PBString)"Incomplete";
		value__invalidstocklocation = (PBString)"InvalidStockLocation";
		value__nobatchnumber = (PBString)"NoBatchNumber";
		value__noexpirydate = (PBString)"NoExpiryDate";
		value__rejected = (PBString)"Rejected";
		value__rowaincompleteoutputs = (PBString)"RowaIncompleteOutputs";
		value__rowainputfinished = (PBString)"RowaInputFinished";
		value__rowainputrequest = (PBString)"RowaInputRequest";
		value__rowaoutputrequestmessage = (PBString)"RowaOutputRequestMessage";
	}
}
