/*
 * Holds a three-part parameter key made of application, section and parameter-name strings, set
 * all at once through of_init or one part at a time through the setters and read back through
 * matching getters. The class is auto-instantiated and derives from c__n_sys, and create, destroy
 * and documentation only forward to the base class. Clone and the explicit PBAny conversion
 * produce more instances.
 */
using System.ComponentModel;
using Sybase.PowerBuilder;
namespace Pfc
{
	[PBAutoInstantiateAttribute]
	[PBGroupAttribute("n_sys_parmkey", PBGroupType.OtherObjects, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_parmkey : c__n_sys
	{
		/// <summary>
		/// All three parts start at PBString.DefaultValue, so a getter called before of_init or a
		/// setter returns that default.
		/// </summary>
		protected Sybase.PowerBuilder.PBString is_app = Sybase.PowerBuilder.PBString.DefaultValue;
		protected Sybase.PowerBuilder.PBString is_section = Sybase.PowerBuilder.PBString.DefaultValue;
		protected Sybase.PowerBuilder.PBString is_parm = Sybase.PowerBuilder.PBString.DefaultValue;

		[PBEventAttribute("n_sys_parmkey")]
		public virtual void n_sys_parmkey()
		{
		}
		public virtual PBString of_getapp()
		{
			return this.is_app;
		}
		public virtual PBString of_getsection()
		{
			return this.is_section;
		}
		public virtual PBString of_getparm()
		{
			return this.is_parm;
		}
		/// <summary>
		/// Goes through the setters in app, section, parm order instead of assigning fields
		/// directly, so a subclass that overrides a setter also sees values passed here.
		/// </summary>
		public virtual void of_init(PBString as_app, PBString as_section, PBString as_parm)
		{
			this.of_setapp(as_app);
			this.of_setsection(as_section);
			this.of_setparm(as_parm);
		}
		public virtual void of_setapp(PBString as_app)
		{
			this.is_app = as_app;
		}
		public virtual void of_setsection(PBString as_section)
		{
			this.is_section = as_section;
		}
		public virtual void of_setparm(PBString as_parm)
		{
			this.is_parm = as_parm;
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
			c__n_sys_parmkey inv_dest;
			
			// base.Clone creates the new object, and then the three key fields are assigned from
			// this instance; a field added later must also be assigned here or the clone will not
			// receive it from this method.
			inv_dest = (c__n_sys_parmkey) base.Clone();
			inv_dest.is_app = this.is_app;
			inv_dest.is_section = this.is_section;
			inv_dest.is_parm = this.is_parm;
			return inv_dest;
		}
		public c__n_sys_parmkey()
		{
			this._init();
		}
		public static explicit operator c__n_sys_parmkey(PBAny v)
		{
			PBUnboundedAnyArray a;
			
			// Same two-way conversion as the other n_sys types: rebuild from an unbounded
			// any-array, giving null when FromUnboundedAnyArray returns zero or less, or else cast
			// directly.
			if (v.Value is PBUnboundedAnyArray)
			{
				a = (PBUnboundedAnyArray) v.Value;
				c__n_sys_parmkey b = new c__n_sys_parmkey();
				if (b.FromUnboundedAnyArray(a) > 0)
					return b;
				else
					return null;
			}
			else
			{
				return (c__n_sys_parmkey) v.Value;
			}
		}
	}
}
