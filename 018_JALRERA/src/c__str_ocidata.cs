/*
 * Nested PowerBuilder structure holding only public fields, each starting at its type's
 * DefaultValue rather than null.
 */
using Sybase.PowerBuilder;

/// <summary>
/// The OCI order line as c__n_net_ocibestellung fills and reads it: l_ long values, d_ factors
/// and s_ texts of one position of the punch-out order.
/// </summary>
internal partial class c__n_net_ocibestellung
{
	/// <summary>
	/// Registered under the name str_ocidata. As an array element it is created fresh, and array
	/// assignment calls Clone on each element.
	/// </summary>
	[PBGroup("str_ocidata", PBGroupType.PBStructure, "", "", null, "sqdataserviceamor3")]
	internal class c__str_ocidata : PBStructure
	{
		/// <summary>
		/// Thirteen PBLong fields follow.
		/// </summary>
		public PBLong l_art = PBLong.DefaultValue;
		public PBLong l_lie = PBLong.DefaultValue;
		public PBLong l_lag = PBLong.DefaultValue;
		public PBLong l_knd = PBLong.DefaultValue;
		public PBLong l_hau = PBLong.DefaultValue;
		public PBLong l_afs = PBLong.DefaultValue;
		public PBLong l_koc = PBLong.DefaultValue;
		public PBLong l_lagstat = PBLong.DefaultValue;
		public PBLong l_nachbearb = PBLong.DefaultValue;
		public PBLong l_artnumrows = PBLong.DefaultValue;
		public PBLong l_leadtime = PBLong.DefaultValue;
		public PBLong l_nbtype = PBLong.DefaultValue;
		public PBLong l_maxpos = PBLong.DefaultValue;
		/// <summary>
		/// Four PBDouble fields.
		/// </summary>
		public PBDouble d_lagfakstr = PBDouble.DefaultValue;
		public PBDouble d_lagfaknrstr = PBDouble.DefaultValue;
		public PBDouble d_lagfakpreisstr = PBDouble.DefaultValue;
		public PBDouble d_taxset = PBDouble.DefaultValue;
		/// <summary>
		/// Sixteen PBString fields; code that reads s_quanitity must use that spelling.
		/// </summary>
		public PBString s_vendor = PBString.DefaultValue;
		public PBString s_uni = PBString.DefaultValue;
		public PBString s_tax = PBString.DefaultValue;
		public PBString s_priceunit = PBString.DefaultValue;
		public PBString s_lieartnum = PBString.DefaultValue;
		public PBString s_cur = PBString.DefaultValue;
		public PBString s_artuni = PBString.DefaultValue;
		public PBString s_steuerkz = PBString.DefaultValue;
		public PBString s_quanitity = PBString.DefaultValue;
		public PBString s_longtext = PBString.DefaultValue;
		public PBString s_grt = PBString.DefaultValue;
		public PBString s_extbelid = PBString.DefaultValue;
		public PBString s_description = PBString.DefaultValue;
		public PBString s_urlanhang = PBString.DefaultValue;
		public PBString s_price = PBString.DefaultValue;
		public PBString s_herartnum = PBString.DefaultValue;
	}
}
