/// <summary>
/// Holds fourteen flag and count fields as a PowerBuilder structure and moves them between three
/// shapes: the managed structure, an unbounded any array of PBAny values, and two packed interop
/// structs. Clone and ToUnboundedAnyArray copy the fields one by one, and the explicit PBAny
/// conversion reads the array back by position in the same order ToUnboundedAnyArray writes it. The
/// interop structs turn each PBBoolean into a 16-bit 1 or 0 and each PBLong into a 32-bit int, then
/// turn them back. Adding or reordering a field means changing Clone, both array methods and both
/// structs together.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("s_printdlgattrib",Sybase.PowerBuilder.PBGroupType.Structure,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_pfc.pbl",null,"sqdataserviceamor3")]
internal class c__s_printdlgattrib : Sybase.PowerBuilder.PBStructure {
	/// <summary>
	/// After base.Clone, each of the fourteen fields is copied onto the clone explicitly, so a
	/// field missing from this list would keep whatever the base clone gave it.
	/// </summary>
	public override object Clone()
	{
		c__s_printdlgattrib clone = (c__s_printdlgattrib) base.Clone();
		clone.b_allpages = this.b_allpages;
		clone.b_pagenums = this.b_pagenums;
		clone.b_selection = this.b_selection;
		clone.b_disablepagenums = this.b_disablepagenums;
		clone.b_disableselection = this.b_disableselection;
		clone.b_collate = this.b_collate;
		clone.l_copies = this.l_copies;
		clone.b_printtofile = this.b_printtofile;
		clone.b_disableprinttofile = this.b_disableprinttofile;
		clone.b_hideprinttofile = this.b_hideprinttofile;
		clone.l_frompage = this.l_frompage;
		clone.l_topage = this.l_topage;
		clone.l_minpage = this.l_minpage;
		clone.l_maxpage = this.l_maxpage;
		return clone;
	}
	/// <summary>
	/// Array input is read by fixed position: index 1 is b_allpages and index 14 is l_maxpage,
	/// matching the Add order in ToUnboundedAnyArray. For example, a structure with l_copies 3 is
	/// written as PBAny(3) seventh, and reading index 7 restores it. Non-array input is cast
	/// through object, so anything other than this structure fails that cast.
	/// </summary>
	public static explicit operator
	c__s_printdlgattrib(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedArray )
		{
			Sybase.PowerBuilder.PBUnboundedArray a = (Sybase.PowerBuilder.PBUnboundedArray)((Sybase.PowerBuilder.PBArray)v);			c__s_printdlgattrib t = new c__s_printdlgattrib();
			// Each element is unwrapped as PBAny and then converted to the field's type. Positions
			// 7 and 11 to 14 hold PBLong values and the rest hold PBBoolean values, so shifting
			// one position would pair values with the wrong types.
			t.b_allpages = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[1]);
			t.b_pagenums = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[2]);
			t.b_selection = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[3]);
			t.b_disablepagenums = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[4]);
			t.b_disableselection = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[5]);
			t.b_collate = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[6]);
			t.l_copies = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[7]);
			t.b_printtofile = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[8]);
			t.b_disableprinttofile = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[9]);
			t.b_hideprinttofile = (Sybase.PowerBuilder.PBBoolean)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[10]);
			t.l_frompage = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[11]);
			t.l_topage = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[12]);
			t.l_minpage = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[13]);
			t.l_maxpage = (Sybase.PowerBuilder.PBLong)((Sybase.PowerBuilder.PBAny)((Sybase.PowerBuilder.PBArray)a)[14]);
			return t;
		}
		else
		{
			return (c__s_printdlgattrib)(object)v.Value;
		}
	}
	/// <summary>
	/// Wraps each field in a new PBAny and appends them in declaration order, giving a
	/// fourteen-element array. The explicit PBAny conversion depends on exactly this order.
	/// </summary>
	override public Sybase.PowerBuilder.PBUnboundedAnyArray
	ToUnboundedAnyArray() {
		Sybase.PowerBuilder.PBUnboundedAnyArray a = new Sybase.PowerBuilder.PBUnboundedAnyArray();
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_allpages));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_pagenums));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_selection));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_disablepagenums));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_disableselection));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_collate));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.l_copies));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_printtofile));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_disableprinttofile));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.b_hideprinttofile));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.l_frompage));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.l_topage));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.l_minpage));
		((Sybase.PowerBuilder.PBArray)a).Add((object)new Sybase.PowerBuilder.PBAny(this.l_maxpage));
		// The array always has fourteen elements, one for each field, whatever their values.
		return a;
	}
	/// <summary>
	/// Every field starts at its PowerBuilder type's default. An instance that is never overwritten
	/// therefore still gives defined values to Clone, ToUnboundedAnyArray and the interop
	/// conversions.
	/// </summary>
	public Sybase.PowerBuilder.PBBoolean b_allpages = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_pagenums = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_selection = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_disablepagenums = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_disableselection = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_collate = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBLong l_copies = Sybase.PowerBuilder.PBLong.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_printtofile = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_disableprinttofile = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBBoolean b_hideprinttofile = Sybase.PowerBuilder.PBBoolean.DefaultValue;
	public Sybase.PowerBuilder.PBLong l_frompage = Sybase.PowerBuilder.PBLong.DefaultValue;
	public Sybase.PowerBuilder.PBLong l_topage = Sybase.PowerBuilder.PBLong.DefaultValue;
	public Sybase.PowerBuilder.PBLong l_minpage = Sybase.PowerBuilder.PBLong.DefaultValue;
	public Sybase.PowerBuilder.PBLong l_maxpage = Sybase.PowerBuilder.PBLong.DefaultValue;

}

