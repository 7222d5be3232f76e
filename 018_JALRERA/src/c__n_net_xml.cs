/*
 * Builds XML response strings with a System.Xml XmlWriter that writes into a StringBuilder. The
 * constructor event creates the builder, settings and writer. A caller then runs of_initxml once
 * to open the Response root with a Return code, can call of_opendataelement to open a Data
 * wrapper, writes elements, and ends with of_finishxml. of_finishxml closes what is open, closes
 * the writer and returns the text, so each instance yields one document. ib_dataelementopened
 * tells of_finishxml whether Data still needs closing. of_geterrorxml builds a separate error
 * document with its own local writer and leaves the instance's document alone.
 */
using System;
using System.Text;
using System.Xml;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroupAttribute("n_net_xml", PBGroupType.Plugin, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null,@"sqdataserviceamor3")]
internal class c__n_net_xml : PBNonVisualObject
{

	/// <summary>
	/// Set by of_opendataelement; read and cleared by of_finishxml.
	/// </summary>
	public PBBoolean ib_dataelementopened;
	/// <summary>
	/// The target of iwriter; its text is what of_finishxml returns.
	/// </summary>
	public StringBuilder ibuilder;
	public XmlWriter iwriter;
	public XmlWriterSettings in_xmlsettings;

	/// <summary>
	/// An XmlWriter that writes into a StringBuilder declares encoding "utf-16" whatever the
	/// settings say. The global replace therefore rewrites the declaration to "utf-8", so that
	/// `&lt;?xml version="1.0" encoding="utf-16"?&gt;&lt;Response&gt;...` becomes the same text
	/// with utf-8.
	/// </summary>
	public virtual PBString of_finishxml ()
	{
		PBString ls_return = PBString.DefaultValue;
		c__n_mwi_stringsrv lnv_stringsrv = null;
		lnv_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());
		if(ib_dataelementopened)
		{
			iwriter.WriteEndElement();
			ib_dataelementopened = new PBBoolean(false);
		}
		
