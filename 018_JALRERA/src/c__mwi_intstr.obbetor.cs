using Sybase.PowerBuilder;

/// <summary>The company name that c__n_mwi_applicationmgr.ue_getcompanylongname returns.</summary>
internal partial class c__mwi_intstr
{
	public static PBString obbetor = new PBString("OBBETOR");
}