/// <summary>
/// With sequential layout and Pack=1 the fields sit with no padding. Six shorts take 12 bytes,
/// l_copies adds 4, three shorts add 6 and four ints add 16, for 38 bytes in all. The struct has no
/// string fields, so CharSet does not change this layout.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential,Pack=1,CharSet=System.Runtime.InteropServices.CharSet.Ansi)]
[Sybase.PowerBuilder.PBStructureLayoutAttribute("s_printdlgattrib")]
internal struct c__s_printdlgattrib_ansi {
	/// <summary>
	/// Each PBBoolean field is held as a 16-bit short in this layout.
	/// </summary>
	public short b_allpages;
	public short b_pagenums;
	public short b_selection;
	public short b_disablepagenums;
	public short b_disableselection;
	public short b_collate;
	/// <summary>
	/// l_copies is the first 32-bit field and starts at byte offset 12 because no padding is
	/// inserted.
	/// </summary>
	public int l_copies;
	public short b_printtofile;
	public short b_disableprinttofile;
	public short b_hideprinttofile;
	public int l_frompage;
	public int l_topage;
	public int l_minpage;
	public int l_maxpage;
	/// <summary>
	/// Copies the managed structure into the packed layout. A flag becomes 1 only when it compares
	/// equal to true, and otherwise becomes 0. PBLong values are cast straight to int.
	/// </summary>
	public static implicit operator
	c__s_printdlgattrib_ansi(c__s_printdlgattrib other)
	{
		c__s_printdlgattrib_ansi anonymous0 = new c__s_printdlgattrib_ansi();
		// For example, b_allpages true gives 1 and false gives 0, and the same rule applies to the
		// other nine flags.
		anonymous0.b_allpages = (short)((other.b_allpages == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_pagenums = (short)((other.b_pagenums == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_selection = (short)((other.b_selection == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disablepagenums = (short)((other.b_disablepagenums == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disableselection = (short)((other.b_disableselection == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_collate = (short)((other.b_collate == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		// PBLong fields move to int with a direct cast and no range check in this code.
		anonymous0.l_copies = (int)other.l_copies;
		anonymous0.b_printtofile = (short)((other.b_printtofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disableprinttofile = (short)((other.b_disableprinttofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_hideprinttofile = (short)((other.b_hideprinttofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.l_frompage = (int)other.l_frompage;
		anonymous0.l_topage = (int)other.l_topage;
		anonymous0.l_minpage = (int)other.l_minpage;
		anonymous0.l_maxpage = (int)other.l_maxpage;
		return anonymous0;
	}
	/// <summary>
	/// Builds a new managed structure from the packed layout. Only 0 maps to False, and any other
	/// short, such as 1 or -1, maps to True. Values written by the opposite operator, which uses
	/// only 1 and 0, therefore round-trip unchanged.
	/// </summary>
	public static implicit operator
	c__s_printdlgattrib(c__s_printdlgattrib_ansi other)
	{
		c__s_printdlgattrib t = new c__s_printdlgattrib();
		t.b_allpages = (other.b_allpages == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_pagenums = (other.b_pagenums == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_selection = (other.b_selection == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disablepagenums = (other.b_disablepagenums == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disableselection = (other.b_disableselection == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_collate = (other.b_collate == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		// Each int is widened back into a PBLong, the reverse of the cast in the other operator.
		t.l_copies = (Sybase.PowerBuilder.PBLong)other.l_copies;
		t.b_printtofile = (other.b_printtofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disableprinttofile = (other.b_disableprinttofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_hideprinttofile = (other.b_hideprinttofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.l_frompage = (Sybase.PowerBuilder.PBLong)other.l_frompage;
		t.l_topage = (Sybase.PowerBuilder.PBLong)other.l_topage;
		t.l_minpage = (Sybase.PowerBuilder.PBLong)other.l_minpage;
		t.l_maxpage = (Sybase.PowerBuilder.PBLong)other.l_maxpage;
		return t;
	}

}

/// <summary>
/// This struct has the same fields, order, packing and conversions as the ANSI one and the same
/// 38-byte size. Only the declared CharSet differs, and that has no effect here because no field is
/// a string.
/// </summary>
[System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential,Pack=1,CharSet=System.Runtime.InteropServices.CharSet.Unicode)]
[Sybase.PowerBuilder.PBStructureLayoutAttribute("s_printdlgattrib")]
internal struct c__s_printdlgattrib_unicode {
	/// <summary>
	/// As in the ANSI struct, each flag is a short holding 1 or 0 once converted from the managed
	/// structure.
	/// </summary>
	public short b_allpages;
	public short b_pagenums;
	public short b_selection;
	public short b_disablepagenums;
	public short b_disableselection;
	public short b_collate;
	public int l_copies;
	public short b_printtofile;
	public short b_disableprinttofile;
	public short b_hideprinttofile;
	public int l_frompage;
	public int l_topage;
	public int l_minpage;
	public int l_maxpage;
	/// <summary>
	/// Copies the managed structure into the packed layout with the same rule as the ANSI struct: a
	/// flag equal to true becomes 1 and anything else becomes 0.
	/// </summary>
	public static implicit operator
	c__s_printdlgattrib_unicode(c__s_printdlgattrib other)
	{
		c__s_printdlgattrib_unicode anonymous0 = new c__s_printdlgattrib_unicode();
		anonymous0.b_allpages = (short)((other.b_allpages == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_pagenums = (short)((other.b_pagenums == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_selection = (short)((other.b_selection == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disablepagenums = (short)((other.b_disablepagenums == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disableselection = (short)((other.b_disableselection == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_collate = (short)((other.b_collate == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		// PBLong fields are cast directly to int, as in the ANSI struct.
		anonymous0.l_copies = (int)other.l_copies;
		anonymous0.b_printtofile = (short)((other.b_printtofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_disableprinttofile = (short)((other.b_disableprinttofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.b_hideprinttofile = (short)((other.b_hideprinttofile == (Sybase.PowerBuilder.PBBoolean)true) ?Sybase.PowerBuilder.PBInt.One: Sybase.PowerBuilder.PBInt.Zero);
		anonymous0.l_frompage = (int)other.l_frompage;
		anonymous0.l_topage = (int)other.l_topage;
		anonymous0.l_minpage = (int)other.l_minpage;
		anonymous0.l_maxpage = (int)other.l_maxpage;
		return anonymous0;
	}
	/// <summary>
	/// Builds a managed structure from the packed layout, treating any nonzero short as True and
	/// only 0 as False.
	/// </summary>
	public static implicit operator
	c__s_printdlgattrib(c__s_printdlgattrib_unicode other)
	{
		c__s_printdlgattrib t = new c__s_printdlgattrib();
		t.b_allpages = (other.b_allpages == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_pagenums = (other.b_pagenums == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_selection = (other.b_selection == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disablepagenums = (other.b_disablepagenums == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disableselection = (other.b_disableselection == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_collate = (other.b_collate == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		// Each int is widened back into a PBLong, so the four page fields and l_copies keep their
		// values through a round trip.
		t.l_copies = (Sybase.PowerBuilder.PBLong)other.l_copies;
		t.b_printtofile = (other.b_printtofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_disableprinttofile = (other.b_disableprinttofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.b_hideprinttofile = (other.b_hideprinttofile == 0 ?Sybase.PowerBuilder.PBBoolean.False: Sybase.PowerBuilder.PBBoolean.True);
		t.l_frompage = (Sybase.PowerBuilder.PBLong)other.l_frompage;
		t.l_topage = (Sybase.PowerBuilder.PBLong)other.l_topage;
		t.l_minpage = (Sybase.PowerBuilder.PBLong)other.l_minpage;
		t.l_maxpage = (Sybase.PowerBuilder.PBLong)other.l_maxpage;
		return t;
	}

}
