/*
 * Holds PowerObject references in a 1-based unbounded array, where il_count gives the number of
 * used slots and any slots above it are null or reserved. Items enter through of_add, of_insertat
 * or of_addall and leave through of_remove, of_removeat, of_reset or of_freecontents. Lookups
 * compare references rather than contents. Traversal works by index through of_itemat or through
 * the of_getnxtobject pair, which advance an index held by the caller.
 */
using System;
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;
using Sybase.PowerBuilder.Win.DataWindow;
using Sybase.PowerBuilder.Web.DataWindow;

namespace sqdataserviceamor3
{
	[PBGroup("n_sys_collection", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal class c__n_sys_collection : c__n_sys
	{
		
		[PBArray(typeof(PBPowerObject))]
		protected PBArray ipo_items;
		
		protected PBLong il_count;
		#region " HYPERLINK "
		/// <summary>
		/// An unbounded any array becomes a new collection filled by FromUnboundedAnyArray, or null
		/// when that call returns zero or less; other values are cast directly.
		/// </summary>
		public static explicit operator c__n_sys_collection(PBAny v)
		{
			if (v.Value is PBUnboundedAnyArray)
			{
				c__n_sys_collection __ReturnValue = new c__n_sys_collection();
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
				return ((c__n_sys_collection)(v.Value));
			}
		}
		#endregion
	
		public c__n_sys_collection()
		{
			this.ipo_items = new PBUnboundedArray(typeof(PBPowerObject));
			this.il_count = new Sybase.PowerBuilder.PBLong();
			this._init();
		}
		
		#region " HYPERLINK "
		[PBEvent(@"n_sys_collection")]
        public virtual PBInt n_sys_collection()
        {
            return (PBInt)c__const.ok;
        }
		[PBFunction("of_reset", new System.String[] {}, Sybase.PowerBuilder.PBModifier.Public, PBFunctionType.Subroutine)]
		public virtual void of_reset()
		{
			PBArray pa_items = new PBUnboundedArray(typeof(PBPowerObject));
			this.ipo_items.AssignFrom(pa_items);
			this.il_count = 0;
		}
		public virtual PBBoolean of_freecontents()
		{
			PBLong li_loop = new PBLong();
			
			// Each counted item is passed to the application's gobj.of_destroy, and the array is
			// reset afterwards, so the collection ends empty.
			for(li_loop = 1; li_loop <= this.il_count; li_loop = li_loop + 1)
			{
				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(((PBPowerObject)(this.ipo_items[li_loop])));
			}
			
			this.of_reset();
			return new PBBoolean(true);
		}
		public virtual PBBoolean of_add(PBPowerObject apo_object)
		{
			// Invalid objects, including null, are refused with false, and the count is left
			// unchanged.
			if(PBSystemFunctions.IsValid(apo_object)){
				this.il_count = this.il_count + 1;
				this.ipo_items[this.ipo_items.Extend((int) this.il_count)] = apo_object;
			}else{
				return false;
			}
			
			return true;
		}
		public virtual PBBoolean of_remove(PBPowerObject apo_object)
		{
			PBBoolean lb_rtn = new PBBoolean();
			PBLong li_index = new PBLong();
			
			for(li_index = 1; li_index <= this.il_count; li_index = li_index + 1)
			{
				// Matches by reference; after the first match the index is pushed past il_count to
				// end the loop, and when nothing matches lb_rtn keeps its initial value.
				if(((PBPowerObject)this.ipo_items[li_index]) == apo_object){
					lb_rtn = this.of_removeat(li_index);
					li_index = this.il_count + 1;
				}
			}
			return lb_rtn;
		}
		public virtual PBLong of_count()
		{
			return this.il_count;
		}
		public virtual PBBoolean of_insertat(PBLong al_index, PBPowerObject apo_object)
		{
			PBBoolean v_return = new PBBoolean();
			PBLong li_loop = new PBLong();
			
			v_return = true;
			
			// An index of il_count + 1 appends. Inserting X at 2 into [A, B, C] copies C to slot 4
			// and B to slot 3, then puts X in slot 2 and raises the count to 4, giving [A, X, B,
			// C].
			if(al_index > (this.il_count + 1) || !PBSystemFunctions.IsValid(apo_object)){
				v_return = false;
			}else{
				for(li_loop = this.il_count; li_loop >= al_index; li_loop = li_loop + -1)
				{
					this.ipo_items[this.ipo_items.Extend((int) (li_loop + (new Sybase.PowerBuilder.PBInt(1))))] = ((PBPowerObject)(this.ipo_items[li_loop]));
				}
				this.ipo_items[this.ipo_items.Extend((int) al_index)] = apo_object;
				this.il_count = this.il_count + 1;
			}
			
			return v_return;
		}
		public virtual PBPowerObject of_itemat(PBLong al_index)
		{
			PBPowerObject ipo_Object = null;
			
			// A null index, an index below 1 and an index above il_count all yield a null
			// reference.
			if(PBSystemFunctions.IsNull(al_index)){
				return ipo_Object;
			}else if(al_index < 1){
				return ipo_Object;
			}else if(al_index > this.il_count){
				return ipo_Object;
			}else{
				return ((PBPowerObject)(this.ipo_items[al_index]));
			}
		}
		public virtual PBBoolean of_removeat(PBLong al_index)
		{
			PBLong li_loop = new PBLong();
			PBPowerObject ipo_null = null;
			
			// Removing at 2 from [A, X, B, C] moves B and C down one slot, nulls slot 4 and leaves
			// [A, B, C] with a count of 3.
			if(al_index > this.il_count || al_index <= 0){
				return false;
			}else if(this.il_count == 0){
				this.of_reset();
				return true;
			}else{
				for(li_loop = al_index; li_loop <= (this.il_count - 1); li_loop = li_loop + 1)
				{
					this.ipo_items[this.ipo_items.Extend((int) li_loop)] = ((PBPowerObject)(this.ipo_items[(li_loop + (new Sybase.PowerBuilder.PBInt(1)))]));
				}
				this.ipo_items[this.ipo_items.Extend((int) this.il_count)] = ipo_null;
				this.il_count = this.il_count - 1;
				return true;
			}
		}
		public virtual void of_executeforeach([PBReadOnly()] PBString as_eventname, PBBoolean ab_triggered)
		{
			PBLong li_loop = new PBLong();
			
			// TriggerEvent runs each item's event at once in index order, while PostEvent queues
			// each one to run later.
			if(ab_triggered){
				for(li_loop = 1; li_loop <= this.il_count; li_loop = li_loop + 1)
				{
					((PBPowerObject)(this.ipo_items[this.ipo_items.Extend((int) li_loop)])).TriggerEvent(as_eventname);
				}
			}else{
				for(li_loop = 1; li_loop <= this.il_count; li_loop = li_loop + 1)
				{
					((PBPowerObject)(this.ipo_items[this.ipo_items.Extend((int) li_loop)])).PostEvent(as_eventname);
				}
			}
		}
		public virtual PBLong of_find(PBPowerObject apo_object)
		{
			PBBoolean lb_found = new PBBoolean();
			PBLong li_loop = new PBLong();
			PBLong v_return = new PBLong();
			
			if(PBSystemFunctions.IsValid(apo_object)){
				for(li_loop = 1; (!(lb_found)) && li_loop <= this.il_count; li_loop = li_loop + 1)
				{
					if(((PBPowerObject)(this.ipo_items[li_loop])) == apo_object){
						lb_found = true;
						v_return = li_loop;
					}
				}
			}
			
			if(!lb_found){
				v_return = c__const.error;
			}
			
			return v_return;
		}
		public virtual void of_reservespace(PBLong al_nrofitems)
		{
			PBPowerObject lo_null = null;
			
			// This only grows the array: writing null at al_nrofitems raises the upper bound while
			// il_count stays the same.
			if(PBSystemFunctions.UpperBound(this.ipo_items) < al_nrofitems){
				this.ipo_items[this.ipo_items.Extend((int) al_nrofitems)] = lo_null;
			}
		}
		public virtual PBPowerObject of_getnxtobject(ref PBLong al_index)
		{
			PBPowerObject lo_null = null;
			
			// Starting from al_index 0, the first call returns item 1; a call past il_count
			// returns null but still advances the index.
			al_index = al_index + 1;
			
			if(al_index <= this.il_count){
				return ((PBPowerObject)(this.ipo_items[al_index]));
			}else{
				return lo_null;
			}
		}
		public virtual PBBoolean of_getnxtobjectok_2_1063099506<T1>(ref PBLong al_index, ref T1 apo_next) where T1 : PBPowerObject
		{
			PBBoolean v_return = new PBBoolean();
			
			al_index = al_index + 1;
			
			if(al_index <= this.il_count){
				v_return = true;
				// The cast throws if the stored item is not a T1; past il_count, apo_next is left
				// untouched.
				apo_next = (T1) this.ipo_items[al_index];
			}
			
			return v_return;
		}
		public virtual void of_getitems_1_1063099506([PBArray(typeof(PBPowerObject))] ref PBArray apo_items)
		{
			// The whole backing array is assigned, so its upper bound can exceed of_count() after
			// reserving space or removing items.
			apo_items.AssignFrom(this.ipo_items);
		}
		public virtual PBBoolean of_addall(c__n_sys_collection an_sourcecollection)
		{
			PBBoolean v_return = new PBBoolean();
			PBLong ll_nrofitems = new PBLong();
			PBLong ll_index = new PBLong();
			PBPowerObject lo_item = null;
			
			// An empty source gives true, and an invalid source returns v_return as first built;
			// items added before a failing of_add stay in this collection.
			if(PBSystemFunctions.IsValid(an_sourcecollection)){
				ll_nrofitems = an_sourcecollection.of_count();
				if(ll_nrofitems > 0){
					ll_index = 1;
					//Loop thru all items in the collection
					do{
						lo_item = an_sourcecollection.of_itemat(ll_index);
						if(PBSystemFunctions.IsValid(lo_item)){
							v_return = this.of_add(lo_item);
							if(!v_return){
								break;
							}
						}
						ll_index = ll_index + 1;
					} while(ll_index <= ll_nrofitems);
				}else{
					v_return = true;
				}
			}
			
			return v_return;
		}
		
		[PBEvent(@"documentation")]
		public override void documentation()
		{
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
