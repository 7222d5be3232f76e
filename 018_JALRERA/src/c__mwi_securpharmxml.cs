/*
 * Holds the exact texts used to build or read XML messages, in three groups: node names, element
 * names and fixed value strings. XML names are case- and spelling-exact, so each constant must
 * match the other side character for character. Like the status constants type, the class has
 * create and destroy events that raise the constructor and destructor events, plus an explicit
 * conversion from PBAny. All members are public static strings that are read through the class
 * name.
 */
using System;
using System.Windows.Forms;
using Sybase.PowerBuilder;

[Sybase.PowerBuilder.PBGroup("mwi_securpharmxml", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\securpharm.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwi_securpharmxml : Sybase.PowerBuilder.PBNonVisualObject {

/// <summary>
/// base.create runs before the constructor event, so handlers see an initialised object.
/// </summary>
[Sybase.PowerBuilder.PBEvent("create")]
public override void create() {
    base.create();
    this.TriggerEvent(new PBString("constructor"));
}

[Sybase.PowerBuilder.PBEvent("destroy")]
public override void destroy() {
    // The destructor event fires before base.destroy, so its handlers still reach a live object.
    this.TriggerEvent(new PBString("destructor"));
    base.destroy();
}

/// <summary>
/// An unbounded any array is converted by filling a new instance. Any other value is cast directly,
/// so a null Value gives null and a mismatched type throws InvalidCastException.
/// </summary>
public static explicit operator c__mwi_securpharmxml(PBAny v) {
    if(v.Value is PBUnboundedAnyArray) {
      PBUnboundedAnyArray t = (PBUnboundedAnyArray)v.Value;
      c__mwi_securpharmxml s = new c__mwi_securpharmxml();
      // A fill result of zero or less returns null instead of a half-filled object.
      if(s.FromUnboundedAnyArray(t) > 0) return s; else return null;
    } else return (c__mwi_securpharmxml)v.Value;
}

    /// <summary>
    /// _init runs for every instance, including those made by the conversion.
    /// </summary>
    public c__mwi_securpharmxml() {
        _init();
    }

// Begin Constants



	[Sybase.PowerBuilder.PBConstant()]
	public static PBString node__certificate = (PBString)("Certificate");


	/// <summary>
	/// node__message and element__message hold the same text, "Message". The constant chosen shows
	/// the role the name plays, not a different spelling.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString node__message = (PBString)("Message");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString node__request = (PBString)("Request");


	/// <summary>
	/// Request and Response are separate node names, so a reader must look for the one that fits
	/// the direction of the message.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString node__response = (PBString)("Response");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString node__return = (PBString)("Return");

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__action = (PBString)("Action");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__allowed = (PBString)("Allowed");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__certificatefile = (PBString)("CertificateFile");


	/// <summary>
	/// CertificateFile and CertificateFileBase64 are distinct element names, and a lookup for one
	/// never matches the other.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__certificatefilebase64 = (PBString)("CertificateFileBase64");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__certificatetan = (PBString)("CertificateTAN");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__certificatetancrypt = (PBString)("CertificateTANCrypt");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__client = (PBString)("Client");


	/// <summary>
	/// ClientId ends in "Id" with a small d, while MessageID and MsgID end in "ID". A lookup that
	/// mixes these casings finds nothing.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__clientid = (PBString)("ClientId");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__code = (PBString)("Code");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__commpartner = (PBString)("CommPartner");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__date = (PBString)("Date");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__expirydate = (PBString)("ExpiryDate");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__expirydatestring = (PBString)("ExpiryDateString");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__id = (PBString)("Id");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__lotnumber = (PBString)("LotNumber");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__message = (PBString)("Message");


	/// <summary>
	/// MessageID and MsgID, like Message and Msg, are different names and not aliases, so each must
	/// be looked up on its own.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__messageid = (PBString)("MessageID");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__msg = (PBString)("Msg");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__msgid = (PBString)("MsgID");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__partner = (PBString)("Partner");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__password = (PBString)("Password");


	/// <summary>
	/// PPN and PZN are written in upper case, and exact matching keeps them apart from any
	/// mixed-case form.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__ppn = (PBString)("PPN");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__processingcount = (PBString)("ProcessingCount");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__pzn = (PBString)("PZN");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__reason = (PBString)("Reason");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__serialnumber = (PBString)("SerialNumber");


	/// <summary>
	/// Sno and SerialNumber are separate element names that can't stand in for each other.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__sno = (PBString)("Sno");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__status = (PBString)("Status");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__transserver = (PBString)("TransServer");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__type = (PBString)("Type");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString element__user = (PBString)("User");

// ********************************************

	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__authenticate = (PBString)("Authenticate");


	/// <summary>
	/// The value__ constants hold text content, not element names, starting with "Authenticate"
	/// above.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__initcertificate = (PBString)("InitCertificate");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__handlingmessage = (PBString)("HandlingMessage");


	/// <summary>
	/// "HandlingMessage_MaxDate" begins with the full text of value__handlingmessage. A prefix or
	/// StartsWith test on "HandlingMessage" would match both, so only an exact comparison tells
	/// them apart.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__handlingmessage_maxdate = (PBString)("HandlingMessage_MaxDate");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__isalloweddecommission = (PBString)("IsAllowedDecommission");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__notification = (PBString)("Notification");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__reftransactionserver = (PBString)("RefTransactionServer");


	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__savecertificate = (PBString)("SaveCertificate");


	/// <summary>
	/// The API name is kept as a constant like the others, so every use shares one spelling.
	/// </summary>
	[Sybase.PowerBuilder.PBConstant()]
	public static PBString value__securpharmapi = (PBString)("SecurPharmAPI");

// ********************************************


// End Constants
}
