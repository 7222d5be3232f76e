/*
 * Resolves database sequence names and key tables for generated IDs, on top of the inherited
 * generated-ID service. of_getsequencename turns a key into an uppercase SEQ_-prefixed name. For
 * two keys it prefers a S9001SNO-specific sequence, but only when of_existssequence confirms that
 * sequence exists. of_getsnotableforkey picks one of two table-name constants by key.
 */
using Sybase.PowerBuilder;

[PBGroupAttribute("n_mwi_generatedidsrv", PBGroupType.UserObject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwi_nv.pbl", null, "sqdataserviceamor3")]
class c__n_mwi_generatedidsrv: c__n_sys_generatedidsrv {
	
	#region Variables
	[PBConstantAttribute]
	public static PBString s9001sno = new PBString("s9001sno");
	[PBConstantAttribute]
	public static PBString x9520gid = new PBString("x9520gid");
	#endregion
	
	#region Events
	
	[PBEventAttribute("n_mwi_generatedidsrv")]
	public virtual PBInt n_mwi_generatedidsrv() {
		return c__const.ok;
	}
	
	[PBEventAttribute("create")]
	public override void create() {
		base.create();
	}
	
	[PBEventAttribute("destroy")]
	public override void destroy() {
		base.destroy();
	}
	#endregion
	
	#region User-defined Functions
	
	public override PBString of_getsequencename(
		[PBReadOnlyAttribute()] PBString as_key) {
		PBString ls_seqname = PBString.DefaultValue, ls_newPrefix = PBString.DefaultValue;
	
		// Uppercasing first makes the result independent of the caller's casing, so "Pos.Id" and
		// "pos.id" both end as "SEQ_POS_ID".
		ls_seqname = PBSystemFunctions.Upper(as_key);
		// Punkt ist nicht mehr erlaubt, raus damit, es darf nur der Unterstrich dort sein.
		ls_seqname = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_globalreplace(ls_seqname, new PBString("."), new PBString("_"));
		ls_seqname = new PBString("SEQ_") + ls_seqname;
		
		// Diese Keys sollten auf zentrale Tabellen schauen.
		PBString ls_asKeyLower = PBSystemFunctions.Lower(as_key);
		// The test uses the lowercased key, so "AMQ" matches too; the alternate name is built from
		// the key uppercased but without the dot replacement.
		if ( ls_asKeyLower == new PBString("amq") || ls_asKeyLower == c__mwi_sno.paket ) {
			ls_newPrefix = new PBString("SEQ_S9001SNO_") + PBSystemFunctions.Upper(as_key);
			// Check, ob es die Seq schon gibt. (Falls nicht, wegen Zugriffsrechte und Neuanlage!!!!)
			if (of_existssequence(ls_newPrefix)  == c__const.yes ) {
				// Nur dann verwenden.
				ls_seqname = ls_newPrefix;
			}
		} // end if
		
		return ls_seqname;
	}
	
	#region of_getsnotableforkey
	
	/// <arguments>
	/// PBString as_key
	/// </arguments>
	/// <returns>
	/// PBString
	/// </returns>
	public virtual PBString of_getsnotableforkey(PBString as_key) {
		PBString ls_stable = PBString.DefaultValue;
		
		// Case-insensitive match on four ID keys: "Run_ID" yields the x9520gid constant, while any
		// other key, including an empty one, yields s9001sno.
		if ( PBSystemFunctions.Lower(as_key) == new PBString("run_id") || PBSystemFunctions.Lower(as_key) == new PBString("wfl_id") || PBSystemFunctions.Lower(as_key) == new PBString("plan_id") || PBSystemFunctions.Lower(as_key) == new PBString("parm_id") ) {
			ls_stable = x9520gid;
		}
		else {
			ls_stable = s9001sno;
		} // end if
		
		return ls_stable;
	}
	#endregion
	#endregion
	
	#region Constructor
	public c__n_mwi_generatedidsrv() {
		_init();
	}
	
	public static explicit operator c__n_mwi_generatedidsrv(PBAny v) {
		if (v.Value is PBUnboundedAnyArray) {
			 PBUnboundedAnyArray a = (PBUnboundedAnyArray)v.Value;
			c__n_mwi_generatedidsrv b = new c__n_mwi_generatedidsrv();
			// A result of zero or less means the array could not fill the object, so null is
			// returned instead of a partly filled instance.
			if ( b.FromUnboundedAnyArray(a) > 0 ) {
				return b;
			}
			return null;
		}
		
		// Any value that is not an unbounded array is cast directly, so a value of another type
		// throws InvalidCastException.
		return (c__n_mwi_generatedidsrv)v.Value;
	}
	#endregion
} // end of n_mwi_generatedidsrv

// Global variable references:
// None
