/*
 * Declares a nonvisual class of string constants and a datastore subclass, both with the same
 * conversion and lifecycle code. Either can be cast from a PBAny. A wrapped object is cast
 * directly, while an unbounded any array is loaded into a new instance. The create and destroy
 * overrides wrap the base lifecycle with constructor and destructor events.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.WinWebDataWindowCommon;

namespace SqDataServiceBririra {
	internal partial class c__def : PBNonVisualObject {
		[PBConstant]public static PBString def_id = "DEF_ID";

		[PBConstant]public static PBString def_name = "DEF_NAME";
		[PBConstant]public static PBString def_section = "DEF_SECTION";
		[PBConstant]public static PBString def_descr = "DEF_DES";
		[PBConstant]public static PBString sect_report = "REPORT";
		[PBConstant]public static PBString dt = "DT";
		[PBConstant]public static PBString jj = "JJ";
		[PBConstant]public static PBString mm = "MM";
		[PBConstant]public static PBString dd = "DD";
		[PBConstant]public static PBString def_protokoll = "DEF_PROTOKOLL";
		[PBConstant]public static PBString def_syncdef = "DEF_SYNCDEF";

		public c__def()  {
		_init();
		}

		public static explicit operator c__def(PBAny v)  {
		// A value that is not an unbounded array is cast as is, so a value of another type throws
		// here instead of returning null.
		if ( ! (v.Value is PBUnboundedAnyArray) ) return (c__def)(v.Value);
		{
			PBUnboundedAnyArray lannaary;
			c__def l_oNew;
			lannaary = (PBUnboundedAnyArray)v.Value;
			l_oNew = new c__def();
			// A load result of zero or less discards the new instance and returns null.
			if (l_oNew.FromUnboundedAnyArray(lannaary) > 0){
				return l_oNew;
			}else {
				return null;
			}
		}
		}
		[PBEvent("create")]public override  void create(){
			base.create();
			// The constructor event fires after base creation, so handlers run on an initialised
			// object.
			TriggerEvent(new PBString("constructor"));
		}

		[PBEvent("destroy")]public override  void destroy(){
			// The destructor event fires before base teardown, while the object is still intact.
			TriggerEvent(new PBString("destructor"));
			base.destroy();
		}
	}

	internal partial class c__ds_ext : PBDataStore {
		public c__ds_ext()  {
			_init();
		}

		public static explicit operator c__ds_ext(PBAny v)  {
			if ( ! (v.Value is PBUnboundedAnyArray) ) return (c__ds_ext)(v.Value);
			{
				PBUnboundedAnyArray lannaary;
				c__ds_ext l_oNew;
				lannaary = (PBUnboundedAnyArray)v.Value;
				l_oNew = new c__ds_ext();
				// As with the constant class, a failed array load returns null.
				if (l_oNew.FromUnboundedAnyArray(lannaary) > 0){
					return l_oNew;
				}else {
					return null;
				}
			}
		}
		[PBEvent("create")]public override  void create(){
			base.create();
			TriggerEvent(new PBString("constructor"));
		}

		[PBEvent("destroy")]public override  void destroy(){
			TriggerEvent(new PBString("destructor"));
			base.destroy();
		}
	}
}
