/*
 * Returns the full version as a fixed string literal with no input or state; it carries one more
 * dotted part than f_getmasterversion's value.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;


[PBGroup("f_getversion", PBGroupType.Function, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, @"sqdataserviceamor3")]
internal class c__f_getversion : PBFunction_Object
{
    [PBFunction("f_getversion",new string[]{},PBModifier.Public,PBFunctionType.User)]
    public static PBString f_getversion()
    {
        return new PBString("A3 24.0.3");
    }
} // end of c__f_getversion
