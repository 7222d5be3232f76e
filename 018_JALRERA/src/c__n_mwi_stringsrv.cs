[Sybase.PowerBuilder.PBGroupAttribute("n_mwi_stringsrv", Sybase.PowerBuilder.PBGroupType.userobject, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal partial class c__n_mwi_stringsrv : c__n_eco_stringsrv
{
	/// <summary>
	/// Event handler named after the class; it does no work of its own and only returns
	/// c__const.ok.
	/// </summary>
	[Sybase.PowerBuilder.PBEventAttribute("n_mwi_stringsrv")]
	public virtual Sybase.PowerBuilder.PBInt n_mwi_stringsrv()
	{

		return c__const.ok;
	}

	public virtual Sybase.PowerBuilder.PBString of_putinvtostr([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_belnr, Sybase.PowerBuilder.PBLong al_belpos)
	{

		Sybase.PowerBuilder.PBString ls_str = Sybase.PowerBuilder.PBString.DefaultValue;

		ls_str = as_belnr + new Sybase.PowerBuilder.PBString("*/*") + Sybase.PowerBuilder.PBSystemFunctions.String(al_belpos);

		return ls_str;
	}

	public virtual void of_extractinvfromstr([Sybase.PowerBuilder.PBReadOnlyAttribute] Sybase.PowerBuilder.PBString as_str, ref Sybase.PowerBuilder.PBString as_belnr, ref Sybase.PowerBuilder.PBLong al_belpos)
	{

		as_belnr = Sybase.PowerBuilder.PBSystemFunctions.Mid(as_str, new Sybase.PowerBuilder.PBInt(1), Sybase.PowerBuilder.PBSystemFunctions.Pos(as_str, new Sybase.PowerBuilder.PBString("*/*")) - new Sybase.PowerBuilder.PBInt(1));

		// The position starts three characters after the separator, skipping its length. The
		// trimmed length of the whole string is used as the Mid length so that the rest of the
		// string is always covered; for the example, Mid starts at 8 and Long("3") gives 3.
		al_belpos = Sybase.PowerBuilder.PBSystemFunctions.Long(Sybase.PowerBuilder.PBSystemFunctions.Mid(as_str, Sybase.PowerBuilder.PBSystemFunctions.Pos(as_str, new Sybase.PowerBuilder.PBString("*/*")) + new Sybase.PowerBuilder.PBInt(3), Sybase.PowerBuilder.PBSystemFunctions.Len(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_str))));
	}

	/// <summary>
	/// Brings the value to exactly seven characters and then recomputes the last character as a
	/// check digit from the first six digits.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_preparepzn(Sybase.PowerBuilder.PBString as_pzn)
	{

		Sybase.PowerBuilder.PBLong ll_laenge = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBLong ll_i = Sybase.PowerBuilder.PBLong.DefaultValue;
		Sybase.PowerBuilder.PBDouble ld_sum = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBDouble ld_pruef = Sybase.PowerBuilder.PBDouble.DefaultValue;
		Sybase.PowerBuilder.PBString ls_temp = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_pznnew = Sybase.PowerBuilder.PBString.DefaultValue;

		ll_laenge = Sybase.PowerBuilder.PBSystemFunctions.Len(as_pzn);

		// Shorter values are padded with leading zeros up to seven characters; "12345" becomes
		// "0012345".
		if ((ll_laenge <= new Sybase.PowerBuilder.PBInt(7)))
		{
			ls_temp = Sybase.PowerBuilder.PBSystemFunctions.Fill(new Sybase.PowerBuilder.PBString("0"), new Sybase.PowerBuilder.PBInt(7) - ll_laenge);
			ls_pznnew = ls_temp + as_pzn;

		}
		else if ((ll_laenge > new Sybase.PowerBuilder.PBInt(7)))
		{
			// Longer values keep only their last seven characters, trimmed.
			ls_pznnew = Sybase.PowerBuilder.PBSystemFunctions.Trim(Sybase.PowerBuilder.PBSystemFunctions.Right(as_pzn, new Sybase.PowerBuilder.PBInt(7)));

		}

		// Digits 1 to 6 are weighted 2 to 7 and summed. For "0012345", the sum is
		// 0*2+0*3+1*4+2*5+3*6+4*7 = 60.
		for ((ll_i) = new Sybase.PowerBuilder.PBInt(1); (ll_i) <= new Sybase.PowerBuilder.PBInt(6); ll_i += (Sybase.PowerBuilder.PBLong)1)
		{
			ld_sum = ld_sum + Sybase.PowerBuilder.PBSystemFunctions.Long(Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_pznnew, ll_i, new Sybase.PowerBuilder.PBInt(1))) * (ll_i + new Sybase.PowerBuilder.PBInt(1));
		}

		// The remainder modulo 11 is the check digit; for 60 it is 5.
		ld_pruef = Sybase.PowerBuilder.PBSystemFunctions.Mod(ld_sum, new Sybase.PowerBuilder.PBInt(11));

		// A remainder of 10 cannot fit in one character, so it is written as 0.
		if ((ld_pruef == new Sybase.PowerBuilder.PBInt(10)))
		{
			ld_pruef = new Sybase.PowerBuilder.PBInt(0);

		}

		// The seventh character is replaced by the computed digit; the example stays "0012345".
		ls_pznnew = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_pznnew, new Sybase.PowerBuilder.PBInt(6)) + Sybase.PowerBuilder.PBSystemFunctions.String(ld_pruef);

		return ls_pznnew;
	}

	/// <summary>
	/// Builds a left-aligned field of al_len characters. An empty source yields a field filled from
	/// as_fillempty, or "" when that pattern is empty. Otherwise the source is cut to al_len and
	/// padded on the right with the as_fill pattern.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_left(Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBLong al_len, Sybase.PowerBuilder.PBString as_fill, Sybase.PowerBuilder.PBString as_fillempty, Sybase.PowerBuilder.PBString as_delimiter)
	{

		Sybase.PowerBuilder.PBString ls_ret = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_fill = Sybase.PowerBuilder.PBString.DefaultValue;

		if (of_isempty(as_source))
		{
			if (as_fillempty != new Sybase.PowerBuilder.PBString(""))
			{
				// A fill pattern containing a vertical tab is passed to of_gettoken. The token it
				// returns becomes a prefix, and as_fillempty, as of_gettoken leaves it, becomes
				// the repeated pattern.
				if (Sybase.PowerBuilder.PBSystemFunctions.Pos(as_fillempty, c__ch.vtab) > new Sybase.PowerBuilder.PBInt(0))
				{
					ls_fill = of_gettoken(ref as_fillempty, c__ch.vtab);

				}
				if (of_isempty(ls_fill))
				{
					ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fillempty, al_len);
				}
				else
				{
					// The prefix comes first and the pattern fills the remaining length.
					ls_ret = ls_fill + Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fillempty, al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_fill));
				}
			}
			else
			{
				ls_ret = new Sybase.PowerBuilder.PBString("");
			}
		}
		else
		{
			// Every occurrence of the delimiter is removed before cutting, so it does not take up
			// field width.
			if (!of_isempty(as_delimiter))
			{
				as_source = of_globalreplace(as_source, as_delimiter, new Sybase.PowerBuilder.PBString(""));
			}
			ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Left(as_source, al_len);

			if (as_fill != new Sybase.PowerBuilder.PBString(""))
			{
				if (Sybase.PowerBuilder.PBSystemFunctions.Pos(as_fill, c__ch.vtab) > new Sybase.PowerBuilder.PBInt(0))
				{
					ls_fill = of_gettoken(ref as_fill, c__ch.vtab);

				}
				if (!of_isempty(ls_fill))
				{
					// The prefix is put in front and the result is cut back to al_len.
					ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_fill + ls_ret, al_len);
				}
				// Pads on the right with the repeated pattern; of_left("AB",5,"0","","") gives
				// "AB000".
				ls_ret += Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fill, al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_ret));

			}
		}

		return ls_ret;
	}

	/// <summary>
	/// Right-aligned counterpart of of_left. It keeps the last al_len characters of the source and
	/// pads on the left, so of_right("123",6,"0","","") gives "000123". The empty-source and
	/// vertical-tab prefix handling match of_left.
	/// </summary>
	public virtual Sybase.PowerBuilder.PBString of_right(Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBLong al_len, Sybase.PowerBuilder.PBString as_fill, Sybase.PowerBuilder.PBString as_fillempty, Sybase.PowerBuilder.PBString as_delimiter)
	{

		Sybase.PowerBuilder.PBString ls_ret = Sybase.PowerBuilder.PBString.DefaultValue;
		Sybase.PowerBuilder.PBString ls_fill = Sybase.PowerBuilder.PBString.DefaultValue;

		if (of_isempty(as_source))
		{
			if (as_fillempty != new Sybase.PowerBuilder.PBString(""))
			{
				if (Sybase.PowerBuilder.PBSystemFunctions.Pos(as_fillempty, c__ch.vtab) > new Sybase.PowerBuilder.PBInt(0))
				{
					ls_fill = of_gettoken(ref as_fillempty, c__ch.vtab);

				}
				if (of_isempty(ls_fill))
				{
					ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fillempty, al_len);
				}
				else
				{
					ls_ret = ls_fill + Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fillempty, al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_fill));
				}
			}
			else
			{
				ls_ret = new Sybase.PowerBuilder.PBString("");
			}
		}
		else
		{
			if (!of_isempty(as_delimiter))
			{
				as_source = of_globalreplace(as_source, as_delimiter, new Sybase.PowerBuilder.PBString(""));
			}
			ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Right(as_source, al_len);

			if (as_fill != new Sybase.PowerBuilder.PBString(""))
			{
				if (Sybase.PowerBuilder.PBSystemFunctions.Pos(as_fill, c__ch.vtab) > new Sybase.PowerBuilder.PBInt(0))
				{
					ls_fill = of_gettoken(ref as_fill, c__ch.vtab);

				}
				if (of_isempty(ls_fill))
				{
					ls_ret = Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fill, al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_ret)) + ls_ret;
				}
				else
				{
					// The prefix goes first, then the pattern fills the length left over by the
					// prefix and the value.
					ls_ret = ls_fill + Sybase.PowerBuilder.PBSystemFunctions.Fill(as_fill, al_len - Sybase.PowerBuilder.PBSystemFunctions.Len(ls_ret + ls_fill)) + ls_ret;

				}
			}
		}

		return ls_ret;
	}

	public virtual Sybase.PowerBuilder.PBString of_right(Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBLong al_len, Sybase.PowerBuilder.PBString as_fill, Sybase.PowerBuilder.PBString as_fillempty)
	{

		Sybase.PowerBuilder.PBString result = Sybase.PowerBuilder.PBString.DefaultValue;
		// Delegates with an empty delimiter.
		result = of_right(as_source, al_len, as_fill, as_fillempty, new Sybase.PowerBuilder.PBString(""));
		return result;
	}

	public virtual Sybase.PowerBuilder.PBString of_left(Sybase.PowerBuilder.PBString as_source, Sybase.PowerBuilder.PBLong al_len, Sybase.PowerBuilder.PBString as_fill, Sybase.PowerBuilder.PBString as_fillempty)
	{

		Sybase.PowerBuilder.PBString result = Sybase.PowerBuilder.PBString.DefaultValue;
		// Delegates with an empty delimiter.
		result = of_left(as_source, al_len, as_fill, as_fillempty, new Sybase.PowerBuilder.PBString(""));
		return result;
	}

	[Sybase.PowerBuilder.PBEventAttribute("create")]
	public override void create()
	{
		base.create();

	}

	[Sybase.PowerBuilder.PBEventAttribute("destroy")]
	public override void destroy()
	{
		base.destroy();

	}

	public c__n_mwi_stringsrv()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any-array is turned into a new instance through FromUnboundedAnyArray, giving
	/// null when that call reports a result of zero or less. Any other value is cast directly.
	/// </summary>
	public static explicit operator c__n_mwi_stringsrv(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__n_mwi_stringsrv instance = new c__n_mwi_stringsrv();
			if (instance.FromUnboundedAnyArray(array) > 0)
			{
				return instance;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__n_mwi_stringsrv)v.Value;
		}
	}

}
