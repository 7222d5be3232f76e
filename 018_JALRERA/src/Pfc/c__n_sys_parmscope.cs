/*
 * Holds a parameter scope made of three strings (app, mand and user), set together through of_init
 * or one at a time through the setters and read back through matching getters. The class is
 * auto-instantiated and derives from c__n_sys, and create, destroy and documentation only forward
 * to the base class. Clone and the explicit PBAny conversion produce more instances.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;
namespace Pfc
{
	[PBAutoInstantiateAttribute]
	[PBGroupAttribute("n_sys_parmscope", PBGroupType.OtherObjects, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_parmscope : c__n_sys
	{
		/// <summary>
		/// The scope parts start at PBString.DefaultValue until of_init or a setter assigns them.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_app = Sybase.PowerBuilder.PBString.DefaultValue;
		protected Sybase.PowerBuilder.PBString is_mand = Sybase.PowerBuilder.PBString.DefaultValue;
		protected Sybase.PowerBuilder.PBString is_user = Sybase.PowerBuilder.PBString.DefaultValue;

		[PBEventAttribute("n_sys_parmscope")]
		public virtual void n_sys_parmscope()
		{
		}
		public virtual void of_setapp(PBString as_app)
		{
			this.is_app = as_app;
		}
		public virtual void of_setmand(PBString as_mand)
		{
			this.is_mand = as_mand;
		}
		public virtual void of_setuser(PBString as_user)
		{
			this.is_user = as_user;
		}
		public virtual PBString of_getapp()
		{
			return this.is_app;
		}
		public virtual PBString of_getmand()
		{
			return this.is_mand;
		}
		public virtual PBString of_getuser()
		{
			return this.is_user;
		}
		/// <summary>
		/// Calls the setters in app, mand, user order rather than writing fields, so overridden
		/// setters also apply to values set through of_init.
		/// </summary>
		public virtual void of_init(PBString as_app, PBString as_mand, PBString as_user)
		{
			this.of_setapp(as_app);
			this.of_setmand(as_mand);
			this.of_setuser(as_user);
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
		[PBEventAttribute("documentation")]
		public override void documentation()
		{
			base.documentation();
		}
		public override object Clone()
		{
			c__n_sys_parmscope inv_dest;
			
			// After base.Clone builds the copy, the three scope fields are assigned from this
			// instance; any new field must be added here too for Clone to carry it.
			inv_dest = (c__n_sys_parmscope) base.Clone();
			inv_dest.is_app = this.is_app;
			inv_dest.is_mand = this.is_mand;
			inv_dest.is_user = this.is_user;
			return inv_dest;
		}
		public c__n_sys_parmscope()
		{
			this._init();
		}
		public static explicit operator c__n_sys_parmscope(PBAny v)
		{
			PBUnboundedAnyArray a;
			
			// An unbounded any-array is unpacked into a new instance, with null returned on a
			// result of zero or less; any other value is cast directly and throws if its type does
			// not match.
			if (v.Value is PBUnboundedAnyArray)
			{
				a = (PBUnboundedAnyArray) v.Value;
				c__n_sys_parmscope b = new c__n_sys_parmscope();
				if (b.FromUnboundedAnyArray(a) > 0)
					return b;
				else
					return null;
			}
			else
			{
				return (c__n_sys_parmscope) v.Value;
			}
		}
	}
}
