/*
 * Declares four PowerBuilder non-visual object classes: three carry only constant sets, and the
 * fourth, c__n_sys_basesrv, extends c__n_sys with one event that returns c__const.ok. The
 * constants are public static fields, so callers read them through the class name without creating
 * an instance. Every class fires its constructor event from create and its destructor event from
 * destroy, and each public constructor calls _init. Each class also has an explicit conversion
 * from PBAny that either loads a new instance from an unbounded any array or casts the wrapped
 * value directly.
 */
using Sybase.PowerBuilder;
/// <summary>
/// Ties this C# class to the PowerBuilder group name mwi_texttyp and marks it as a non-visual
/// object.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("mwi_texttyp", Sybase.PowerBuilder.PBGroupType.nonvisualobject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl","","sqdataserviceamor3")]
class c__mwi_texttyp : Sybase.PowerBuilder.PBNonVisualObject
{

	#region Constants

		/// <summary>
		/// Fields are typed PBLong but built from PBInt, so each assignment relies on PBInt being
		/// assignable to PBLong. The amt set runs 0 to 6, and every name in this class ends with
		/// its own value, so a renumbered constant needs its suffix changed to match.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_allgemeiner_text_0 = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_packzettelinformation_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_dosierungshinweis_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_abgangslieferschein_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_anforderungserfassung_4 = new Sybase.PowerBuilder.PBInt( 4);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_kommiliste_5 = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong amt_bestellung_6 = new Sybase.PowerBuilder.PBInt( 6);


		/// <summary>
		/// The lmt set restarts at 0 and runs to 4, so its values collide with amt: 3 is both
		/// amt_abgangslieferschein_3 and lmt_kopftext_ruecklieferschein_3. Only the prefix tells
		/// which set a stored number belongs to.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong lmt_infotext_zum_lieferanten_0 = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong lmt_kopftext_bestellung_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong lmt_fusstext_bestellung_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong lmt_kopftext_ruecklieferschein_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong lmt_fusstext_ruecklieferschein_4 = new Sybase.PowerBuilder.PBInt( 4);


		/// <summary>
		/// In lmt, kmt, atx, htx and mtx, odd values are kopftext names and the next even value is
		/// the matching fusstext. For example, kmt_kopftext_rechnung_3 pairs with
		/// kmt_fusstext_rechnung_4.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kmt_infotext_zum_kunden_0 = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kmt_kopftext_lieferschein_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kmt_fusstext_lieferschein_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kmt_kopftext_rechnung_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kmt_fusstext_rechnung_4 = new Sybase.PowerBuilder.PBInt( 4);


		/// <summary>
		/// The atx set has no 0 entry and runs 1 to 8 in four kopftext/fusstext pairs.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_kopftext_hitbeleg_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_fusstext_hitbeleg_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_kopftext_kommiliste_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_fusstext_kommiliste_4 = new Sybase.PowerBuilder.PBInt( 4);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_kopftext_abgangsbeleg_5 = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_fusstext_abgangsbeleg_6 = new Sybase.PowerBuilder.PBInt( 6);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_kopftext_ausgangsrechnung_7 = new Sybase.PowerBuilder.PBInt( 7);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong atx_fusstext_ausgangsrechnung_8 = new Sybase.PowerBuilder.PBInt( 8);


		/// <summary>
		/// htx repeats the atx names and values exactly, so atx_kopftext_kommiliste_3 and
		/// htx_kopftext_kommiliste_3 are both 3 and compare equal.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_kopftext_hitbeleg_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_fusstext_hitbeleg_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_kopftext_kommiliste_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_fusstext_kommiliste_4 = new Sybase.PowerBuilder.PBInt( 4);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_kopftext_abgangsbeleg_5 = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_fusstext_abgangsbeleg_6 = new Sybase.PowerBuilder.PBInt( 6);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_kopftext_ausgangsrechnung_7 = new Sybase.PowerBuilder.PBInt( 7);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong htx_fusstext_ausgangsrechnung_8 = new Sybase.PowerBuilder.PBInt( 8);


