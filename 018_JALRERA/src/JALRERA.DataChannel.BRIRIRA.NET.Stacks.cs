/// <summary>
/// Two last-in, first-out stacks, each kept in a one-based unbounded PowerBuilder array plus a
/// separate counter: one holds PowerObject references, the other holds long values. Push raises the
/// counter and stores the item at that slot, top reads the slot at the counter, and pop reads
/// through top, writes null into that slot and lowers the counter. Reset swaps in a fresh empty
/// array and zeroes the counter. The object stack also runs reset from its destructor and after
/// destroying every held object in of_freecontents.
/// </summary>
[global::Sybase.PowerBuilder.PBGroup("n_sys_stack", (global::Sybase.PowerBuilder.PBGroupType) 2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_stack : c__n_sys {
	
	/// <summary>
	/// True only when the counter is zero; the array's length is not consulted, so pre-sized or
	/// nulled slots never count as items.
	/// </summary>
	public virtual global::Sybase.PowerBuilder.PBBoolean of_isempty() {
		return il_count == (global::Sybase.PowerBuilder.PBLong) 0;
	}
	
	[global::Sybase.PowerBuilder.PBFunction("of_reset", new string[] {}, (global::Sybase.PowerBuilder.PBModifier) 0, (global::Sybase.PowerBuilder.PBFunctionType) 4)]
	public virtual void of_reset() {
		// Replacing the array drops every stored reference without destroying the objects; use
		// of_freecontents when the stack owns them.
		global::Sybase.PowerBuilder.PBArray tmp_0_0 = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(global::Sybase.PowerBuilder.PBPowerObject));
		io_items.AssignFrom(tmp_0_0);
		il_count = (global::Sybase.PowerBuilder.PBLong) 0;
	}
	
	/// <summary>
	/// Same effect as of_reset.
	/// </summary>
	public virtual void of_clear() {
		of_reset();
	}
	
	public virtual global::Sybase.PowerBuilder.PBBoolean of_freecontents() {
		global::Sybase.PowerBuilder.PBLong ll_i = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		// Walks slots 1 through il_count, the only live items, destroying each through the current
		// session; callers must not use these objects afterwards, and the method always returns
		// true.
		ll_i = (global::Sybase.PowerBuilder.PBLong) 1;
		while (
		(bool)(ll_i <= il_count)) {
			((global::Sybase.PowerBuilder.IPBSession)global::Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(io_items[ll_i]);
			ll_i += (global::Sybase.PowerBuilder.PBLong) 1;
    	}
		of_reset();
		return new global::Sybase.PowerBuilder.PBBoolean(true);
	}
	
	public virtual global::Sybase.PowerBuilder.PBBoolean of_push(global::Sybase.PowerBuilder.PBPowerObject ao_object) {
		// Null or invalid objects are refused with false and leave the count unchanged.
		if ((bool)!global::Sybase.PowerBuilder.PBSystemFunctions.IsValid(ao_object)) {
			return new global::Sybase.PowerBuilder.PBBoolean(false);
		}
		// The count is raised first so it becomes the one-based slot for the new item, e.g. count
		// 2 becomes 3 and the object lands in slot 3.
		il_count++;
		io_items[io_items.Extend((int)il_count)] = ao_object;
		return new global::Sybase.PowerBuilder.PBBoolean(true);
	}
	
	public virtual global::Sybase.PowerBuilder.PBLong of_count() {
		return il_count;
	}
	
	public virtual global::Sybase.PowerBuilder.PBLong of_size() {
		return il_count;
	}
	
	public virtual global::Sybase.PowerBuilder.PBPowerObject of_top() {
		// Stays null so an empty stack yields null instead of reading slot 0.
		global::Sybase.PowerBuilder.PBPowerObject lo_object = null;
		if ((bool)(il_count == (global::Sybase.PowerBuilder.PBLong) 0)) {
			return lo_object;
		}
		return (global::Sybase.PowerBuilder.PBPowerObject) io_items[il_count];
	}
	
	public virtual global::Sybase.PowerBuilder.PBPowerObject of_pop() {
		global::Sybase.PowerBuilder.PBPowerObject lo_object = null;
		global::Sybase.PowerBuilder.PBPowerObject tmp_0_0 = null;
		// Going through of_top means an empty stack returns null, and the null fails IsValid, so
		// nothing changes.
		lo_object = of_top();
		if ((bool)global::Sybase.PowerBuilder.PBSystemFunctions.IsValid(lo_object)) {
			// With count 3, slot 3 is set to null before the count drops to 2, so the array no
			// longer references the popped object.
			io_items[io_items.Extend((int)il_count)] = tmp_0_0;
			il_count--;
		}
		return lo_object;
	}
	
	[global::Sybase.PowerBuilder.PBEvent("destructor")]
	[global::Sybase.PowerBuilder.PBEventToken((global::Sybase.PowerBuilder.PBEventTokens) 168)]
	public override global::Sybase.PowerBuilder.PBLong destructor() {
		global::Sybase.PowerBuilder.PBLong ll_return = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		// The base result is not passed on; this event always returns 0.
		ll_return = base.destructor();
		of_reset();
		return
		new global::Sybase.PowerBuilder.PBLong(0);
	}
	
	[global::Sybase.PowerBuilder.PBEvent("constructor")]
	[global::Sybase.PowerBuilder.PBEventToken((global::Sybase.PowerBuilder.PBEventTokens) 76)]
	public override global::Sybase.PowerBuilder.PBLong constructor() {
		global::Sybase.PowerBuilder.PBPowerObject lo_return = null;
		global::Sybase.PowerBuilder.PBLong ll_return = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		ll_return = base.constructor();
		il_count = (global::Sybase.PowerBuilder.PBLong) 0;
		// Writes null into slot 10 to size the array ahead while the count stays 0, so that slot
		// is not an item.
		io_items[io_items.Extend((int)(global::Sybase.PowerBuilder.PBLong) 10)] = lo_return;
		return
		new global::Sybase.PowerBuilder.PBLong(0);
	}
	
	[global::Sybase.PowerBuilder.PBEvent("documentation")]
	public override void documentation() {
	}
	
	
	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create() {
		// Routes creation through the constructor event so the counter and array setup there runs.
		this.TriggerEvent(new global::Sybase.PowerBuilder.PBString("constructor"));
	}
	
	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy() {
		// Routes destruction through the destructor event, which resets the stack.
		this.TriggerEvent(new global::Sybase.PowerBuilder.PBString("destructor"));
	}
	
	/// <summary>
	/// Slots above il_count hold null or leftovers and are never read as items.
	/// </summary>
	[global::Sybase.PowerBuilder.PBArray(typeof(global::Sybase.PowerBuilder.PBPowerObject))]
	protected global::Sybase.PowerBuilder.PBArray io_items;
	
	/// <summary>
	/// Item count, which is also the index of the top slot.
	/// </summary>
	protected global::Sybase.PowerBuilder.PBLong il_count;
	
	public c__n_sys_stack() {
		io_items = new global::Sybase.PowerBuilder.PBUnboundedArray(typeof(global::Sybase.PowerBuilder.PBPowerObject));
		il_count = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		_init();
	}
	
	/// <summary>
	/// An unbounded any array is loaded into a new stack, giving null if nothing loads; any other
	/// value is cast directly.
	/// </summary>
	public static explicit operator c__n_sys_stack(global::Sybase.PowerBuilder.PBAny v) {
		if (v.Value is global::Sybase.PowerBuilder.PBUnboundedAnyArray) {
			var tmp_0_0 = ((global::Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value);
			var tmp_0_1 = new c__n_sys_stack();
			if (tmp_0_1.FromUnboundedAnyArray(tmp_0_0) > 0) {
				return tmp_0_1;
			}
			return null;
		} else {
			return (c__n_sys_stack)v.Value;
		}
	}
}

/// <summary>
/// Long-valued stack using the same counter and slot scheme, without the validity check on push.
/// </summary>
[global::Sybase.PowerBuilder.PBGroup("n_sys_stack__long", (global::Sybase.PowerBuilder.PBGroupType) 2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_sys_stack__long : c__n_sys {
	
	public virtual global::Sybase.PowerBuilder.PBBoolean of_isempty() {
		return il_count == (global::Sybase.PowerBuilder.PBLong) 0;
	}
	
	[global::Sybase.PowerBuilder.PBFunction("of_reset", new string[] {}, (global::Sybase.PowerBuilder.PBModifier) 0, (global::Sybase.PowerBuilder.PBFunctionType) 4)]
	public virtual void of_reset() {
		global::Sybase.PowerBuilder.PBArray tmp_0_0 = new global::Sybase.PowerBuilder.PBUnboundedLongArray();
		il_items.AssignFrom(tmp_0_0);
		il_count = (global::Sybase.PowerBuilder.PBLong) 0;
	}
	
	/// <summary>
	/// Every long, null included, is accepted, so push always returns true.
	/// </summary>
	public virtual global::Sybase.PowerBuilder.PBBoolean of_push(global::Sybase.PowerBuilder.PBLong al_item) {
		il_count++;
		il_items[il_items.Extend((int)il_count)] = al_item;
		return new global::Sybase.PowerBuilder.PBBoolean(true);
	}
	
	public virtual global::Sybase.PowerBuilder.PBLong of_size() {
		return il_count;
	}
	
	public virtual global::Sybase.PowerBuilder.PBLong of_top() {
		global::Sybase.PowerBuilder.PBLong ll_return = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		// A null long marks the empty case, so it can be told apart from a stored 0.
		ll_return.SetNull();
		if ((bool)(il_count == (global::Sybase.PowerBuilder.PBLong) 0)) {
			return ll_return;
		}
		return (global::Sybase.PowerBuilder.PBLong) il_items[il_count];
	}
	
	public virtual global::Sybase.PowerBuilder.PBLong of_pop() {
		global::Sybase.PowerBuilder.PBLong ll_return = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		global::Sybase.PowerBuilder.PBLong tmp_0_0 = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		tmp_0_0.SetNull();
		ll_return = of_top();
		// The count is tested instead of the returned value, so a stored null is still removed.
		if ((bool)(il_count > (global::Sybase.PowerBuilder.PBLong) 0)) {
			// Nulls the vacated top slot before lowering the count, e.g. slot 4 when count is 4.
			il_items[il_items.Extend((int)il_count)] = tmp_0_0;
			il_count--;
		}
		return ll_return;
	}
	
	[global::Sybase.PowerBuilder.PBEvent("create")]
	public override void create() {
		// Unlike the object stack, creation and destruction simply defer to the base class.
		base.create();
	}
	
	[global::Sybase.PowerBuilder.PBEvent("destroy")]
	public override void destroy() {
		base.destroy();
	}
	
	[global::Sybase.PowerBuilder.PBArray(typeof(global::Sybase.PowerBuilder.PBLong))]
	protected global::Sybase.PowerBuilder.PBArray il_items;
	
	protected global::Sybase.PowerBuilder.PBLong il_count;
	
	public c__n_sys_stack__long() {
		il_items = new global::Sybase.PowerBuilder.PBUnboundedLongArray();
		il_count = global::Sybase.PowerBuilder.PBLong.DefaultValue;
		_init();
	}
	
	/// <summary>
	/// Same conversion rule as the object stack: load an unbounded any array into a new instance,
	/// else cast the value.
	/// </summary>
	public static explicit operator c__n_sys_stack__long(global::Sybase.PowerBuilder.PBAny v) {
		if (v.Value is global::Sybase.PowerBuilder.PBUnboundedAnyArray) {
			var tmp_0_0 = ((global::Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value);
			var tmp_0_1 = new c__n_sys_stack__long();
			if (tmp_0_1.FromUnboundedAnyArray(tmp_0_0) > 0) {
				return tmp_0_1;
			}
			return null;
		} else {
			return (c__n_sys_stack__long)v.Value;
		}
	}
}
