/*
 * Stores text as archives in two datastores: one header row per archive in ids_archivkopf, and the
 * text itself in ids_archivpos, split into parts of at most 1950 characters. of_insertarchiv takes
 * a new id from the generated-id service and adds the header and then the parts, in memory only.
 * of_save later writes the headers and then the parts between sqlca.of_start and of_finish.
 * of_load_1_1746598010 retrieves headers and parts for a set of ids, and of_getarchiv joins the
 * parts of one id back into a string. The constructor creates both datastores and the destructor
 * destroys them.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;


    [PBGroup(@"n_mwi_baseablagearchiv",PBGroupType.UserObject,"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_nv.pbl",null,@"sqdataserviceamor3")]
     class c__n_mwi_baseablagearchiv : c__n_sys
    {
		[PBConstant] public static PBLong consttype_certificatesecurpharm;
		/// <summary>
		/// Header rows, one per archive, with BloId, BloType, ArcName, Des and ArcSize.
		/// </summary>
		protected c__ds_mwi_base ids_archivkopf;
		/// <summary>
		/// Part rows with BloId, PartId and a Part text chunk; one archive spans several rows when
		/// its text exceeds 1950 characters.
		/// </summary>
		protected c__ds_mwi_base ids_archivpos;

		[PBEvent("n_mwi_baseablagearchiv")]
		 public virtual PBInt n_mwi_baseablagearchiv ()
		{
			return c__const.ok;
		}
		static c__n_mwi_baseablagearchiv () { 
			consttype_certificatesecurpharm = 1;
		}
		/// <summary>
		/// Returns ok or error. The header must come first because it fills al_id, which the parts
		/// then carry; the parts are skipped when the header fails. ArcSize is the full length of
		/// as_txt. Rows are only added in memory until of_save runs.
		/// </summary>
		public virtual PBLong of_insertarchiv (ref PBLong al_id,[PBReadOnly] PBLong al_type,[PBReadOnly] PBString as_name,[PBReadOnly] PBString as_des,PBString as_txt)
		{
			PBLong ll_rc = default(PBLong);
			ll_rc = c__const.ok;
			if(of_insertarchivkopf (ref al_id,al_type,as_name,as_des,PBSystemFunctions.Len(as_txt)) == c__const.error)
			{
			ll_rc = c__const.error;
			}
			if(ll_rc == c__const.ok)
			{
			if(of_insertarchivpos (al_id,as_txt) == c__const.error)
			{
			ll_rc = c__const.error;
			}
			}
			return ll_rc;
		}
		public virtual PBLong of_insertarchivkopf (ref PBLong al_id,[PBReadOnly] PBLong al_type,[PBReadOnly] PBString as_name,[PBReadOnly] PBString as_des,[PBReadOnly] PBLong al_size)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_row = default(PBLong);
			c__n_mwi_generatedidsrv ln_gen = null;
			ln_gen = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getgeneratedidsrv();
			ll_rc = c__const.ok;
			// The id comes from the generated-id service for table s9510arc, column bloid. al_id
			// receives it even when it is zero or less; in that case no row is added and error is
			// returned.
			al_id = ln_gen.of_getid(c__mwi_sno.s9510arc_bloid, new PBString ("s9510arc"), new PBString ("bloid"));
			if(al_id > 0)
			{
			ll_row = ids_archivkopf.InsertRow(0);
			ids_archivkopf.SetItem(ll_row,new PBString ("BloId"),al_id);
			ids_archivkopf.SetItem(ll_row,new PBString ("BloType"),al_type);
			// Name and description are cut to 255 characters before trimming, so leading or
			// trailing blanks can leave the stored value shorter than 255.
			ids_archivkopf.SetItem(ll_row,new PBString ("ArcName"),PBSystemFunctions.Trim(PBSystemFunctions.Left(as_name,255)));
			ids_archivkopf.SetItem(ll_row,new PBString ("Des"),PBSystemFunctions.Trim(PBSystemFunctions.Left(as_des,255)));
			ids_archivkopf.SetItem(ll_row,new PBString ("ArcSize"),al_size);
			}
			else
			{
			ll_rc = c__const.error;
			}
			return ll_rc;
		}
		/// <summary>
		/// Walks the text in steps of 1950. For a length of 4000 the starts are 1, 1951 and 3901,
		/// giving parts of 1950, 1950 and 100 characters. Empty text adds no rows. Always returns
		/// ok.
		/// </summary>
		public virtual PBLong of_insertarchivpos ([PBReadOnly] PBLong al_id,[PBReadOnly] PBString as_txt)
		{
			PBLong ll_anzahl = default(PBLong);
			PBLong ll_start = default(PBLong);
			PBLong ll_row = default(PBLong);
			ll_anzahl = PBSystemFunctions.Len(as_txt);
			ll_start = 1;
			while (ll_start <= ll_anzahl)
			{
			ll_row = ids_archivpos.InsertRow(0);
			ids_archivpos.SetItem(ll_row,new PBString ("BloId"),al_id);
			// PartId is the row number in ids_archivpos, so it continues after any rows already in
			// the datastore instead of restarting at 1 for each archive.
			ids_archivpos.SetItem(ll_row,new PBString ("PartId"),ll_row);
			ids_archivpos.SetItem(ll_row,new PBString ("Part"),PBSystemFunctions.Mid(as_txt,ll_start,1950));
			ll_start += 1950;
			}
			return c__const.ok;
		}
		/// <summary>
		/// Header rows are saved before part rows, and the parts are not saved when the header save
		/// fails. of_finish runs only when of_start returned a positive value, and it is passed
		/// ll_rc as the result.
		/// </summary>
		[PBFunction ("of_save", new string[] {}, PBModifier.Prot, PBFunctionType.Function)]
		 public virtual PBLong of_save ()
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_succ = default(PBLong);
			ll_rc = c__const.ok;
			ll_succ = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString ("n_mwi_BaseAblageArchiv::of_Save"),c__ta.write);
			if(ids_archivkopf.ue_save() < 0)
			{
			ll_rc = c__const.error;
			}
			if(ll_rc == c__const.ok)
			{
			if(ids_archivpos.ue_save() < 0)
			{
			ll_rc = c__const.error;
			}
			}
			if(ll_succ > 0)
			{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_succ,ll_rc);
			}
			return ll_rc;
		}
		/// <summary>
		/// Loads headers from S9510ARC and parts from S9511ARP for every id in al_arrid through the
		/// datastore service, inside the same of_start/of_finish bracket that of_save uses. The
		/// parts are not retrieved when the header retrieval returns a negative value.
		/// </summary>
		public virtual PBLong of_load_1_1746598010 ([PBArray (typeof (PBLong))] [PBReadOnly] PBArray al_arrid)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_success = default(PBLong);
			c__n_mwi_dssrv ln_datastore;
			ln_datastore = (c__n_mwi_dssrv)(c__n_sys_dssrv)PBSystemFunctions.PBCheckNull((PBPowerObject)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdssrv());
			ll_rc = c__const.ok;
			ll_success = (PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start(new PBString ("n_mwi_BaseAblageArchiv::of_Load"),c__ta.write);
			if(of_retrievearray_5_1746598010_345412925(ln_datastore,al_arrid.ToUnbounded(typeof(PBLong)),new PBString ("s9510arc.bloid"),new PBString (""),new PBString ("n_mwi_BaseAblageArchiv::of_Load - S9510ARC"),ids_archivkopf) < 0)
			{
				ll_rc = c__const.error;
			}
			if(ll_rc == c__const.ok)
			{
			if(of_retrievearray_5_1746598010_345412925(ln_datastore,al_arrid.ToUnbounded(typeof(PBLong)),new PBString ("s9511arp.bloid"),new PBString (""),new PBString ("n_mwi_BaseAblageArchiv::of_Load - S9511ARP"),ids_archivpos) < 0)
			{
				ll_rc = c__const.error;
			}
			}
			if(ll_success > 0)
			{
			c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((PBInt)ll_success,ll_rc);
			}
			return ll_rc;
		}
		public virtual PBLong of_getarchiv ([PBReadOnly] PBLong al_id,ref PBString as_txt)
		{
			PBLong ll_rc = default(PBLong);
			PBLong ll_found = default(PBLong);
			PBLong ll_rows = default(PBLong);
			PBString ls_filter = default(PBString);
			ll_rc = c__const.ok;
			as_txt = new PBString ("");
			ls_filter = new PBString ("BloId = ") + PBSystemFunctions.String(al_id);
			// The search range ends one past the last row. Each later Find starts just after the
			// previous hit, so matching rows are visited top to bottom and their parts are
			// appended in row order.
			ll_rows = ids_archivpos.RowCount() + 1;
			ll_found = (PBLong)ids_archivpos.Find(ls_filter,1,ll_rows);
			// When no row matches, the result is error and as_txt stays empty. The loop ends when
			// Find returns zero or less.
			if(ll_found > 0)
			{
			while (ll_found > 0)
			{
			as_txt += ids_archivpos.GetItemString(ll_found,new PBString ("Part"));
			ll_found = (PBLong)ids_archivpos.Find(ls_filter,ll_found + 1,ll_rows);
			}
			}
			else
			{
			ll_rc = c__const.error;
			}
			return ll_rc;
		}
		[PBEventToken(PBEventTokens.pbm_destructor)]
		[PBEvent("destructor")]
		 public override PBLong destructor ()
		{
			// Both datastores are released through gobj before the base destructor runs.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_archivkopf);
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_archivpos);
			base.destructor();
			return new PBLong (0L);
		}
		[PBEvent("create")]
		 public override void create ()
		{
            base.create();
		}
		[PBEvent("constructor")]
		[PBEventToken(PBEventTokens.pbm_constructor)]
		 public override PBLong constructor ()
		{
			PBLong result = default(PBLong);
			result = base.constructor();
			// The base constructor runs first. Then both datastores are created through gobj,
			// passing this object, class ds_mwi_base and the header or part dataobject.
			ids_archivkopf = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull((PBAny)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new PBString ("ds_mwi_base"),new PBString ("d_mwi_AblageArchiv_Kopf"),new PBString ("")));
			ids_archivpos = (c__ds_mwi_base)(PBPowerObject)PBSystemFunctions.PBCheckNull((PBAny)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new PBString ("ds_mwi_base"),new PBString ("d_mwi_AblageArchiv_Pos"),new PBString ("")));
			return new PBLong (0L);
		}
		[PBEvent("destroy")]
		 public override void destroy ()
		{
            base.destroy();
		}
		/// <summary>
		/// Copies the incoming array into a new unbounded long array. It then passes that array,
		/// with the column, the extra where clause, the comment and the target datastore, to the
		/// service's of_retrievearray_5_1746598010.
		/// </summary>
		public PBLong of_retrievearray_5_1746598010_345412925(c__n_sys_dssrv this__object,PBArray al_array,PBString as_column,PBString as_extrawhere,PBString as_comment,c__ds_sys ads_datastore)
		{
			PBArray array = new PBUnboundedLongArray();
			array.AssignFrom(al_array);						
			PBLong result = this__object.of_retrievearray_5_1746598010(array,as_column,as_extrawhere,as_comment,ads_datastore);
			return result;
		}
		public c__n_mwi_baseablagearchiv () {  _init(); }

		public static explicit operator c__n_mwi_baseablagearchiv (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_baseablagearchiv obj;
				obj = new c__n_mwi_baseablagearchiv ();
				if(obj.FromUnboundedAnyArray(arr) > 0)
					return obj;
				else
					return null;
			}
			else
			{
				return (c__n_mwi_baseablagearchiv)v.Value;
			}
		}
    }


    /// <summary>
    /// Concrete archive object; it only adds event stubs and uses the base archive logic as is.
    /// </summary>
    [PBGroup(@"n_mwi_ablagearchiv",PBGroupType.UserObject,"",@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwi_nv.pbl",null,@"sqdataserviceamor3")]
     class c__n_mwi_ablagearchiv : c__n_mwi_baseablagearchiv
    {
		[PBEvent("n_mwi_ablagearchiv")]
		 public virtual PBInt n_mwi_ablagearchiv ()
		{
			return c__const.ok;
		}
		[PBEvent("create")]
		 public override void create ()
		{
            base.create();
		}
		[PBEvent("destroy")]
		 public override void destroy ()
		{
            base.destroy();
		}
		public c__n_mwi_ablagearchiv () {  _init(); }

		public static explicit operator c__n_mwi_ablagearchiv (PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)v.Value;
				c__n_mwi_ablagearchiv obj;
				obj = new c__n_mwi_ablagearchiv ();
				if(obj.FromUnboundedAnyArray(arr) > 0)
					return obj;
				else
					return null;
			}
			else
			{
				return (c__n_mwi_ablagearchiv)v.Value;
			}
		}
    }