		/// <summary>
		/// mtx is the widest set, 0 to 12, and its 0 entry is the only one outside a
		/// kopftext/fusstext pair. Values 5 to 12 use the same document names as atx and htx 1 to
		/// 8, shifted by 4: atx_kopftext_hitbeleg_1 matches mtx_kopftext_hitbeleg_5.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_buchungsstempel_eingangsrechnung_0 = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_bestellung_1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_bestellung_2 = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_ruecklieferschein_3 = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_ruecklieferschein_4 = new Sybase.PowerBuilder.PBInt( 4);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_hitbeleg_5 = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_hitbeleg_6 = new Sybase.PowerBuilder.PBInt( 6);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_kommiliste_7 = new Sybase.PowerBuilder.PBInt( 7);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_kommiliste_8 = new Sybase.PowerBuilder.PBInt( 8);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_abgangsbeleg_9 = new Sybase.PowerBuilder.PBInt( 9);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_abgangsbeleg_10 = new Sybase.PowerBuilder.PBInt( 10);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_kopftext_ausgangsrechnung_11 = new Sybase.PowerBuilder.PBInt( 11);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mtx_fusstext_ausgangsrechnung_12 = new Sybase.PowerBuilder.PBInt( 12);


	#endregion

	#region Events

		/// <summary>
		/// base.create runs first and the constructor event is fired afterwards, so a constructor
		/// handler sees an object whose base setup has finished.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
		}


		/// <summary>
		/// The destructor event is fired before base.destroy, so destructor handlers still run on
		/// an object that the base has not yet torn down.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
			base.destroy();
		}


	#endregion
	/// <summary>
	/// Every new instance, including the one built inside the conversion operator, goes through
	/// _init.
	/// </summary>
	public c__mwi_texttyp()
	{
		_init();
	}

	/// <summary>
	/// Converts a PBAny into this type, and the path taken depends on what the PBAny wraps.
	/// </summary>
	public static explicit operator c__mwi_texttyp(Sybase.PowerBuilder.PBAny v)
	{
		// An unbounded any array is not an instance of this class, so its contents are loaded into
		// a fresh object instead of being cast.
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__mwi_texttyp rc = new c__mwi_texttyp();
			// Only a positive result counts as success. On 0 or a negative result the new object
			// is dropped and the operator returns null, so callers have to handle null.
			if (rc.FromUnboundedAnyArray(ary) > 0)
			{
				return rc;
			}
			return null;
		}
		// Any other wrapped value is cast directly, and the cast fails at run time if the value is
		// neither this class nor a subclass.
		return (c__mwi_texttyp)v.Value;
	}

}

/// <summary>
/// Ties this class to the group name mwi_vdatzuo as a non-visual object.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("mwi_vdatzuo", Sybase.PowerBuilder.PBGroupType.nonvisualobject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl","","sqdataserviceamor3")]
class c__mwi_vdatzuo : Sybase.PowerBuilder.PBNonVisualObject
{

	#region Constants

		/// <summary>
		/// The set has three values, 0 to 2. They share the PBLong type with every other constant
		/// set, so the compiler does not stop a value from one set being passed where another is
		/// expected.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong nein__0 = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong kann__1 = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong muss__2 = new Sybase.PowerBuilder.PBInt( 2);


	#endregion

	#region Events

		/// <summary>
		/// Same order as the other classes: the base finishes creation before the constructor event
		/// fires.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
		}


		/// <summary>
		/// The destructor event fires before the base teardown.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
			base.destroy();
		}


	#endregion
	public c__mwi_vdatzuo()
	{
		_init();
	}

	/// <summary>
	/// Follows the same two paths as the mwi_texttyp conversion: an array is loaded into a new
	/// instance, and anything else is cast.
	/// </summary>
	public static explicit operator c__mwi_vdatzuo(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__mwi_vdatzuo rc = new c__mwi_vdatzuo();
			// A result of 0 or less makes the conversion return null instead of a half-filled
			// object.
			if (rc.FromUnboundedAnyArray(ary) > 0)
			{
				return rc;
			}
			return null;
		}
		return (c__mwi_vdatzuo)v.Value;
	}

}

/// <summary>
/// Ties this class to the group name net_constant as a non-visual object.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("net_constant", Sybase.PowerBuilder.PBGroupType.nonvisualobject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl","","sqdataserviceamor3")]
class c__net_constant : Sybase.PowerBuilder.PBNonVisualObject
{

	#region Constants

