/*
 * Two overloads pass an error id and message texts on to of_adderrmsg_2_345252223; the PBString[]
 * overload first copies the texts in order into an unbounded PowerBuilder string array.
 */
using Sybase.PowerBuilder;

/// <summary>The short form of of_adderrmsg_2_345252223 that the SecurPharm handlers call.</summary>
internal partial class c__n_net_errorsecurpharm
{
	public virtual void of_adderrmsg(PBLong al_errid, PBArray as_arrmsg)
	{
		this.of_adderrmsg_2_345252223(al_errid, as_arrmsg);
	}

	public virtual void of_adderrmsg(PBLong al_errid, PBString[] as_arrmsg)
	{
		PBArray la_msg = new PBUnboundedStringArray();
		for (int i = 0; i < as_arrmsg.Length; i++)
		{
			la_msg[la_msg.Extend(i + 1)] = as_arrmsg[i];
		}
		this.of_adderrmsg_2_345252223(al_errid, la_msg);
	}
}
