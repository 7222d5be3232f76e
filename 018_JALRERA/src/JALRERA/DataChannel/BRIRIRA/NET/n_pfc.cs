/*
 * Builds a chain of five SQL service wrappers: pfc_n_cst_sql, then n_cst_sql, n_sys_basesqlsrv,
 * n_sys_sqlsrv and n_mwi_sqlsrv, each creating its own matching PowerBuilder object, with methods
 * added only at the last level. Building an n_mwi_sqlsrv runs every base constructor first, and
 * each one stores a new object in __nvo__, so the c__n_mwi_sqlsrv assigned last is the one kept.
 * Its three methods convert .NET arguments to PowerBuilder values, call the matching method under
 * the object's session, and convert the result back.
 */
namespace JALRERA.DataChannel.BRIRIRA.NET {
	[System.Diagnostics.DebuggerStepThrough()]
	public class pfc_n_cst_sql : JALRERA.DataChannel.BRIRIRA.NET.n_sys_basesrv {
		public pfc_n_cst_sql() {
			c__sqdataserviceamor3.InitAssembly();
			// The flag is true only when the runtime type is exactly pfc_n_cst_sql; for a subclass
			// such as n_mwi_sqlsrv, GetType().Name differs, so this level passes false.
			this.__nvo__ = (c__pfc_n_cst_sql)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__pfc_n_cst_sql), (this.GetType().Name == "pfc_n_cst_sql"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		/// <summary>
		/// The base parameterless constructors still run before this body, and then __nvo__ is set
		/// to the given object.
		/// </summary>
		internal pfc_n_cst_sql(c__pfc_n_cst_sql nvo) {
			this.__nvo__ = nvo;
		}
		/// <summary>
		/// Accepts an object taken from another wrapper's InternalControl; it must be a c__n_ext,
		/// or the cast throws.
		/// </summary>
		public pfc_n_cst_sql(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}

	[System.Diagnostics.DebuggerStepThrough()]
	public class n_cst_sql : JALRERA.DataChannel.BRIRIRA.NET.pfc_n_cst_sql {
		public n_cst_sql() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_cst_sql)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_cst_sql), (this.GetType().Name == "n_cst_sql"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_cst_sql(c__n_cst_sql nvo) {
			this.__nvo__ = nvo;
		}
		public n_cst_sql(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}

	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys_basesqlsrv : JALRERA.DataChannel.BRIRIRA.NET.n_cst_sql {
		public n_sys_basesqlsrv() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys_basesqlsrv)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys_basesqlsrv), (this.GetType().Name == "n_sys_basesqlsrv"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys_basesqlsrv(c__n_sys_basesqlsrv nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys_basesqlsrv(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}

	[System.Diagnostics.DebuggerStepThrough()]
	public class n_sys_sqlsrv : JALRERA.DataChannel.BRIRIRA.NET.n_sys_basesqlsrv {
		public n_sys_sqlsrv() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_sys_sqlsrv)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_sys_sqlsrv), (this.GetType().Name == "n_sys_sqlsrv"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_sys_sqlsrv(c__n_sys_sqlsrv nvo) {
			this.__nvo__ = nvo;
		}
		public n_sys_sqlsrv(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
	}

	[System.Diagnostics.DebuggerStepThrough()]
	public class n_mwi_sqlsrv : JALRERA.DataChannel.BRIRIRA.NET.n_sys_sqlsrv {
		public n_mwi_sqlsrv() {
			c__sqdataserviceamor3.InitAssembly();
			this.__nvo__ = (c__n_mwi_sqlsrv)((Sybase.PowerBuilder.PBSessionBase)Sybase.PowerBuilder.Win.PBSession.CurrentSession).CreateInstance(typeof(c__n_mwi_sqlsrv), (this.GetType().Name == "n_mwi_sqlsrv"));
			c__sqdataserviceamor3.RestoreOldSession();
		}
		internal n_mwi_sqlsrv(c__n_mwi_sqlsrv nvo) {
			this.__nvo__ = nvo;
		}
		public n_mwi_sqlsrv(System.MarshalByRefObject nvo) {
			this.__nvo__ = (c__n_ext)nvo;
		}
		public virtual string of_getinclauseforarray(object[] aa_any, int al_columntype) {
			// The object's session is made current for the call, and RestoreOldSession at the end
			// switches back before returning.
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			string toret;
			Sybase.PowerBuilder.PBArray c__aa_any1 = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			// A null aa_any skips the assignment, so the inner method receives an empty array
			// rather than null.
			if (aa_any != null) c__aa_any1.AssignTranspose(aa_any, false);
			Sybase.PowerBuilder.PBLong c__al_columntype2 = new Sybase.PowerBuilder.PBLong(al_columntype);
			toret = (string)((c__n_mwi_sqlsrv)this.__nvo__).of_getinclauseforarray_2_1875022546(c__aa_any1, c__al_columntype2);
			c__sqdataserviceamor3.RestoreOldSession();
			return toret;
		}
		public virtual string of_getalltablecolums(string as_table, ref string as_error) {
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			string toret;
			Sybase.PowerBuilder.PBString c__as_table1 = new Sybase.PowerBuilder.PBString(as_table);
			// as_error travels both ways: its current text goes in as a PBString passed by ref,
			// and whatever the inner method leaves there is copied back to the caller's as_error.
			Sybase.PowerBuilder.PBString c__as_error2 = (Sybase.PowerBuilder.PBString)as_error;
			toret = (string)((c__n_mwi_sqlsrv)this.__nvo__).of_getalltablecolums(c__as_table1, ref c__as_error2);
			as_error = (string)c__as_error2;
			c__sqdataserviceamor3.RestoreOldSession();
			return toret;
		}
		/// <summary>
		/// Uses the same conversion as of_getinclauseforarray, with the column name wrapped as a
		/// PBString and the type as a PBLong.
		/// </summary>
		public virtual string of_getwhereclauseforarray(object[] aa_array, string as_colname, int al_coltype) {
			c__sqdataserviceamor3.InitSession(((Sybase.PowerBuilder.PBPowerObject)this.__nvo__).Session);
			string toret;
			Sybase.PowerBuilder.PBArray c__aa_array1 = new Sybase.PowerBuilder.PBUnboundedAnyArray();
			if (aa_array != null) c__aa_array1.AssignTranspose(aa_array, false);
			Sybase.PowerBuilder.PBString c__as_colname2 = new Sybase.PowerBuilder.PBString(as_colname);
			Sybase.PowerBuilder.PBLong c__al_coltype3 = new Sybase.PowerBuilder.PBLong(al_coltype);
			toret = (string)((c__n_mwi_sqlsrv)this.__nvo__).of_getwhereclauseforarray_3_1875022546(c__aa_array1, c__as_colname2, c__al_coltype3);
			c__sqdataserviceamor3.RestoreOldSession();
			return toret;
		}
	}
}