		/// <summary>
		/// user is the only PBString constant in this document; all the others are numeric.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBString user = new Sybase.PowerBuilder.PBString("AMORDATASVC");


		/// <summary>
		/// Source system identifiers run from 0 to 7. They share values with the priority constants
		/// below, for example 5 is both ixlano and vlow, so never mix the two sets.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong zentenor = new Sybase.PowerBuilder.PBInt( 0);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong muse = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong orbis = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong mellera = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong museg3 = new Sybase.PowerBuilder.PBInt( 4);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong ixlano = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong torvorix = new Sybase.PowerBuilder.PBInt( 6);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong galdeno = new Sybase.PowerBuilder.PBInt( 7);


		/// <summary>
		/// Priority values run in reverse, from vlow at 5 down to vvhigh at 0, so a smaller number
		/// names a higher priority and an ascending sort puts vvhigh first.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong vlow = new Sybase.PowerBuilder.PBInt( 5);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong low = new Sybase.PowerBuilder.PBInt( 4);


		/// <summary>
		/// The @ prefix lets the C# keyword default serve as a field name, and callers write it as
		/// c__net_constant.@default.
		/// </summary>
		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong @default = new Sybase.PowerBuilder.PBInt( 3);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong high = new Sybase.PowerBuilder.PBInt( 2);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong vhigh = new Sybase.PowerBuilder.PBInt( 1);


		[Sybase.PowerBuilder.PBConstantAttribute]		public static Sybase.PowerBuilder.PBLong vvhigh = new Sybase.PowerBuilder.PBInt( 0);


	#endregion

	#region Events

		/// <summary>
		/// The base create runs before the constructor event.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create()
		{
			base.create();
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
		}


		/// <summary>
		/// The destructor event runs before base.destroy.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
			base.destroy();
		}


	#endregion
	public c__net_constant()
	{
		_init();
	}

	public static explicit operator c__net_constant(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__net_constant rc = new c__net_constant();
			// A failed load (0 or less) gives null, not an exception.
			if (rc.FromUnboundedAnyArray(ary) > 0)
			{
				return rc;
			}
			return null;
		}
		return (c__net_constant)v.Value;
	}

}

/// <summary>
/// Ties this class to the group name n_sys_basesrv as a non-visual object. It derives from
/// c__n_sys, not directly from PBNonVisualObject like the constant classes.
/// </summary>
[Sybase.PowerBuilder.PBGroupAttribute("n_sys_basesrv", Sybase.PowerBuilder.PBGroupType.nonvisualobject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl","","sqdataserviceamor3")]
class c__n_sys_basesrv : c__n_sys
{

	#region Events

		/// <summary>
		/// The event does no work and returns c__const.ok. Because it is virtual, a subclass can
		/// replace it with real logic.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("n_sys_basesrv")]
		public virtual Sybase.PowerBuilder.PBInt n_sys_basesrv()
		{
		return c__const.ok;
		}


		/// <summary>
		/// Unlike the three constant classes, this create does not call base.create, so c__n_sys's
		/// create is not run through this override and only the constructor event fires.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("create")]
		public override void create()
		{
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
		}


		/// <summary>
		/// In the same way, destroy fires only the destructor event and does not call base.destroy.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("destroy")]
		public override void destroy()
		{
			this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));
		}


		/// <summary>
		/// The override has an empty body, so calling documentation on this class does nothing.
		/// </summary>
		[Sybase.PowerBuilder.PBEventAttribute("documentation")]
		public override void documentation()
		{
		}


	#endregion
	/// <summary>
	/// Construction still goes through _init even though create skips the base.
	/// </summary>
	public c__n_sys_basesrv()
	{
		_init();
	}

	public static explicit operator c__n_sys_basesrv(Sybase.PowerBuilder.PBAny v)
	{
		if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
		{
			Sybase.PowerBuilder.PBUnboundedAnyArray ary = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
			c__n_sys_basesrv rc = new c__n_sys_basesrv();
			// The instance is returned only when the load reports a positive result; otherwise the
			// conversion returns null.
			if (rc.FromUnboundedAnyArray(ary) > 0)
			{
				return rc;
			}
			return null;
		}
		// A non-array value must already be a c__n_sys_basesrv or a subclass, or the cast fails at
		// run time.
		return (c__n_sys_basesrv)v.Value;
	}

}
