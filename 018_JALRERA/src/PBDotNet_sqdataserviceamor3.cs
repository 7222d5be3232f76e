/// <summary>
/// Gives two marshalling forms of the PowerBuilder osversioninfo structure, one with ANSI and one
/// with Unicode characters, each with implicit conversions to and from c__osversioninfo. Numeric
/// fields copy across as uint. The 128-character text field maps between a zero-based .NET char
/// array and a PowerBuilder bounded array indexed 1 to 128.
/// </summary>
[System.Runtime.InteropServices.StructLayout(
	System.Runtime.InteropServices.LayoutKind.Sequential,
	CharSet = System.Runtime.InteropServices.CharSet.Ansi, Pack = 1)]
[Sybase.PowerBuilder.PBStructureLayoutAttribute("osversioninfo")]
internal struct c__osversioninfo_ansi
{
	public uint dwosversioninfosize;
	public uint dwmajorversion;
	public uint dwminorversion;
	public uint dwbuildnumber;
	public uint dwplatformid;
	/// <summary>
	/// ByValArray with SizeConst 128 makes the text an inline block of exactly 128 characters in
	/// the native layout; Pack 1 leaves no padding between fields.
	/// </summary>
	[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 128)]
	public char[] szcsdversion;
	public static implicit operator c__osversioninfo_ansi(c__osversioninfo other)
	{
		c__osversioninfo_ansi toret = new c__osversioninfo_ansi();
		// The numeric fields are cast to uint from their PowerBuilder types.
		toret.dwosversioninfosize = (uint)other.dwosversioninfosize;
		toret.dwmajorversion = (uint)other.dwmajorversion;
		toret.dwminorversion = (uint)other.dwminorversion;
		toret.dwbuildnumber = (uint)other.dwbuildnumber;
		toret.dwplatformid = (uint)other.dwplatformid;
		toret.szcsdversion = new char[other.szcsdversion.GetArray().LongLength];
		// PowerBuilder index i + 1 goes to .NET slot i, so element 1 lands in slot 0 and element
		// 128 in slot 127; all 128 elements are read.
		for (int i = 0, cnt = 128; i < cnt; i++)
			toret.szcsdversion[i] = (char)(Sybase.PowerBuilder.PBChar)other.szcsdversion[i + 1];
		return toret;
	}

	public static implicit operator c__osversioninfo(c__osversioninfo_ansi other)
	{
		c__osversioninfo toret = new c__osversioninfo();
		toret.dwosversioninfosize = other.dwosversioninfosize;
		toret.dwmajorversion = other.dwmajorversion;
		toret.dwminorversion = other.dwminorversion;
		toret.dwbuildnumber = other.dwbuildnumber;
		toret.dwplatformid = other.dwplatformid;
		// The target is created with bounds 1 to 128, whatever the source length.
		toret.szcsdversion = new Sybase.PowerBuilder.PBBoundedCharArray(
			new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 128})
		);
		// At most 128 characters are copied: a 20-element source fills PowerBuilder elements 1 to
		// 20, and a 200-element source is cut at 128.
		int cnt = System.Math.Min(128, other.szcsdversion.GetUpperBound(0) - other.szcsdversion.GetLowerBound(0) + 1);
		for (int i = 0; i < cnt; i++)
			toret.szcsdversion[i + 1] = (Sybase.PowerBuilder.PBChar)other.szcsdversion[i];
		return toret;
	}
}
/// <summary>
/// Same as the ANSI form except for CharSet.Unicode, which changes how each char is marshalled; its
/// conversions use the same index mapping.
/// </summary>
[System.Runtime.InteropServices.StructLayout(
	System.Runtime.InteropServices.LayoutKind.Sequential,
	CharSet = System.Runtime.InteropServices.CharSet.Unicode, Pack = 1)]
[Sybase.PowerBuilder.PBStructureLayoutAttribute("osversioninfo")]
internal struct c__osversioninfo_unicode
{
	public uint dwosversioninfosize;
	public uint dwmajorversion;
	public uint dwminorversion;
	public uint dwbuildnumber;
	public uint dwplatformid;
	[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst = 128)]
	public char[] szcsdversion;
	public static implicit operator c__osversioninfo_unicode(c__osversioninfo other)
	{
		c__osversioninfo_unicode toret = new c__osversioninfo_unicode();
		toret.dwosversioninfosize = (uint)other.dwosversioninfosize;
		toret.dwmajorversion = (uint)other.dwmajorversion;
		toret.dwminorversion = (uint)other.dwminorversion;
		toret.dwbuildnumber = (uint)other.dwbuildnumber;
		toret.dwplatformid = (uint)other.dwplatformid;
		toret.szcsdversion = new char[other.szcsdversion.GetArray().LongLength];
		for (int i = 0, cnt = 128; i < cnt; i++)
			toret.szcsdversion[i] = (char)(Sybase.PowerBuilder.PBChar)other.szcsdversion[i + 1];
		return toret;
	}

	public static implicit operator c__osversioninfo(c__osversioninfo_unicode other)
	{
		c__osversioninfo toret = new c__osversioninfo();
		toret.dwosversioninfosize = other.dwosversioninfosize;
		toret.dwmajorversion = other.dwmajorversion;
		toret.dwminorversion = other.dwminorversion;
		toret.dwbuildnumber = other.dwbuildnumber;
		toret.dwplatformid = other.dwplatformid;
		toret.szcsdversion = new Sybase.PowerBuilder.PBBoundedCharArray(
			new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[] { 1, 128})
		);
		int cnt = System.Math.Min(128, other.szcsdversion.GetUpperBound(0) - other.szcsdversion.GetLowerBound(0) + 1);
		for (int i = 0; i < cnt; i++)
			toret.szcsdversion[i + 1] = (Sybase.PowerBuilder.PBChar)other.szcsdversion[i];
		return toret;
	}
}
