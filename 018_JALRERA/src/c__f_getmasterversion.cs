/*
 * Returns the master version as a fixed string literal; it takes no input and reads no state, so
 * every call gives the same value.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;


[PBGroup("f_getmasterversion", PBGroupType.Function, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, @"sqdataserviceamor3")]
internal class c__f_getmasterversion : PBFunction_Object
{
    [PBFunction("f_getmasterversion",new string[]{},PBModifier.Public,PBFunctionType.User)]
    public static PBString f_getmasterversion()
    {
        return new PBString("A3 24.0");
    }
} // end of c__f_getmasterversion
