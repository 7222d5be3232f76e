/*
 * Runtime-error type with an event that returns 1, its own empty _init and the same PBAny
 * conversion as the other error types, plus a wrapper that keeps it typed.
 */
using System.Windows.Forms;
using Sybase.PowerBuilder;


[PBGroup("exu_sys", PBGroupType.UserObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
internal class c__exu_sys : PBRuntimeError
{
	[PBEvent("exu_sys")]
	public virtual PBInt exu_sys()
	{
		return new PBInt(1);
	}

	/// <summary>
	/// Declared new and private, so the constructor below binds to this empty method rather than to
	/// the base _init.
	/// </summary>
	new private void _init()
	{
	}

	public c__exu_sys()
	{
		_init();
	}

	public static explicit operator c__exu_sys(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedArray = (PBUnboundedAnyArray)v.Value;
			c__exu_sys pbType = new c__exu_sys();
			if (pbType.FromUnboundedAnyArray(unboundedArray) > 0)
			{
				return pbType;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__exu_sys)((c__exu_sys)v.Value);
		}
	}
} // end of c__exu_sys

/// <summary>
/// Wraps the error for PBRuntimeErrorE and exposes it, typed, as E.
/// </summary>
internal class c__exu_sysE : PBRuntimeErrorE
{
	public c__exu_sys E;

	public c__exu_sysE(c__exu_sys e) : base(e)
	{
		E = e;
	}
}
