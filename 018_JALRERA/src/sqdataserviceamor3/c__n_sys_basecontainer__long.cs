/*
 * Keeps a 1-based list of long values in an unbounded array, where il_count counts the used
 * leading slots and any slots above it hold null. of_add appends at il_count + 1, of_find scans
 * slots 1 to il_count for the first equal value, and of_removeat shifts later values down and
 * nulls the freed last slot. of_reset swaps in an empty array and zeroes the count, and the
 * destructor calls it.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.DataWindow;
using Sybase.PowerBuilder.Web.DataWindow;

namespace sqdataserviceamor3
{
	[PBGroup("n_sys_basecontainer__long", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pabwcf_nv.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_basecontainer__long : c__n_sys
	{
		
		protected PBLong il_count;
		
		[PBArray(typeof(PBLong))]
		protected PBArray il_arritems;
		
		#region " HYPERLINK "
		/// <summary>
		/// An Any holding an unbounded any array is unpacked into a new instance, which is returned
		/// only when FromUnboundedAnyArray reports more than zero; any other held value is cast
		/// directly.
		/// </summary>
		public static explicit operator c__n_sys_basecontainer__long(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				c__n_sys_basecontainer__long __ReturnValue = new c__n_sys_basecontainer__long();
				if (__ReturnValue.FromUnboundedAnyArray(((PBUnboundedAnyArray)(v.Value))) > 0)
				{
					return __ReturnValue;
				}
				else
				{
					return null;
				}
			}
			else
			{
				return ((c__n_sys_basecontainer__long)(v.Value));
			}
		}
		#endregion
	
		public c__n_sys_basecontainer__long()
		{
			this.il_count = new Sybase.PowerBuilder.PBLong();
			this.il_arritems = new PBUnboundedLongArray();
			this._init();
		}
		
		#region " HYPERLINK "
		[PBEvent(@"n_sys_basecontainer__long")]
        public virtual PBInt n_sys_basecontainer__long()
        {
            return (PBInt)c__const.ok;
        }
		[PBFunction("of_reset", new System.String[] {}, Sybase.PowerBuilder.PBModifier.Public, PBFunctionType.Subroutine)]
		public virtual void of_reset()
		{
			PBArray a = new PBUnboundedLongArray();
			this.il_arritems.AssignFrom(a);
			this.il_count = 0;
		}
		public virtual PBBoolean of_removeat([PBReadOnly()] PBLong al_index)
		{
			PBBoolean v_return = new PBBoolean();
			PBLong li_loop = new PBLong();
			PBLong ll_null = new PBLong();
			
			v_return = true;
			ll_null.SetNull();
			
			// Indexes outside 1 to il_count are rejected with false and nothing changes.
			if(al_index > this.il_count || al_index <= 0){
				v_return = false;
			}else if(this.il_count == 0){
				this.of_reset(); 
			}else{
				// For values [5, 7, 9] and index 2, slot 2 takes 9, then slot 3 is set to null and
				// the count drops to 2, leaving [5, 9].
				for(li_loop = al_index; li_loop <= (this.il_count - 1); li_loop = li_loop + 1)
				{
					this.il_arritems[this.il_arritems.Extend((int) li_loop)] = ((PBLong)(this.il_arritems[(li_loop + 1)]));
				}
				this.il_arritems[this.il_arritems.Extend((int) this.il_count)] = ll_null;
				this.il_count = this.il_count - 1;
			}
			
			return v_return;
		}
		public virtual PBLong of_find([PBReadOnly()] PBLong al_object)
		{
			PBBoolean lb_found = new PBBoolean();
			PBLong li_loop = new PBLong();
			PBLong v_return = new PBLong();
			
			lb_found = false;
			
			// A null argument never matches; otherwise the loop stops at the first hit, so looking
			// for 8 in [4, 8, 8] gives 2, and no hit gives -1.
			if(!PBSystemFunctions.IsNull(al_object)){
				for(li_loop = 1; (!(lb_found)) && li_loop <= this.il_count; li_loop = li_loop + 1)
				{
					if(((PBLong)(this.il_arritems[li_loop])) == al_object){
						lb_found = true;
						v_return = li_loop;
					}
				}
			}
			
			if(!lb_found){
				v_return = -1;
			}
			
			return v_return;
		}
		public virtual PBBoolean of_add([PBReadOnly()] PBLong al_object)
		{
			// Duplicates and null are accepted, and the raised count doubles as the new slot
			// index.
			this.il_count = this.il_count + 1;
			this.il_arritems[this.il_arritems.Extend((int) this.il_count)] = al_object;
			
			return true;
		}
		[PBEvent(@"destructor")]
		[PBEventToken(PBEventTokens.pbm_destructor)]
		public override PBLong destructor()
		{
			PBLong v_return = new PBLong();
			
			v_return = base.destructor();
			this.of_reset();
			return 0;
		}
		
		[PBEvent(@"constructor")]
		[PBEventToken(PBEventTokens.pbm_constructor)]
		public override PBLong constructor()
		{
			PBLong ll_null = new PBLong();
			PBLong v_return = new PBLong();
			
			v_return = base.constructor();
			ll_null.SetNull();
			this.il_count = 0;
			// Writing null at slot 10 sizes the array ahead of time without adding an item, since
			// the count stays 0.
			this.il_arritems[this.il_arritems.Extend((int) (new Sybase.PowerBuilder.PBInt(10)))] = ll_null;
			return 0;
		}
		[PBEvent(@"create")]
		public override void create()
		{
			base.create();
		}

		[PBEvent(@"destroy")]
		public override void destroy()
		{
			base.destroy();
		}
		
		#endregion

	}
}
