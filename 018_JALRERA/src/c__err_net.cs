/*
 * Shows error messages. of_show looks up a message text by its id, fills in the parameter values
 * and shows the result in a message box through the application's message manager. When the lookup
 * fails, it shows a runtime-error report instead. That report is built from the inherited error
 * fields when Number is positive, and otherwise from the caller's class, procedure and message id.
 * ue_init runs ue_registerdatasources, which registers the base sources first and then d_mwi_Error
 * as a message source.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using Sybase.PowerBuilder;


[PBGroup("err_net", PBGroupType.UserObject, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
internal partial class c__err_net : c__err_sys
{
	/// <summary>
	/// Event with no work of its own; it always reports c__const.ok.
	/// </summary>
	[PBEvent("err_mwi")]
	public virtual PBInt err_mwi()
	{
		return ((PBInt)(object)((PBInt)((int)c__const.ok)));
	}

	/// <summary>
	/// Overrides the base of_show. The report labels pass through f_txt, which returns its argument
	/// as it is, so the German literals such as Fehlernummer and Zeile are shown exactly as
	/// written.
	/// </summary>
	[PBFunction("of_show", new string[]{"string", "string", "string", "any", "string", "string"}, PBModifier.Protected, PBFunctionType.User)]
	public override PBInt of_show_6_1875022546([PBReadOnly] PBString as_requestorclassname, [PBReadOnly] PBString as_procname, [PBReadOnly] PBString as_messageid, [PBReadOnly, PBArray(typeof(PBAny))] PBArray aa_values, PBString as_context, [PBReadOnly] PBString as_windowclassname)
	{
		PBInt li_return = PBInt.DefaultValue;
		PBInt li_dummy = PBInt.DefaultValue;
		PBInt li_attempts = PBInt.DefaultValue;
		PBLong pbl_pos = PBLong.DefaultValue;
		PBString ls_text = PBString.DefaultValue;
		PBString ls_message = PBString.DefaultValue;
		PBArray lstr_prop = new PBUnboundedStringArray();
		PBString ls_titel = PBString.DefaultValue;
		PBString ls_number = PBString.DefaultValue;
		PBString ls_object = PBString.DefaultValue;
		PBString ls_script = PBString.DefaultValue;
		PBString ls_line = PBString.DefaultValue;
		PBString ls_text2 = PBString.DefaultValue;
		c__n_sys_stringsrv lnv_string = null;

		// A lookup that returns c__const.error opens a box of its own; a found message is filled
		// with the values and shown, and li_return is returned unchanged.
		if ((this.of_findmessage(as_messageid, ref ls_text) == c__const.error))
		{
			// Number, Object, WindowMenu, ObjectEvent, Line and Text come from the base class. A
			// positive Number selects the detailed report, while zero or a negative value falls
			// back to the caller's own details.
			if ((Number > 0))
			{
				ls_titel = c__f_txt.f_txt(new PBString("Fehlernummer"));
				ls_object = c__f_txt.f_txt(new PBString("Objekt"));
				ls_script = c__f_txt.f_txt(new PBString("Script"));
				ls_line = c__f_txt.f_txt(new PBString("Zeile"));
				ls_text2 = c__f_txt.f_txt(new PBString("Text"));
				ls_text = ls_titel + new PBString(": ") + PBSystemFunctions.String(Number) + new PBString("\r\n");
				// When Object equals WindowMenu only one name is printed; otherwise both are
				// joined by a backquote, e.g. WindowMenu w_main and Object cb_ok give Objekt:
				// w_main`cb_ok.
				if ((Object == WindowMenu))
				{
					ls_text = ls_text + ls_object + new PBString(": ") + Object + new PBString("\r\n");
				}
				else
				{
					ls_text = ls_text + ls_object + new PBString(": ") + WindowMenu + new PBString("`") + Object + new PBString("\r\n");
				}

				ls_text = ls_text + ls_script + new PBString(": ") + ObjectEvent + new PBString("\r\n");
				ls_text = ls_text + ls_line + new PBString(": ") + PBSystemFunctions.String(Line) + new PBString("\r\n");
				// The last line gets no trailing line break, and the whole report is prefixed with
				// Laufzeitfehler and a space.
				ls_text = ls_text + ls_text2 + new PBString(": ") + Text;
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(c__f_txt.f_txt(new PBString("Laufzeitfehler")) + new PBString(" ") + ls_text);
			}
			else
			{
				// Without an error number the report has three lines: the requesting class, the
				// procedure name and the message id that was not found.
				ls_titel = c__f_txt.f_txt(new PBString("Klasse"));
				ls_object = c__f_txt.f_txt(new PBString("Funktion/Event"));
				ls_script = c__f_txt.f_txt(new PBString("Text"));
				ls_text = ls_titel + new PBString(": ") + as_requestorclassname + new PBString("\r\n");
				ls_text = ls_text + ls_object + new PBString(": ") + as_procname + new PBString("\r\n");
				ls_text = ls_text + ls_script + new PBString(": ") + as_messageid;
				c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(c__f_txt.f_txt(new PBString("Laufzeitfehler")) + new PBString(" ") + ls_text);
			}

			// Both branches end here, so a failed lookup never reaches the parameter substitution
			// below.
			return ((PBInt)(object)((PBInt)((int)c__const.error)));
		}

		// The found text may hold placeholders; the string service fills them from aa_values
		// through the ref argument before the box is shown.
		lnv_string = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
		lnv_string.of_substituteparms_2_1875022546(ref ls_text, aa_values);
		c__sqdataserviceamor3.GetCurrentApplication().gmgr.msg.of_messagebox(ls_text);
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









	[PBEvent("ue_registerdatasources")]
	public override PBInt ue_registerdatasources()
	{
		PBString as_eventname = new PBString("err_MWI::ue_RegisterDataSources");
		PBInt li_rc = PBInt.DefaultValue;
		li_rc = base.ue_registerdatasources();
		// The base return code in li_rc is not checked, so this event reports c__const.ok whatever
		// the base registration did.
		this.of_registermessagesource(new PBString("d_mwi_Error"));
		return ((PBInt)(object)((PBInt)((int)c__const.ok)));
	}



	[PBEvent("ue_getprotocolwindowclassname")]
	public override PBString ue_getprotocolwindowclassname()
	{
		PBString as_eventname = new PBString("Err_Mwi::ue_GetProtocolWindowClassName");
		PBString ls_class = PBString.DefaultValue;
		// Fixed class name; no lookup is made.
		return new PBString("w_mwi_ErrorProtocol");
	}




	[PBEvent("ue_init")]
	public override PBInt ue_init()
	{
		PBInt li_rc = PBInt.DefaultValue;
		// Initialisation only registers data sources and drops their result, so ue_init also
		// returns c__const.ok every time.
		this.ue_registerdatasources();
		return ((PBInt)(object)((PBInt)((int)c__const.ok)));
	}

	public c__err_net()
	{
		_init();
	}

	/// <summary>
	/// An unbounded any array is loaded into a new instance, giving null when FromUnboundedAnyArray
	/// reports zero or less. Any other value is cast directly, which throws InvalidCastException
	/// for an unrelated type and passes null through.
	/// </summary>
	public static explicit operator c__err_net(PBAny v)
	{
		if (v.Value is PBUnboundedAnyArray)
		{
			PBUnboundedAnyArray unboundedArray = (PBUnboundedAnyArray)v.Value;
			c__err_net pbType = new c__err_net();
			if (pbType.FromUnboundedAnyArray(unboundedArray) > 0)
			{
				return pbType;
			}
			else
			{
				return null;
			}
		}
		else
		{
			return (c__err_net)((c__err_net)v.Value);
		}
	}
} // end of c__err_net