		// This closes the Response element opened in of_initxml, so of_initxml must have been
		// called first.
		iwriter.WriteEndElement();
		iwriter.WriteEndDocument();
		iwriter.Flush();
		iwriter.Close();
		ls_return = (PBString)ibuilder.ToString();
		ls_return = lnv_stringsrv.of_globalreplace(ls_return, new PBString("<?xml version=\"1.0\" encoding=\"utf-16\"?>"), new PBString("<?xml version=\"1.0\" encoding=\"utf-8\"?>"));
		return ls_return;
	}

	/// <summary>
	/// Data is opened as a child of Response and must follow of_initxml; the flag lets of_finishxml
	/// close it.
	/// </summary>
	public virtual void of_opendataelement ()
	{
		iwriter.WriteStartElement((string)new PBString("Data"));
		ib_dataelementopened = new PBBoolean(true);
	}

	public virtual void of_writeelementstring (PBString as_elementname, PBString as_elementvalue)
	{
		iwriter.WriteElementString((string)as_elementname, (string)as_elementvalue);
	}

	public virtual void of_writeelementdouble (PBString as_elementname, PBDouble ad_elementvalue)
	{
		// XmlConvert gives culture-invariant text, so 1234.5 is written as "1234.5" even where the
		// locale uses a decimal comma.
		iwriter.WriteElementString((string)as_elementname, XmlConvert.ToString((double)ad_elementvalue));
	}

	/// <summary>
	/// This writes the declaration and opens Response, which stays open until of_finishxml. Return
	/// holds al_returnvalue as text, and an empty message leaves out ReturnMessage.
	/// </summary>
	public virtual void of_initxml (PBLong al_returnvalue, PBString as_returnmessage)
	{
		iwriter.WriteStartDocument();
		iwriter.WriteStartElement((string)new PBString("Response"));
		of_writeelementstring(new PBString("Return"), PBSystemFunctions.String(al_returnvalue));
		if ((!(as_returnmessage == new PBString("")) | PBSystemFunctions.IsNull(as_returnmessage)))
		{
			of_writeelementstring(new PBString("ReturnMessage"), as_returnmessage);
		}
	}

	public virtual void of_writestartelement (PBString as_elementname)
	{
		iwriter.WriteStartElement((string)as_elementname);
	}

	public virtual void of_writeendelement ()
	{
		iwriter.WriteEndElement();
	}

	public virtual void of_writeattributestring (PBString as_name, PBString as_value)
	{
		iwriter.WriteAttributeString((string)as_name, (string)as_value);
	}

	public virtual void of_writeelementlong (PBString as_elementname, PBLong al_elementvalue)
	{
		// PBLong is cast to int before invariant formatting.
		iwriter.WriteElementString((string)as_elementname, XmlConvert.ToString((int)al_elementvalue));
	}

	public virtual void of_writeelementdatetime (PBString as_elementname, PBDateTime adtm_elementvalue)
	{
		// XmlConvert turns the value into XML Schema dateTime text.
		iwriter.WriteElementString((string)as_elementname, XmlConvert.ToString((DateTime)adtm_elementvalue));
	}

	/// <summary>
	/// This uses -1 as the Return value.
	/// </summary>
	public virtual PBString of_geterrorxml (PBString as_message)
	{
		return this.of_geterrorxml(as_message, -1);
	}

	public virtual void of_writestring (PBString as_value)
	{
		iwriter.WriteString((string)as_value);
	}

	public virtual void of_writeelementdate (PBString as_elementname, PBDate adt_elementvalue)
	{
		// The date is widened to a DateTime and written as date-only text in "yyyy-MM-dd" form.
		iwriter.WriteElementString((string)as_elementname, XmlConvert.ToString((DateTime)PBSystemFunctions.DateTime(adt_elementvalue), "yyyy-MM-dd"));
	}

	/// <summary>
	/// Same as the two-argument of_initxml, plus a DataStatus element in which a null status is
	/// written as 0.
	/// </summary>
	public virtual void of_initxml (PBLong al_returnvalue, PBString as_returnmessage, PBLong al_datastatus)
	{
		iwriter.WriteStartDocument();
		iwriter.WriteStartElement((string)new PBString("Response"));
		of_writeelementstring(new PBString("Return"), PBSystemFunctions.String(al_returnvalue));
		if ((!(as_returnmessage == new PBString("")) | PBSystemFunctions.IsNull(as_returnmessage)))
		{
			of_writeelementstring(new PBString("ReturnMessage"), as_returnmessage);
		}
		
		if(PBSystemFunctions.IsNull(al_datastatus))
		{
			al_datastatus = 0;
		}
		
		of_writeelementlong(new PBString("DataStatus"), al_datastatus);
	}

	/// <summary>
	/// A local StringBuilder and a writer with default settings are used, so iwriter and ibuilder
	/// are not touched. ReturnMessage is left out when the string service's of_isempty reports the
	/// message as empty. Unlike of_finishxml, the declaration is not rewritten.
	/// </summary>
	public virtual PBString of_geterrorxml (PBString as_message, PBLong al_value)
	{
		PBString ls_return = PBString.DefaultValue;
		StringBuilder lb = null;
		XmlWriter lw = null;
		lb = new StringBuilder();
		lw = XmlWriter.Create(lb);
		lw.WriteStartDocument();
		lw.WriteStartElement((string)new PBString("Response"));
		lw.WriteElementString((string)new PBString("Return"), (string)PBSystemFunctions.String(al_value));
		if(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(as_message))
		{
			lw.WriteElementString((string)new PBString("ReturnMessage"), (string)as_message);
		}
		
		lw.WriteEndElement();
		lw.WriteEndDocument();
		lw.Flush();
		lw.Close();
		ls_return = (PBString)lb.ToString();
		((IPBSession)PBSession.CurrentSession).DestroyObject(lb);
		return ls_return;
	}


	[PBEvent("create")]
	public override void create()
	{
		// Inherit events code from ancestor if not overridden in this object
		base.create();
		// The constructor event builds the writer that every write method needs, so it has to run
		// after base.create.
		this.TriggerEvent(new PBString("constructor"));
	}

	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event runs before base.destroy, while the objects still exist.
		this.TriggerEvent(new PBString("destructor"));
		// Inherit events code from ancestor if not overridden in this object
		base.destroy();
	}

	[PBEvent("constructor")]
	[PBEventToken(PBEventTokens.Load)]
	public override PBLong constructor()
	{
		// UTF8 is set, but because the output goes to a StringBuilder the declaration still reads
		// utf-16; of_finishxml corrects it.
		this.ibuilder = new StringBuilder();
		this.in_xmlsettings = new XmlWriterSettings();
		this.in_xmlsettings.Encoding = System.Text.Encoding.UTF8;
		this.iwriter = XmlWriter.Create(this.ibuilder, this.in_xmlsettings);
		return new PBLong(0);
	}

	[PBEventToken(PBEventTokens.Close)]
	[PBEvent("destructor")]
	public override PBLong destructor()
	{
		((IPBSession)PBSession.CurrentSession).DestroyObject(ibuilder);
		((IPBSession)PBSession.CurrentSession).DestroyObject(in_xmlsettings);
		((IPBSession)PBSession.CurrentSession).DestroyObject(iwriter);
		// The builder, settings and writer are released through the PowerBuilder session.
		return new PBLong(0);
	}


	/// <summary>
	/// The fields start out null, and the real objects are created in the constructor event.
	/// </summary>
	public c__n_net_xml()
	{
		this.ib_dataelementopened = PBBoolean.DefaultValue;
		this.ibuilder = null;
		this.iwriter = null;
		this.in_xmlsettings = null;
		_init();
		return;
	}

	/// <summary>
	/// Array values are unpacked into a new instance, with null on failure; any other value is cast
	/// directly.
	/// </summary>
	public static explicit operator c__n_net_xml (PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray pbArray=(PBUnboundedAnyArray)v.Value;
			c__n_net_xml _ref = new c__n_net_xml();
			if (_ref.FromUnboundedAnyArray(pbArray) > 0) return _ref;
			return null;
		}
		return (c__n_net_xml)v.Value;
	}

}
