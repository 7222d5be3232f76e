/*
 * Supplies class-name strings for a family of services and hands out shared service objects built
 * from them. Six getters each create their service on first use through the application's
 * gobj.of_create, keep it in a protected field, and return that same object on later calls while
 * it stays valid. Most getters ask a class-name event which class to build, so a subclass can swap
 * a service by overriding that event. The destructor passes every cached field to gobj.of_destroy
 * before the base class cleans up. An explicit conversion rebuilds an instance from a PBAny.
 */
using Sybase.PowerBuilder;

namespace Sybase.PowerBuilder
{
[Sybase.PowerBuilder.PBGroupAttribute("n_net_servicemgr", Sybase.PowerBuilder.PBGroupType.UserObject, "ECONOMICAL TECHNOLOGIES GmbH", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl",null, "sqdataserviceamor3")]
	 internal partial class n_net_servicemgr : c__n_eco_servicemgr
	{
		#region PowerBuilder definition

		/// <summary>
		/// Sets up a context label and returns c__const.ok; it does no other work and touches none
		/// of the cached services.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("n_mwi_servicemgr")]
		public virtual Sybase.PowerBuilder.PBInt n_mwi_servicemgr()
		{
			PBString __context = new PBString("n_mwi_servicemgr::n_Mwi_servicemgr");
			return c__const.ok;
		}

		/// <summary>
		/// This event and the other class-name events below return a fixed class name and read no
		/// state. Of this group, only ue_getbestandssrvclass, ue_gettextsrvclass,
		/// ue_getgeneratedidsrvclass and ue_getmatchingsrvclass are called in this class, each by
		/// its matching getter; the rest are only used wherever else they are raised.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getdwsrvzugangclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getdwsrvzugangclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdwsrvzugangclass");
			return new PBString("n_mwi_dwsrv_zugang");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getdssrvzugangclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getdssrvzugangclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdssrvzugangclass");
			return new PBString("n_mwi_dssrv_Zugang");
		}

		/// <summary>
		/// of_getbestandssrv passes this name to gobj.of_create, so an override here changes which
		/// class that getter builds.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getbestandssrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getbestandssrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getbestandssrvclass");
			return new PBString("n_mwi_bestandssrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_gettextsrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_gettextsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Gettextsrvclass");
			return new PBString("n_mwi_textsrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getstatsrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getstatsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getstatsrvclass");
			return new PBString("n_Mwi_StatSrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getgeneratedidsrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getgeneratedidsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getgeneratedidsrvclass");
			return new PBString("n_mwi_generatedidsrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getdwsrvinventurclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getdwsrvinventurclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdwsrvinventurclass");
			return new PBString("n_Mwi_DwSrv_Inventur");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getcheckandgetdataclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getcheckandgetdataclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getcheckandgetdataclass");
			return new PBString("n_mwi_checkandgetdatasrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getdwsrvabgangclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getdwsrvabgangclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdwsrvabgangclass");
			return new PBString("n_mwi_dwsrv_abgang");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getdssrvlagchaclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getdssrvlagchaclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdssrvlagchaclass");
			return new PBString("n_mwi_dssrv_lagcha");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getabusrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getabusrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getabusrvclass");
			return new PBString("n_mwi_abusrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getmwcconvertsrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getmwcconvertsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getmwcconvertsrvclass");
			return new PBString("n_mwc_convertsrv");
		}

		/// <summary>
		/// of_getartikelchecksrv does not call this event; it passes its own literal class name to
		/// gobj.of_create, so overriding this event does not change the object that getter creates.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getartikelchecksrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getartikelchecksrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getartikelchecksrvclass");
			return new PBString("n_mwi_ArtikelCheckSrv");
		}

