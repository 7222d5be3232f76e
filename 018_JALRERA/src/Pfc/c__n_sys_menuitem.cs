/*
 * Defines a menu-item object derived from c__n_sys that holds a PBMenu reference and a set of
 * boolean flags, and offers a wide set of virtual events and functions for checking, enabling,
 * showing, toolbar settings, text, tags, saving state and security. In this class each ue_ and of_
 * member either has an empty body or returns the matching null value (PBBoolean.NullValue,
 * PBInt.NullValue, PBString.NullValue, null or a null-cast enum), so any working behaviour has to
 * come from an override. The create and destroy events only forward to the base class, and the
 * constructor runs _init. An explicit conversion turns a PBAny into an instance, either by
 * rebuilding one from an unbounded any-array or by a direct cast.
 */
using System;
using System.ComponentModel;
using Sybase.PowerBuilder;
namespace Pfc
{
	[PBGroupAttribute("n_sys_menuitem", PBGroupType.OtherObjects, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_zdms.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_menuitem : c__n_sys
	{
		/// <summary>
		/// Starts null, and of_setmenuitem below does not assign it, so code that reads it must be
		/// ready for null.
		/// </summary>
		protected Sybase.PowerBuilder.Win.PBMenu im_mymenu = null ;
		/// <summary>
		/// This flag and ib_showallowed start true, while ib_alreadysecured and the three ib_init*
		/// flags below start at PBBoolean.DefaultValue.
		/// </summary>
		protected Sybase.PowerBuilder.PBBoolean ib_enableallowed = new Sybase.PowerBuilder.PBBoolean(true);
		protected Sybase.PowerBuilder.PBBoolean ib_showallowed = new Sybase.PowerBuilder.PBBoolean(true);
		protected Sybase.PowerBuilder.PBBoolean ib_alreadysecured = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		protected Sybase.PowerBuilder.PBBoolean ib_initenabled = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		protected Sybase.PowerBuilder.PBBoolean ib_initvisible = Sybase.PowerBuilder.PBBoolean.DefaultValue;
		protected Sybase.PowerBuilder.PBBoolean ib_inittbivisible = Sybase.PowerBuilder.PBBoolean.DefaultValue;

		/// <summary>
		/// Like every *allowed event here, this returns PBBoolean.NullValue rather than true or
		/// false, so a caller testing the result gets neither answer unless a subclass overrides
		/// it.
		/// </summary>
		[PBEventAttribute("ue_checkallowed")]
		[PBNoImplementAttribute]
		public virtual PBBoolean ue_checkallowed()
		{
			return PBBoolean.NullValue;
		}
		/// <summary>
		/// The after* events have empty bodies, so raising them on this class has no effect.
		/// </summary>
		[PBEventAttribute("ue_aftercheck")]
		[PBNoImplementAttribute]
		public virtual void ue_aftercheck()
		{
		}
		[PBEventAttribute("ue_uncheckallowed")]
		[PBNoImplementAttribute]
		public virtual PBBoolean ue_uncheckallowed()
		{
			return PBBoolean.NullValue;
		}
		[PBEventAttribute("ue_afteruncheck")]
		[PBNoImplementAttribute]
		public virtual void ue_afteruncheck()
		{
		}
		[PBEventAttribute("ue_enableallowed")]
		[PBNoImplementAttribute]
		public virtual PBBoolean ue_enableallowed()
		{
			return PBBoolean.NullValue;
		}
		[PBEventAttribute("ue_afterenable")]
		[PBNoImplementAttribute]
		public virtual void ue_afterenable()
		{
		}
		[PBNoImplementAttribute]
		[PBEventAttribute("ue_disableallowed")]
		public virtual PBBoolean ue_disableallowed()
		{
			return PBBoolean.NullValue;
		}
		[PBNoImplementAttribute]
		[PBEventAttribute("ue_afterdisable")]
		public virtual void ue_afterdisable()
		{
		}
		[PBNoImplementAttribute]
		[PBEventAttribute("ue_showallowed")]
		public virtual PBBoolean ue_showallowed()
		{
			return PBBoolean.NullValue;
		}
		[PBEventAttribute("ue_aftershow")]
		[PBNoImplementAttribute]
		public virtual void ue_aftershow()
		{
		}
		[PBNoImplementAttribute]
		[PBEventAttribute("ue_hideallowed")]
		public virtual PBBoolean ue_hideallowed()
		{
			return PBBoolean.NullValue;
		}
		[PBEventAttribute("ue_afterhide")]
		[PBNoImplementAttribute]
		public virtual void ue_afterhide()
		{
		}
		/// <summary>
		/// ue_clicked, ue_applysecurity and ue_selected return PBInt.NullValue in this class, not a
		/// status code that a caller could compare.
		/// </summary>
		[PBEventAttribute("ue_clicked")]
		[PBNoImplementAttribute]
		public virtual PBInt ue_clicked()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		[PBEventAttribute("ue_applysecurity")]
		public virtual PBInt ue_applysecurity()
		{
			return PBInt.NullValue;
		}
		[PBEventAttribute("ue_selected")]
		[PBNoImplementAttribute]
		public virtual PBInt ue_selected()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_toolbaritemremainsdown()
		{
			return PBBoolean.NullValue;
		}
		/// <summary>
		/// Returns PBInt.NullValue whatever ab_enableit is, and changes no flag or menu state.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual PBInt of_enable(PBBoolean ab_enableit)
		{
			return PBInt.NullValue;
		}
		/// <summary>
		/// Returns null, not im_mymenu, so a value passed to of_setmenuitem cannot be read back
		/// through this method.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.Win.PBMenu of_getmenuitem()
		{
			return null;
		}
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.PBMenuItemTypeValue of_getmenuitemtype()
		{
			// Casting a null PBMenuItemType? to PBMenuItemTypeValue gives whatever that wrapper's
			// conversion yields for null; of_getmergeoption and of_setmenuitemtype use the same
			// pattern.
			return (Sybase.PowerBuilder.PBMenuItemTypeValue) (PBMenuItemType?) null;
		}
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.PBMenuMergeOptionValue of_getmergeoption()
		{
			return (Sybase.PowerBuilder.PBMenuMergeOptionValue) (PBMenuMergeOption?) null;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_getmicrohelp()
		{
			return PBString.NullValue;
		}
		
		/// <summary>
		/// The only member in this class with PBFunctionAttribute, which registers it as a public
		/// PowerBuilder function with no parameters; it still returns PBString.NullValue.
		/// </summary>
		[PBFunctionAttribute("of_getname", new String[]{}, PBModifier.Public, PBFunctionType.Function)]
		[PBNoImplementAttribute]
		public virtual PBString of_getname()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.Win.PBMenu of_getparentmenu()
		{
			return null;
		}
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.Win.PBWindow of_getparentwindow()
		{
			return null;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_getshortcut()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual void of_getsubitems_1_1721502132([PBArrayAttribute(typeof(Sybase.PowerBuilder.Win.PBMenu))]ref PBArray am_items)
		{
		}
		[PBNoImplementAttribute]
		public virtual PBString of_gettag()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_gettext()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_gettoolbaritembarindex()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_gettoolbaritemdownname()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_gettoolbaritemname()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_gettoolbaritemorder()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_gettoolbaritemspace()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_gettoolbaritemtext()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_ischecked()
		{
			return PBBoolean.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_isenabled()
		{
			return PBBoolean.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_isshiftedtoright()
		{
			return PBBoolean.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_istoolbaritemvisible()
		{
			return PBBoolean.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_isvisible()
		{
			return PBBoolean.NullValue;
		}
		/// <summary>
		/// Ignores both coordinates and returns PBInt.NullValue, so no menu appears from this
		/// class.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual PBInt of_popmenu(PBInt ai_x, PBInt ai_y)
		{
			return PBInt.NullValue;
		}
		/// <summary>
		/// of_restorestate and of_savestate store and restore nothing here; each returns
		/// PBInt.NullValue.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual PBInt of_restorestate()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_savestate()
		{
			return PBInt.NullValue;
		}
		/// <summary>
		/// The three security methods have empty bodies, so calling them leaves the enabled and
		/// visible state unchanged.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual void of_securitydisablechildren()
		{
		}
		[PBNoImplementAttribute]
		public virtual void of_securityenable(PBBoolean ab_enableit)
		{
		}
		[PBNoImplementAttribute]
		public virtual void of_securityshow(PBBoolean ab_showit)
		{
		}
		/// <summary>
		/// Does not assign im_mymenu; the field keeps its previous value.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual void of_setmenuitem(Sybase.PowerBuilder.Win.PBMenu am_menu)
		{
		}
		[PBNoImplementAttribute]
		public virtual Sybase.PowerBuilder.PBMenuItemTypeValue of_setmenuitemtype(Sybase.PowerBuilder.PBMenuItemTypeValue ae_menutype)
		{
			return (Sybase.PowerBuilder.PBMenuItemTypeValue) (PBMenuItemType?) null;
		}
		[PBNoImplementAttribute]
		public virtual void of_setmergeoption(Sybase.PowerBuilder.PBMenuMergeOptionValue ae_mergeoption)
		{
		}
		/// <summary>
		/// This and the other string setters take a read-only argument, ignore it, and return
		/// PBString.NullValue instead of an old or new value.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual PBString of_setmicrohelp([PBReadOnlyAttribute] PBString as_microhelp)
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_settag([PBReadOnlyAttribute] PBString as_newtag)
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_settext([PBReadOnlyAttribute] PBString as_newtext)
		{
			return PBString.NullValue;
		}
		/// <summary>
		/// The toolbar setters that take a number ignore it and return PBInt.NullValue.
		/// </summary>
		[PBNoImplementAttribute]
		public virtual PBInt of_settoolbaritembarindex(PBInt ai_newindex)
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual void of_settoolbaritemdown(PBBoolean ab_staydown)
		{
		}
		[PBNoImplementAttribute]
		public virtual PBString of_settoolbaritemdownname([PBReadOnlyAttribute] PBString as_newname)
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_settoolbaritemname([PBReadOnlyAttribute] PBString as_newname)
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_settoolbaritemorder(PBInt ai_neworder)
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_settoolbaritemspace(PBInt ai_newspace)
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_settoolbaritemtext([PBReadOnlyAttribute] PBString as_newtext)
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual void of_settoolbaritemvisible(PBBoolean ab_visible)
		{
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_show(PBBoolean ab_showit)
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_getid()
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBInt of_check(PBBoolean ab_checkit)
		{
			return PBInt.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBString of_getcleantext()
		{
			return PBString.NullValue;
		}
		[PBNoImplementAttribute]
		public virtual PBBoolean of_isfullmenupathenabled()
		{
			return PBBoolean.NullValue;
		}
		/// <summary>
		/// The event named after the object returns c__const.ok converted to PBInt, unlike the
		/// other members, which return null values.
		/// </summary>
		[PBEventAttribute("n_sys_menuitem")]
		public virtual PBInt n_sys_menuitem()
		{
			return (PBInt) c__const.ok;
		}
		[PBEventAttribute("create")]
		public override void create()
		{
			base.create();
		}
		[PBEventAttribute("destroy")]
		public override void destroy()
		{
			base.destroy();
		}
		public c__n_sys_menuitem()
		{
			// _init runs at construction, before any caller can use the instance.
			this._init();
		}
		public static explicit operator c__n_sys_menuitem(PBAny v)
		{
			PBUnboundedAnyArray a;
			
			// A PBAny may carry either a packed unbounded any-array or a ready object, and each
			// case takes a different path.
			if (v.Value is PBUnboundedAnyArray)
			{
				a = (PBUnboundedAnyArray) v.Value;
				c__n_sys_menuitem b = new c__n_sys_menuitem();
				// A result above zero means the array filled the new instance; zero or less gives
				// null, so callers must check for null.
				if (b.FromUnboundedAnyArray(a) > 0)
					return b;
				else
					return null;
			}
			else
			{
				// A null Value casts to null, while a Value of any other type throws
				// InvalidCastException.
				return (c__n_sys_menuitem) v.Value;
			}
		}
	}
}
