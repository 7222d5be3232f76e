/*
 * Defines a PowerBuilder user object based on c__n_ext whose hook events return ok or eq by
 * default. The constructor event runs the base constructor and then ue_getparameter.
 * ue_comparewith takes the object to compare from the application message's PowerObjectParm and
 * passes it to of_comparewith. ue_testobject checks that an event named after the class can be
 * triggered.
 */
using Sybase.PowerBuilder;
using System.Windows.Forms;

namespace sqdataserviceamor3
{
	[PBGroupAttribute("n_sys", PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
	internal partial class c__n_sys : c__n_ext
	{
		[PBEvent("n_sys")]
		public virtual void n_sys()
		{
		}		
		
		[PBEvent("documentation")]
		public virtual void documentation()
		{
		}		
		
		[PBEvent("ue_comparewith")]
		public virtual PBInt ue_comparewith()
		{
			c__n_sys an_2ndobject;
			
			// The object to compare is not an argument, so it must be placed in the current
			// application's message PowerObjectParm before this event is triggered.
			an_2ndobject = (c__n_sys)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().message.PowerObjectParm);
			return of_comparewith(an_2ndobject);
		}		
		
		[PBEvent("ue_getparameter")]
		public virtual PBInt ue_getparameter()
		{
			return ((PBInt)c__const.ok);
		}
		
		[PBEvent("ue_testobject")]
		public virtual PBInt ue_testobject__ARRAY_string([PBArrayAttribute(typeof(PBString))] ref PBArray as_errors)
		{
			PBInt li_return;
			
			li_return = (PBInt)c__const.ok;
			// Any TriggerEvent result other than 1 adds a message to as_errors and makes the event
			// return error.
			if( (bool)(TriggerEvent(ClassName()) != new PBInt(1)))
			{
				// Extend grows the array to UpperBound + 1, and the message goes into that new
				// last slot, so it follows any errors already in the array.
				as_errors[as_errors.Extend((int)(PBSystemFunctions.UpperBound((PBAny)as_errors) + new PBLong(1)))] = (object)new PBString("kein Isa-Event");
				li_return = (PBInt)c__const.error;
			}
			return li_return;
		}		
		
		[PBEvent("ue_defaultaction")]
		public virtual PBInt ue_defaultaction([PBReadOnly] PBString as_parm)
		{
			return ((PBInt)c__const.ok);
		}	
			
		[PBFunctionAttribute("of_comparewith", new string[] {"n_sys"}, PBModifier.Public, PBFunctionType.PBDynamicFunction)]
		public virtual PBInt of_comparewith([PBReadOnly] c__n_sys @an_2ndobject)
		{
			PBInt li_return;
			
			// The argument is ignored, so this base version returns eq for every input.
			li_return = (PBInt)c__const.eq;
			return li_return;
		}		
		
		[PBEvent("create")]
		public override void create()
		{
			base.create();
		}

		[PBEvent("destroy")]
		public override void destroy()
		{
			base.destroy();
		}		
		
		[PBEvent("constructor")]
		[PBEventToken(PBEventTokens.Constructor)]
		public override PBLong constructor()
		{
			base.constructor();
			// The result of ue_getparameter is discarded, so construction goes on and returns 0
			// whatever it reports.
			ue_getparameter();
			return new PBLong(0);
		}

		public c__n_sys()
		{
			_init();
		}

		public static explicit operator c__n_sys (PBAny value)
		{
			// An unbounded any array fills a new instance and gives null unless
			// FromUnboundedAnyArray returns a positive count. Any other value is cast directly.
			if (value.Value is PBUnboundedAnyArray) {
				PBUnboundedAnyArray arr = (PBUnboundedAnyArray)value.Value;
				c__n_sys v = new c__n_sys();
				if (v.FromUnboundedAnyArray(arr) > 0) {
					return v;
				} else {
					return null;
				}
			}
			return (c__n_sys)value.Value;
		}
	}
}
