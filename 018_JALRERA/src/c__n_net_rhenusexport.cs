/*
 * Reads notification XML into a datastore and writes an EDI_DC40 header element through an XML
 * writer object. of_parsexmlnotify loads the XML string, walks each ID child of a Request root and
 * appends one datastore row per ID. of_exportxml_edidc40 builds the header from the current time
 * and four string columns of one row of ads_s8040prf. The caller must have started the surrounding
 * document on an_xmlwrite, because the method opens and closes only its own element. of_protocol
 * is empty, and of_export_6_345252223 always returns c__const.continue_.
 */
#region Define Namespace

using System;
using System.Xml;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

#endregion

[PBGroup("n_net_rhenusexport",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mellera.pbl",null,"sqdataserviceamor3")]
internal class c__n_net_rhenusexport : c__n_sys {

    [PBEventAttribute("n_net_rhenusexport")]
    public virtual PBInt n_net_rhenusexport() {
        return (PBInt)c__const.ok;
    }

    /// <summary>
    /// Adds rows to ads_notify and leaves any existing rows in place. A root element not named
    /// Request adds no rows.
    /// </summary>
    public virtual	void	of_parsexmlnotify(	[PBReadOnlyAttribute()]
		PBString	as_xml, 	[PBReadOnlyAttribute()]
		c__ds_sys	ads_notify) {
			PBLong	ll_anzahl, ll_i, ll_row, ll_anzahlattr, ll_j;
			PBString	ls_value;
			
			XmlAttribute	lxmla_child;
			XmlAttributeCollection	lxmlac_children;
			XmlDocument	lxmld_nodenew;
			
			XmlNode	lxmln_item, lxmln_root, lxmln_value;
			XmlNodeList	lxmln_children;
lxmld_nodenew = new XmlDocument();
// With no resolver, the parser fetches no external DTDs or entities while loading.
lxmld_nodenew.XmlResolver = null;
lxmld_nodenew.LoadXml(as_xml);
// The document is destroyed after parsing only if no call before it throws.
lxmln_root = lxmld_nodenew.DocumentElement;
if( lxmln_root.Name == new PBString("Request")) {
	// The XPath ID matches only direct children of the root, not deeper ID elements.
	lxmln_children = lxmln_root.SelectNodes(new PBString("ID"));
	if(PBSystemFunctions.IsValid(lxmln_children)){
		ll_anzahl = lxmln_children.Count;
		if ( ll_anzahl  > 0 ) { 
			// The count becomes the last index for the inclusive loop, so 3 ID nodes give indices
			// 0, 1 and 2.
			ll_anzahl = (ll_anzahl - 1);
			for(ll_i = 0;ll_i<=ll_anzahl;ll_i++) {
				// InsertRow(0) appends after the last row, and it happens before any checks, so an
				// ID with neither Key nor Value still yields an empty row.
				ll_row = ads_notify.InsertRow(0);
				lxmln_item  = lxmln_children[(int)ll_i];
				
				lxmln_value  = lxmln_item.SelectSingleNode(new PBString("Key"));
				if(PBSystemFunctions.IsValid(lxmln_value)){
					// An empty Key element has no child text node, so the column gets an empty
					// string instead.
					ls_value = (lxmln_value.FirstChild != null) ? (PBString)lxmln_value.FirstChild.Value : new PBString("");
					ads_notify.SetItem(ll_row,new PBString("Key"),ls_value);
					lxmlac_children = lxmln_value.Attributes;
					if(PBSystemFunctions.IsValid(lxmlac_children)){
						ll_anzahlattr = lxmlac_children.Count;
						if ( ll_anzahlattr  > 0 ) { 
							ll_anzahlattr = (ll_anzahlattr - 1);
							// Every attribute writes the same two columns, so with several
							// attributes the row keeps only the last name and value.
							for(ll_j = 0;ll_j<=ll_anzahlattr;ll_j++) {
								lxmla_child  = lxmlac_children[(int)ll_j];
								
								if(PBSystemFunctions.IsValid(lxmla_child)){
									ls_value = lxmla_child.Name;
									ads_notify.SetItem(ll_row,new PBString("KeyAttributeName"),ls_value);
									ls_value = lxmla_child.FirstChild.Value;
									ads_notify.SetItem(ll_row,new PBString("KeyAttributeValue"),ls_value);
								}
							}
						}
					}
				}
				lxmln_value  = lxmln_item.SelectSingleNode(new PBString("Value"));
				if(PBSystemFunctions.IsValid(lxmln_value)){
					ls_value = (lxmln_value.FirstChild != null) ? (PBString)lxmln_value.FirstChild.Value : new PBString("");
					ads_notify.SetItem(ll_row,new PBString("Value"),ls_value);
				}
			}
		}
	}
}
((IPBSession)PBSession.CurrentSession).DestroyObject(lxmld_nodenew);
		}
    
    /// <summary>
    /// Writes the header in a fixed order: DIRECT, IDOCTYP, MESTYP, CREDAT, CRETIM, SNDPOR, SNDPRT,
    /// SNDPRN, RCVPOR, RCVPRT, RCVPRN.
    /// </summary>
    public virtual	PBLong	of_exportxml_edidc40(	[PBReadOnlyAttribute()]
		c__n_net_xmlwrite	an_xmlwrite, 	[PBReadOnlyAttribute()]
		c__n_net_errorrhenus	an_error, 	[PBReadOnlyAttribute()]
		c__ds_sys	ads_s8040prf, 	[PBReadOnlyAttribute()]
		PBLong	al_row, 	[PBReadOnlyAttribute()]
		PBString	as_idoctyp, 	[PBReadOnlyAttribute()]
		PBString	as_mestyp) {
// :Purpose: Erstellen IDOC-Header "EDI_DC40"
		   
	PBDateTime	ldt_now;
	PBString	ls_send_po;
	// CREDAT and CRETIM are both formatted from this one timestamp, so the date and time always
	// belong to the same moment.
	ldt_now = PBSystemFunctions.DateTime(PBSystemFunctions.Today(),PBSystemFunctions.Now());

//----------------------------------------------------------------------------
// Construct IDOC - "EDI_DC40" Header
	an_xmlwrite.of_writestartelement(new PBString("EDI_DC40"));
	an_xmlwrite.of_writeattributestring(new PBString("SEGMENT"),new PBString("1"));
	an_xmlwrite.of_writeelementstring(new PBString("DIRECT"),new PBString("1"));
	an_xmlwrite.of_writeelementstring(new PBString("IDOCTYP"),as_idoctyp);
	an_xmlwrite.of_writeelementstring(new PBString("MESTYP"),as_mestyp);
	
	ls_send_po = PBSystemFunctions.String(ldt_now,constformatdate);
	an_xmlwrite.of_writeelementstring(new PBString("CREDAT"),ls_send_po);
	// With the hhmmss pattern, 14:07:09 gives the string 140709.
	ls_send_po = PBSystemFunctions.String(ldt_now,constformattime);
	an_xmlwrite.of_writeelementstring(new PBString("CRETIM"),ls_send_po);
	
	// DtCh1 to DtCh4 of row al_row supply the sender port, sender partner, receiver port and
	// receiver partner, and both partner types are fixed to LS.
	ls_send_po = ads_s8040prf.GetItemString(al_row,new PBString("DtCh1"));
	an_xmlwrite.of_writeelementstring(new PBString("SNDPOR"),ls_send_po);
	an_xmlwrite.of_writeelementstring(new PBString("SNDPRT"),new PBString("LS"));
	ls_send_po = ads_s8040prf.GetItemString(al_row,new PBString("DtCh2"));
	an_xmlwrite.of_writeelementstring(new PBString("SNDPRN"),ls_send_po);

	ls_send_po = ads_s8040prf.GetItemString(al_row,new PBString("DtCh3"));
	an_xmlwrite.of_writeelementstring(new PBString("RCVPOR"),ls_send_po);
	an_xmlwrite.of_writeelementstring(new PBString("RCVPRT"),new PBString("LS"));
	ls_send_po = ads_s8040prf.GetItemString(al_row,new PBString("DtCh4"));
	an_xmlwrite.of_writeelementstring(new PBString("RCVPRN"),ls_send_po);
	// Closes EDI_DC40, so a caller can write the next segment at the same level.
	an_xmlwrite.of_writeendelement();
	return c__const.ok;
		   }
    
    public virtual	void	of_protocol(	[PBReadOnlyAttribute()]
		c__n_net_protocol	an_protocol, 	[PBReadOnlyAttribute()]
		c__n_net_errorrhenus	an_error, 	[PBReadOnlyAttribute()]
		c__ds_sys	ads_daten, 	[PBReadOnlyAttribute()]
		PBLong	al_mode) {
		}
    
    public virtual	PBLong	of_export_6_345252223(	[PBReadOnlyAttribute()]
		c__n_net_errorrhenus	an_error, 	[PBReadOnlyAttribute()]
		c__n_net_protocol	an_protocol, 	[PBReadOnlyAttribute()]
		c__ds_sys	ads_s8040prf, 	[PBReadOnlyAttribute()]
		PBLong	al_row_s8040prf, 	[PBReadOnlyAttribute()]
		PBString	as_xmlin, 	[PBArrayAttribute(typeof(PBString))]
		ref PBArray	as_xmlout) {
		return c__const.continue_;
		}

    [PBEventAttribute("create")]
    public override void create() {
        base.create();
    }

    [PBEventAttribute("destroy")]
    public override void destroy() {
        base.destroy();
    }

    [PBConstantAttribute()]
    protected static PBString constformatdate;
    [PBConstantAttribute()]
    protected static PBString constformattime;
    [PBConstantAttribute()]
    protected static PBString constformatart;

    /// <summary>
    /// The format strings use PowerBuilder String() patterns, where mm in a date pattern means
    /// month.
    /// </summary>
    static c__n_net_rhenusexport() {
        constformatdate = new PBString("yyyymmdd");
        constformattime = new PBString("hhmmss");
        constformatart = new PBString("0000000000");
    }

#region Define PowerBuilder Expando Extension Methods

    public static explicit operator c__n_net_rhenusexport(PBAny v) {
        PBUnboundedAnyArray	lany_unbounded;
        c__n_net_rhenusexport	lnv_temp;
		// An unbounded any array is copied into a new instance, and null is returned when
		// FromUnboundedAnyArray reports no success.
		if(v.Value is PBUnboundedAnyArray) {
			lany_unbounded = (PBUnboundedAnyArray)v.Value;
			lnv_temp = new c__n_net_rhenusexport();
			if( lnv_temp.FromUnboundedAnyArray(lany_unbounded) > 0 ) {
				return (c__n_net_rhenusexport)lnv_temp;
				}
			return null;
			}
				else {
			// Any other value is cast directly, which throws InvalidCastException if it is not
			// this type.
			return (c__n_net_rhenusexport)v.Value;
				}
	}

#endregion // PowerBuilder Expando Extension Methods

#region Define Constructor and Destructor for this type

    public c__n_net_rhenusexport() {
        _init();
    }

#endregion // Constructor and Destructor
    
}