		[Sybase.PowerBuilder.PBEventAttribute("ue_getmatchingsrvclass")]
		public virtual Sybase.PowerBuilder.PBString ue_getmatchingsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getmatchingsrvclass");
			return new PBString("n_mwc_matchingsrv");
		}

		/// <summary>
		/// IsValid is false both for a field that is still null and for an object that has been
		/// destroyed, so either case triggers a new of_create. The result is run through
		/// PBCheckNull, cast and stored in in_bestandssrv, and a later call returns the stored
		/// object without creating another. For example, the first call creates an object of the
		/// class named by ue_getbestandssrvclass; a second call returns that same object.
		/// </summary>
		public virtual c__n_mwi_bestandssrv of_getbestandssrv()
		{
			PBString __context = new PBString("n_mwi_servicemgr::of_Getbestandssrv");
			if( PBSystemFunctions.IsValid(in_bestandssrv) == false )
			{
				in_bestandssrv = (c__n_mwi_bestandssrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getbestandssrvclass()));
			}
			return in_bestandssrv;
		}

		/// <summary>
		/// Same create-once pattern as of_getbestandssrv, with the class named by
		/// ue_getgeneratedidsrvclass and in_generatedidsrv as the cache.
		/// </summary>
		public virtual c__n_mwi_generatedidsrv of_getgeneratedidsrv()
		{
			PBString __context = new PBString("n_mwi_servicemgr::of_Getgeneratedidsrv");
			if( PBSystemFunctions.IsValid(in_generatedidsrv) == false )
			{
				in_generatedidsrv = (c__n_mwi_generatedidsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getgeneratedidsrvclass()));
			}
			return in_generatedidsrv;
		}

		/// <summary>
		/// Same create-once pattern, but the class name is a literal here instead of the result of
		/// ue_getartikelchecksrvclass.
		/// </summary>
		public virtual c__n_mwi_artikelchecksrv of_getartikelchecksrv()
		{
			PBString __context = new PBString("n_mwi_servicemgr::of_GetArtikelChecksrv");
			if( PBSystemFunctions.IsValid(in_artikelchecksrv) == false )
			{
				in_artikelchecksrv = (c__n_mwi_artikelchecksrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_mwi_Artikelchecksrv")));
			}
			return in_artikelchecksrv;
		}

		/// <summary>
		/// Same create-once pattern, caching in in_matchingsrv the class named by
		/// ue_getmatchingsrvclass.
		/// </summary>
		public virtual c__n_mwc_matchingsrv of_getmatchingsrv()
		{
			PBString __context = new PBString("n_mwi_servicemgr::of_Getmatchingsrv");
			if( PBSystemFunctions.IsValid(in_matchingsrv) == false )
			{
				in_matchingsrv = (c__n_mwc_matchingsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_getmatchingsrvclass()));
			}
			return in_matchingsrv;
		}

		public virtual c__n_mwi_dwsrv of_getdwsrv()
		{
			c__n_mwi_dwsrv local_n_mwi_dwsrv = null;
			return local_n_mwi_dwsrv;
		}

		/// <summary>
		/// Same create-once pattern, caching in in_textsrv the class named by ue_gettextsrvclass.
		/// </summary>
		public virtual c__n_mwi_textsrv of_gettextsrv()
		{
			PBString __context = new PBString("n_mwi_servicemgr::of_Gettextsrv");
			if( PBSystemFunctions.IsValid(in_textsrv) == false )
			{
				in_textsrv = (c__n_mwi_textsrv)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, ue_gettextsrvclass()));
			}
			return in_textsrv;
		}

		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create()
		{
			base.create();
		}

		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy()
		{
			base.destroy();
		}

		/// <summary>
		/// Overrides the base class's event, so code that raises ue_getdwsrvclass through a
		/// c__n_eco_servicemgr reference gets this name.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getdwsrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getdwsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdwsrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_dwsrv");
		}

		/// <summary>
		/// Hands each cached service field to gobj.of_destroy, including fields that were never
		/// filled because their getter was never called. It then runs base.destructor, so this
		/// class's services are released before the base class does its own cleanup, and finally
		/// returns 0.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destructor")][Sybase.PowerBuilder.PBEventToken(Sybase.PowerBuilder.PBEventTokens.pbm_destructor)]
		public override Sybase.PowerBuilder.PBLong destructor()
		{
			PBString __context = new PBString("n_mwi_servicemgr::Destructor");
			PBLong __returnval = PBLong.DefaultValue;
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_bestandssrv);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_generatedidsrv);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_mwi_datetimesrv);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_artikelchecksrv);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_matchingsrv);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(in_textsrv);
			base.destructor();
			return new PBLong(0);
		}

		/// <summary>
		/// Overrides the base event so callers working through the base type get this service class
		/// name.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getdssrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getdssrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdssrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_dssrv");
		}

		/// <summary>
		/// Override of the base class-name event for the conversion service.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getconversionsrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getconversionsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getconversionsrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_Mwi_Conversionsrv");
		}

		/// <summary>
		/// Override of the base class-name event for the string service.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getstringsrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getstringsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getstringsrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_stringsrv");
		}

		/// <summary>
		/// Override of the base class-name event for the SQL service.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getsqlsrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getsqlsrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getsqlsrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_sqlsrv");
		}

		/// <summary>
		/// Override of the base class-name event for the date-time service; no getter in this class
		/// reads it.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getdatetimesrvclass")]
		public override Sybase.PowerBuilder.PBString ue_getdatetimesrvclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getdatetimesrvclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_datetimesrv");
		}

		/// <summary>
		/// Override of the base class-name event for the class-name provider.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("ue_getclassnameproviderclass")]
		public override Sybase.PowerBuilder.PBString ue_getclassnameproviderclass()
		{
			PBString __context = new PBString("n_mwi_servicemgr::ue_Getclassnameproviderclass");
			PBString __returnval = PBString.DefaultValue;
			return new PBString("n_mwi_ClassNameProvider");
		}

		#endregion

		/// <summary>
		/// Cache for of_getbestandssrv. These fields are protected, so subclasses can read or
		/// replace the cached objects directly, and each one is released in the destructor.
		/// </summary>
		protected c__n_mwi_bestandssrv in_bestandssrv;
		protected c__n_mwi_textsrv in_textsrv;
		protected c__n_mwi_generatedidsrv in_generatedidsrv;
		protected c__n_mwi_datetimesrv in_mwi_datetimesrv;
		protected c__n_mwi_artikelchecksrv in_artikelchecksrv;
		protected c__n_mwc_matchingsrv in_matchingsrv;

		/// <summary>
		/// Every cache starts out null before _init runs, so the first call to any getter fails its
		/// IsValid check and creates the service.
		/// </summary>
		public n_net_servicemgr() : base()
		{
			in_bestandssrv = null;
			in_textsrv = null;
			in_generatedidsrv = null;
			in_mwi_datetimesrv = null;
			in_artikelchecksrv = null;
			in_matchingsrv = null;
			_init();
		}

		/// <summary>
		/// When the PBAny holds a PBUnboundedAnyArray, the conversion builds a new instance and
		/// fills it from that array. It returns the instance only when FromUnboundedAnyArray
		/// reports a count above 0; for any result of 0 or less it returns null. Any other payload
		/// goes through a plain C# cast, which yields null for a null Value and throws
		/// InvalidCastException for an object of another type.
		/// </summary>
		public static explicit operator Sybase.PowerBuilder.n_net_servicemgr(Sybase.PowerBuilder.PBAny v )
		{
			if( v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray )
			{
				Sybase.PowerBuilder.PBUnboundedAnyArray uba = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
				Sybase.PowerBuilder.n_net_servicemgr rv = new Sybase.PowerBuilder.n_net_servicemgr();
				if( rv.FromUnboundedAnyArray(uba) > 0 )
				{
					return rv;
				}
				return null;
			}
			else
				return (Sybase.PowerBuilder.n_net_servicemgr)v.Value;
		}

	}
}
