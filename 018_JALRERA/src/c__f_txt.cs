/*
 * Text helpers. The one-argument f_txt hands its input back unchanged. The two-argument form
 * starts from a local copy, lets the string service substitute the parameter values into it, and
 * returns the result.
 */
using System.Windows.Forms;
using System.ComponentModel;
using Sybase.PowerBuilder;


[PBGroup("f_txt", PBGroupType.Function, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_zdms.pbl", null, @"sqdataserviceamor3")]
internal class c__f_txt : PBFunction_Object
{
	[PBFunction("f_txt", new string[] { "string" }, PBModifier.Public, PBFunctionType.User)]
	public static PBString f_txt([PBReadOnly] PBString as_text)
	{
		// No translation or lookup happens here; callers get back exactly the text they passed.
		return as_text;
	}

	[PBFunction("f_txt",new string[]{"string","any"},PBModifier.Public,PBFunctionType.User)]
    public static PBString f_txt__ARRAY_any([PBReadOnly] PBString as_text,[PBReadOnly, PBArray(typeof(PBAny))] PBArray aa_parms)
    {
        PBString ls_text=PBString.DefaultValue;
        ls_text=as_text;
        c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_substituteparms_2_1875022546(ref ls_text,aa_parms);
        return ls_text;
    }
} // end of c__f_txt
