/*
 * Answers a reference-transaction-server request for one pack. It parses the request XML into a
 * datastore, then looks up the matching s9650spp row by PPN, lot number and serial number,
 * requiring a successful decommission code and the action that the requested undo reverses. It
 * then writes that row's TransServer into a UTF-16LE response string. of_execute runs the sequence
 * in order and stops at the first step returning error. It records failures on the passed error
 * object and destroys every datastore it created before returning.
 */
using System ;
using Sybase.PowerBuilder ;

[Sybase.PowerBuilder.PBGroupAttribute ("n_net_securpharm_reftransactionserver", Sybase.PowerBuilder.PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\securpharm.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_securpharm_reftransactionserver : c__n_net_securpharm_base
{
	/// <summary>
	/// Only returns ok; the real work starts in of_execute.
	/// </summary>
	[ Sybase.PowerBuilder.PBEventAttribute( "n_net_securpharm_reftransactionserver" ) ]
	virtual public Sybase.PowerBuilder.PBInt n_net_securpharm_reftransactionserver () {
		return (Sybase.PowerBuilder.PBInt)c__const.ok ;
	}
	

	/// <summary>
	/// Returns ok or error. as_xmlout is assigned only when retrieval finds at least one row and
	/// export runs, so on any error the caller's string is left as it was.
	/// </summary>
	public override Sybase.PowerBuilder.PBLong of_execute (c__n_net_errorsecurpharm an_error , [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBLong al_srvid , [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_xmlin , ref Sybase.PowerBuilder.PBString as_xmlout ) {
		Sybase.PowerBuilder.PBLong ll_rtn = Sybase.PowerBuilder.PBLong.DefaultValue ;
		c__ds_sys lds_xml = null ;
		c__ds_sys_base lds_s9650spp = null ;
		c__n_sys_dsadaptorlist ln_dsadaptorlist = null ;
		c__n_sys_dsloadtopadaptor ln_dsloadtopadaptor = null ;
		ll_rtn = c__const.ok ;
		// The request datastore is created before parsing and destroyed at the end whatever
		// happens, so no early return may be added between the two without destroying it.
		lds_xml = (c__ds_sys)(Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , new Sybase.PowerBuilder.PBString( "ds_sys" ) , (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString( "d_net_SecurPharmXml_RefTransactionServer" ) , (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString( "" ) ) ;
		// A parse error skips the whole retrieval block, so the result datastore is never created
		// in that case.
		if ( ( bool ) ( of_parsexml (  an_error  ,  lds_xml  ,  as_xmlin  ) == c__const.error ) ) {
			ll_rtn = c__const.error ;
		}
		if ( ( bool ) ( ll_rtn == c__const.ok ) ) {
			// Created only on the ok path, which is why its destroy sits inside this block rather
			// than next to the request datastore's.
			lds_s9650spp = (c__ds_sys_base)(Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , new Sybase.PowerBuilder.PBString( "ds_sys_base" ) , (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString( "d_net_SecurPharm_RefTransactionServer" ) , (Sybase.PowerBuilder.PBAny)new Sybase.PowerBuilder.PBString( "" ) ) ;
			ln_dsadaptorlist = (c__n_sys_dsadaptorlist)lds_s9650spp.of_getadaptorlist() ;
			// The load-top adaptor is registered and fetched by the same key, then set to a max
			// record count of 1 before of_retrieve runs; the export reads only row 1 in any case.
			ln_dsadaptorlist.of_registeradaptor ( c__adaptor.ds_loadtop , (Sybase.PowerBuilder.PBString)"n_sys_DsLoadTopAdaptor" ) ;
			ln_dsloadtopadaptor = (c__n_sys_dsloadtopadaptor)(c__n_sys_dsadaptor)ln_dsadaptorlist.of_getdsadaptor ( c__adaptor.ds_loadtop ) ;
			ln_dsloadtopadaptor.of_setmaxreccount ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) ) ;
			if ( ( bool ) ( of_retrieve (  an_error  ,  lds_xml  ,  lds_s9650spp  ) == c__const.error ) ) {
				ll_rtn = c__const.error ;
			}
			if ( ( bool ) ( ll_rtn == c__const.ok ) ) {
				// A retrieve that succeeds but returns zero rows is an error here, not in
				// of_retrieve.
				if ( (bool)( lds_s9650spp.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 0 ) ) ) {
					if ( ( bool ) ( of_exportxml (  an_error  ,  ref as_xmlout  ,  lds_s9650spp  ) == c__const.error ) ) {
						ll_rtn = c__const.error ;
					}
				} else {
					ll_rtn = c__const.error ;
					// The not-found message gets three arguments, bounds 1 to 3, taken from
					// request row 1: PPN, LotNumber and SerialNumber, in that order.
					an_error.of_adderrmsg_2_345252223 (  c__n_net_errorsecurpharm.consterror_spprefnotfound  , new Sybase.PowerBuilder.PBBoundedStringArray( new Sybase.PowerBuilder.PBArray.ArrayBounds( new int[]{ 1, 3 } , false) , new Sybase.PowerBuilder.PBString[]{ lds_xml.GetItemString ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"PPN" ), lds_xml.GetItemString ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"LotNumber" ), lds_xml.GetItemString ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"SerialNumber" ) } ) ) ;
				}
			}
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_s9650spp);
		}
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_xml);
		return ll_rtn;
	}
	

	/// <summary>
	/// Only delegates to the base parser with the same arguments, so parsing behaviour is whatever
	/// the base class does.
	/// </summary>
	public override Sybase.PowerBuilder.PBLong of_parsexml (c__n_net_errorsecurpharm an_error , c__ds_sys ads_xml , [Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_xml ) {
		Sybase.PowerBuilder.PBLong ll_rtn = Sybase.PowerBuilder.PBLong.DefaultValue ;
		ll_rtn = base.of_parsexml (an_error , ads_xml , as_xml );
		return ll_rtn;
	}
	

	/// <summary>
	/// Builds the where clause from request row 1 and retrieves into ads_s9650spp. It returns error
	/// only when of_retrievewhere reports a negative result, and adds a retrieve-failed message
	/// naming S9650SPP.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_retrieve (c__n_net_errorsecurpharm an_error , c__ds_sys ads_xmlrequest , c__ds_sys ads_s9650spp ) {
		Sybase.PowerBuilder.PBLong ll_rtn = Sybase.PowerBuilder.PBLong.DefaultValue ;
		Sybase.PowerBuilder.PBLong ll_actioncode = Sybase.PowerBuilder.PBLong.DefaultValue ;
		Sybase.PowerBuilder.PBString ls_filter = Sybase.PowerBuilder.PBString.DefaultValue ;
		c__n_mwi_dssrv lnvo_db = null ;
		lnvo_db = (c__n_mwi_dssrv)(c__n_sys_dssrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds ;
		ll_rtn = c__const.ok ;
		// Action is read as a number from request row 1 and compared with the undo codes below.
		Sybase.PowerBuilder.PBDouble ld_action = ads_xmlrequest.GetItemNumber ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"Action" ) ;
		// Each undo code maps to the forward action it reverses: 4 gives 3, 6 gives 5, 8 gives 7.
		// For Action 6 the filter ends with "s9650spp.actioncode = 5". Any other Action leaves
		// ll_actioncode at its default value, and that value goes into the filter unchanged.
		if ( ( bool ) ( ld_action == (Sybase.PowerBuilder.PBDouble)constactioncode_undodispense ) ) {
			ll_actioncode = constactioncode_dispense ;
		} else if ( ( bool ) ( ld_action == (Sybase.PowerBuilder.PBDouble)constactioncode_undodestroy ) ) {
			ll_actioncode = constactioncode_destroy ;
		} else if ( ( bool ) ( ld_action == (Sybase.PowerBuilder.PBDouble)constactioncode_undostolen ) ) {
			ll_actioncode = constactioncode_stolen ;
		}
		// The three request values pass through of_getitemforsql, which formats each value for the
		// SQL text. The code literal is quoted by hand here instead, giving s9650spp.code =
		// 'SP-002'. All five conditions are joined with AND, so a row must match every one.
		ls_filter = new Sybase.PowerBuilder.PBString( "s9650spp.ppn = " ) + lnvo_db.of_getitemforsql ( ads_xmlrequest , (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"PPN" ) +
			new Sybase.PowerBuilder.PBString( " AND " ) +
			new Sybase.PowerBuilder.PBString( "s9650spp.chades = " ) + lnvo_db.of_getitemforsql ( ads_xmlrequest , (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"LotNumber" ) +
			new Sybase.PowerBuilder.PBString( " AND " ) +
			new Sybase.PowerBuilder.PBString( "s9650spp.serialno = " ) + lnvo_db.of_getitemforsql ( ads_xmlrequest , (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"SerialNumber" ) +
			new Sybase.PowerBuilder.PBString( " AND " ) +
			new Sybase.PowerBuilder.PBString( "s9650spp.code = '" ) + constcodesp_decommissionactionsuccessful +
			new Sybase.PowerBuilder.PBString( "' AND " ) +
			new Sybase.PowerBuilder.PBString( "s9650spp.actioncode = " ) + Sybase.PowerBuilder.PBSystemFunctions.String ( (Sybase.PowerBuilder.PBAny)ll_actioncode ) ;
		// A negative result means the retrieve failed; zero or more rows counts as success and is
		// judged by the caller.
		if ( ( bool ) ( ads_s9650spp.of_retrievewhere (  ls_filter  ) < (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 0 ) ) ) {
			ll_rtn = c__const.error ;
			an_error.of_adderrmsg_2_345252223 (  c__n_net_error.consterror_retrievedb  , new Sybase.PowerBuilder.PBBoundedStringArray( new Sybase.PowerBuilder.PBArray.ArrayBounds( new int[]{ 1, 1 } , false) , new Sybase.PowerBuilder.PBString[]{ new Sybase.PowerBuilder.PBString( "S9650SPP" ) } ) ) ;
		}
		return ll_rtn ;
	}
	

	/// <summary>
	/// Writes the response element holding the type, the return block and TransServer, then
	/// serializes it. It creates and destroys its own writer and always returns ok.
	/// </summary>
	private Sybase.PowerBuilder.PBLong of_exportxml (c__n_net_errorsecurpharm an_error , ref Sybase.PowerBuilder.PBString as_xml , c__ds_sys ads_s9650spp ) {
		c__n_net_xmlwrite ln_write = null ;
		ln_write = (c__n_net_xmlwrite)(Sybase.PowerBuilder.PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this , new Sybase.PowerBuilder.PBString( "n_net_XmlWrite" ) ) ;
		// The writer is initialised and later saved with the same UTF-16LE encoding, so the
		// returned string matches the declared encoding.
		ln_write.of_init ( new Sybase.PowerBuilder.PBEncodingValue( Sybase.PowerBuilder.PBEncoding.UTF16LE ) ) ;
		ln_write.of_writestartdocument (  ) ;
		ln_write.of_writestartelement ( c__mwi_securpharmxml.node__response ) ;
		ln_write.of_writeelementstring ( c__mwi_securpharmxml.element__type , (Sybase.PowerBuilder.PBString)of_gettype (  ) ) ;
		// The shared return block is written between the type and TransServer elements, passing
		// true as its flag.
		of_exportxml_return (  ln_write  ,  an_error  ,  (Sybase.PowerBuilder.PBBoolean)new Sybase.PowerBuilder.PBBoolean( true )  ) ;
		// Only row 1 is read, which fits the one-row cap set before retrieval.
		ln_write.of_writeelementstring ( c__mwi_securpharmxml.element__transserver , (Sybase.PowerBuilder.PBString)ads_s9650spp.GetItemString ( (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 1 ) , (Sybase.PowerBuilder.PBString)"TransServer" ) ) ;
		ln_write.of_writeendelement (  ) ;
		ln_write.of_writeenddocument (  ) ;
		as_xml = ln_write.of_savetostring ( new Sybase.PowerBuilder.PBEncodingValue( Sybase.PowerBuilder.PBEncoding.UTF16LE ) ) ;
		c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_write);
		return c__const.ok;
	}
	

	/// <summary>
	/// Supplies the value written into the response's type element.
	/// </summary>
	public override Sybase.PowerBuilder.PBString of_gettype () {
		return c__mwi_securpharmxml.value__reftransactionserver ;
	}
	

	/// <summary>
	/// Action codes used in the filter. Each undo code is its forward code plus one: dispense 3/4,
	/// destroy 5/6, stolen 7/8.
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_dispense = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 3 );

	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_undodispense = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 4 );

	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_destroy = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 5 );

	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_undodestroy = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 6 );

	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_stolen = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 7 );

	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBLong constactioncode_undostolen = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt( 8 );

	/// <summary>
	/// The only code value accepted by the filter, compared as a quoted string literal.
	/// </summary>
	[Sybase.PowerBuilder.PBConstantAttribute ()]
	protected static Sybase.PowerBuilder.PBString constcodesp_decommissionactionsuccessful = (Sybase.PowerBuilder.PBString)new Sybase.PowerBuilder.PBString( "SP-002" );

	

	[Sybase.PowerBuilder.PBEventAttribute( "create" ) ]
	override public void create () {
		base.create();
	}
	

	[Sybase.PowerBuilder.PBEventAttribute( "destroy" ) ]
	override public void destroy () {
		base.destroy();
	}
	
	/// <summary>
	/// The constructor only calls _init.
	/// </summary>
	public c__n_net_securpharm_reftransactionserver()
	{
		_init() ;
	}
	
	/// <summary>
	/// When given an unbounded any array, it builds a new instance and fills it from the array,
	/// returning null if FromUnboundedAnyArray reports zero or fewer. Any other value is cast
	/// directly, which throws InvalidCastException if the value is not this type.
	/// </summary>
	public static explicit operator c__n_net_securpharm_reftransactionserver(Sybase.PowerBuilder.PBAny v)
	{
	    if ( v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray )
	    {
	        Sybase.PowerBuilder.PBUnboundedAnyArray anyArray = ( Sybase.PowerBuilder.PBUnboundedAnyArray ) v.Value;
	        c__n_net_securpharm_reftransactionserver actual = new c__n_net_securpharm_reftransactionserver() ;
	        if ( actual.FromUnboundedAnyArray ( anyArray ) > 0 )
	            return ( c__n_net_securpharm_reftransactionserver ) actual ;
	        else
	            return null ;
	    }
	    else
	        return (c__n_net_securpharm_reftransactionserver)v.Value ;
	}
}
