/*
 * Answers a request with the latest chd value of table S9651SPH. of_execute creates a max
 * datastore with the d_mwi_Max_Datetime data object, fills it through of_retrieve, and passes it
 * to of_exportxml. That method writes a UTF-16LE response holding the type, the return block and
 * the date, and the date element carries null when no row came back. of_gethandlingmessagemaxdate
 * runs the same query directly and returns only the date part.
 */
using Sybase.PowerBuilder;

[PBGroup(@"n_net_securpharm_handlingmessagemaxdate", @"", @"C:\VALVIVEX ZENTENOR\Work\new\SVN\ZENTENOR 24.0\service\SQ.BRIRIRA\SQ.Service.BRIRIRA\SQ.Service.Plugins\SQ.DataChannel\SQ.DataChannel.ADDON\SQ.DataChannel.BRIRIRA.PB\src\PBL\SECURPHARM.pbl", Group.Function, @"sqdataserviceamor3")]
internal class c__n_net_securpharm_handlingmessagemaxdate : c__n_net_securpharm_base
{
	#region "Constructor"
	[PBEvent(@"n_net_securpharm_handlingmessagemaxdate")]
	public virtual PBInt n_net_securpharm_handlingmessagemaxdate()
	{
		return c__const.ok;
	}
	#endregion

	#region "Helper Functions"
	/// <summary>
	/// Queries the maximum of column chd in s9651sph with no extra condition; a negative result
	/// records a retrieve error naming S9651SPH.
	/// </summary>
	private PBLong of_retrieve(c__n_net_errorsecurpharm an_error, c__ds_mwi_base_max ads_max)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		#endregion

		ll_rc = c__const.ok;
		//' Paramtabelle lesen
		if( ads_max.of_max(@"chd", @"s9651sph", @"") < ((PBLong) 0) )
		{
			ll_rc = c__const.error;
			an_error.of_adderrmsg( c__n_net_error.consterror_retrievedb, new PBString[]{ @"S9651SPH" } );
		}
		return ll_rc;
	}

	/// <summary>
	/// Builds the response document, which contains a response element with the type, the return
	/// block written with a true flag and a date element, in that order.
	/// </summary>
	private PBLong of_exportxml(c__n_net_errorsecurpharm an_error, c__ds_mwi_base_max ads_max, ref PBString as_xml)
	{
		#region "Local Variable"
		var ldt_max = PBDateTime.DefaultValue;
		var writer = default(c__n_net_xmlwrite);
		#endregion

		writer = (c__n_net_xmlwrite)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject)this, @"n_net_XmlWrite"));

		writer.of_init(new PBEncodingValue(PBEncoding.EncodingUTF16LE));
		         
		writer.of_writestartdocument();
		writer.of_writestartelement(c__mwi_securpharmxml.node__response);

		writer.of_writeelementstring(c__mwi_securpharmxml.element__type, this.of_gettype());

		this.of_exportxml_return(writer, an_error, true);

		// An empty result still produces a date element, written with a null value.
		if (ads_max.RowCount() > 0 )
		{
			ldt_max = ads_max.GetItemDateTime(1, @"Max");
		}
		else
		{
			ldt_max.SetNull();
		}
		writer.of_writeelementdatetime(c__mwi_securpharmxml.element__date, ldt_max);

		writer.of_writeendelement();
		writer.of_writeenddocument();

		// The document is saved as UTF-16LE, the same encoding the writer was initialised with.
		as_xml = writer.of_savetostring(new PBEncodingValue(PBEncoding.EncodingUTF16LE));

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(writer);

		return c__const.ok;
	}
	#endregion


	public override PBString of_gettype()
	{
		return c__mwi_securpharmxml.value__handlingmessage_maxdate;
	}

	#region "Functions"
	/// <summary>
	/// al_mze is not used. The query result is not checked; the return value is a null date when no
	/// row comes back.
	/// </summary>
	public virtual PBDate of_gethandlingmessagemaxdate(PBLong al_mze)
	{
		#region "Local Variable"
		var l_max = default(c__ds_mwi_base_max);
		var l_ret = PBDate.DefaultValue;
		#endregion

		l_max = (c__ds_mwi_base_max)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, @"ds_mwi_base_Max", @""));
		l_max.of_setdataobject(@"d_mwi_Max_Datetime");

		l_max.of_max(@"chd", @"s9651sph", @"");

		if (l_max.RowCount() > 0 )
		{
			l_ret = PBSystemFunctions.Date(l_max.GetItemDateTime(1, @"Max"));
		}
		else
		{
			l_ret.SetNull();
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(l_max);

		return l_ret;
	}
	#endregion

	public override PBLong of_execute(c__n_net_errorsecurpharm an_error, [PBReadOnly] PBLong al_srvid, [PBReadOnly] PBString as_xmlin, ref PBString as_xmlout)
	{
		#region "Local Variable"
		var ll_rc = PBLong.DefaultValue;
		var vds_max = default(c__ds_mwi_base_max);
		#endregion

		ll_rc = c__const.ok;


		vds_max = (c__ds_mwi_base_max)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create((PBPowerObject) this, @"ds_mwi_base_Max", @""));
		// The data object must be set before of_retrieve calls of_max, which fills the Max column
		// read later.
		vds_max.of_setdataobject(@"d_mwi_Max_Datetime");

		//' Daten holen
		if( of_retrieve(an_error, vds_max) == c__const.error ) ll_rc = c__const.error;

		if (ll_rc == c__const.ok )
		{
			//' Werte als XML exportieren
			if( of_exportxml(an_error, vds_max, ref as_xmlout) == c__const.error ) ll_rc = c__const.error;
		}

		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(vds_max);
		return ll_rc;
	}



	#region "Constructor / Destructor"
	[PBEvent(@"create")]
	public override void create()
	{
		base.create();
	}

	[PBEvent(@"destroy")]
	public override void destroy()
	{
		base.destroy();
	}

	public c__n_net_securpharm_handlingmessagemaxdate()
	{
		this._init();
	}

	public static explicit operator c__n_net_securpharm_handlingmessagemaxdate(PBAny v)
	{
		if( v.Value is PBUnboundedAnyArray )
		{
			var arr = (PBUnboundedAnyArray) v.Value;
			var inst = new c__n_net_securpharm_handlingmessagemaxdate();
			if( inst.FromUnboundedAnyArray(arr) > 0 )
				return inst;
			else
				return null;
		}
		else
			return (c__n_net_securpharm_handlingmessagemaxdate) v.Value;
	}
	#endregion
}
