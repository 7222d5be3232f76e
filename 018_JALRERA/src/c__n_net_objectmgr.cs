/*
 * Acts as an object manager that hands out new instances by class name. of_create first records
 * the caller as requestor on the application message, then builds one of four known classes
 * directly or any other class by name, returning the object even when it is not valid. The window,
 * sheet and status hooks mostly return fixed codes and open or close nothing. A PBAny holding a
 * property array can be turned back into a manager through the explicit conversion.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Win;

[PBGroup("n_net_objectmgr", PBGroupType.NONVISUALOBJECT, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_objectmgr : c__n_sys_baseobjectmgr
{
	public c__n_net_objectmgr()
		: base()
	{
		// The status object starts empty and is only filled when of_runnever runs.
		this.in_netauft = null;
		_init();
	}

	protected c__n_net_auftragsstatus in_netauft;


	// Event: n_net_objectmgr/n_sys_objectmgr - public
	[PBEvent("n_sys_objectmgr")]
	public virtual PBInt n_sys_objectmgr()
	{
		return c__const.ok;
	}

	// Function: n_net_objectmgr/of_openuserobject - public
	public virtual PBDragObject of_openuserobject(PBString as_classname, PBUserObject av_parent)
	{
		PBLong ll_rc = PBLong.DefaultValue;

		PBDragObject lv_return = null;

		// Always yields null, so callers get no user object from this manager.
		return lv_return;

	}

	// Function: n_net_objectmgr/of_runnever - public
	public virtual PBLong of_runnever()
	{
		// Replaces any status object already held in in_netauft, and the result code is 0 every
		// time.
		this.in_netauft = (c__n_net_auftragsstatus)CreateInstance(typeof(c__n_net_auftragsstatus));

		return 0;
	}

	/// <summary>
	/// Names are matched after lowercasing, so "N_NET_XML" and "n_net_xml" both take the typed
	/// branch; the requestor is set before any creation, even one that fails.
	/// </summary>
	public override PBPowerObject of_create(PBPowerObject apo_requestor, [PBReadOnly] PBString as_classname)
	{
		PBString ls_msg = new PBString("n_sys_BaseObjectMgr::of_Create");

		PBPowerObject lp_obj = null;

		PBBoolean lb_created = PBBoolean.DefaultValue;

		PBLong il_count = PBLong.DefaultValue;

		c__n_net_auftragsstatus in_auftr = null;

		c__ds_mwi_base ids_mwi = null;

		c__n_sys_dsadaptorlist ids_adaptiondef = null;

		c__n_net_xml ln_xml = null;



		// Create the object
		// Requestor may send a message later
		c__sqdataserviceamor3.GetCurrentApplication().message.of_setrequestor(apo_requestor);


		// Test if valid
		if ((PBString)PBSystemFunctions.Lower(as_classname) == "n_net_auftragsstatus")
		{

			in_auftr = (c__n_net_auftragsstatus)CreateInstance(typeof(c__n_net_auftragsstatus));
			lp_obj = in_auftr;

		}
		else
		{
			if ((PBString)PBSystemFunctions.Lower(as_classname) == "ds_mwi_base")
			{

				ids_mwi = (c__ds_mwi_base)CreateInstance(typeof(c__ds_mwi_base));
				lp_obj = ids_mwi;

			}
			else
			{
				if ((PBString)PBSystemFunctions.Lower(as_classname) == "n_sys_dsadaptorlist")
				{

					ids_adaptiondef = (c__n_sys_dsadaptorlist)CreateInstance(typeof(c__n_sys_dsadaptorlist));
					lp_obj = ids_adaptiondef;

				}
				else
				{
					if ((PBString)PBSystemFunctions.Lower(as_classname) == "n_net_xml")
					{

						ln_xml = (c__n_net_xml)CreateInstance(typeof(c__n_net_xml));
						lp_obj = ln_xml;

					}
					else
					{

						// Try creating the class once
						do
						{

							// Any other class name is created by name; if the result is not valid,
							// the loop stops and the invalid result is returned.
							lp_obj = (PBPowerObject)CreateInstance((string)as_classname);

							// Both outcomes leave the loop on its first pass: true fails the while
							// condition, and break skips it.
							if (PBSystemFunctions.IsValid(lp_obj) == true)
							{
								lb_created = true;
							}
							else
							{
								break;
							}

						}
						while(!(bool)lb_created);


					}
				}
			}


		}

		// Callers should test this with IsValid before use, because the by-name branch can return
		// an object that is not valid.
		return lp_obj;
	}

	// Function: n_net_objectmgr/of_open - public
	public virtual c__w_sys of_open(PBString as_classname, c__w_sys aw_parentwindow, PBAny aa_parm1, PBAny aa_parm2)
	{
		// Hands back the parent unchanged, so no window is opened and the class name and both
		// parameters are ignored.
		return aw_parentwindow;
	}

	// Function: n_net_objectmgr/of_openontop - public
	public virtual void of_openontop_2_1875022546(PBString as_class, [PBArray(typeof(PBAny))] PBArray aa_parms)
	{
	}

	// Event: n_net_objectmgr/documentation - public
	[PBEvent("documentation")]
	public override void documentation() { }

	// Event: n_net_objectmgr/create - public
	[PBEvent("create")]
	public override void create() { base.create(); }

	// Event: n_net_objectmgr/destroy - public
	[PBEvent("destroy")]
	public override void destroy() { base.destroy(); }

	// Event: n_net_objectmgr/ue_afterclose - public
	[PBEvent("ue_afterclose")]
	public override void ue_afterclose(PBInt ai_result) { }

	// Event: n_net_objectmgr/ue_afteropensheet - public
	[PBEvent("ue_afteropensheet")]
	public override void ue_afteropensheet(PBWindow aw_window) { base.ue_afteropensheet(aw_window); }

	// Event: n_net_objectmgr/ue_beforeclose - public
	[PBEvent("ue_beforeclose")]
	public override PBInt ue_beforeclose(PBWindow aw_window) 
	{
		PBInt li_rc = PBInt.DefaultValue;

		PBInt li_resp = PBInt.DefaultValue;



		// Closing is answered with the error code for every window passed in.
		li_rc = c__const.error;

		return li_rc;
	}

	// Event: n_net_objectmgr/ue_beforeopensheet - public
	[PBEvent("ue_beforeopensheet")]
	public override PBInt ue_beforeopensheet(ref PBString as_classname) 
	{
		PBString ls_area = new PBString("n_sys_ObjectMgr::ue_BeforeOpenSheet");

		PBInt li_rc = PBInt.DefaultValue;

		PBInt li_resp = PBInt.DefaultValue;



		// li_rc is never assigned, so the PBInt default is returned and as_classname is left as it
		// came in.
		return li_rc;
	}

	// Event: n_net_objectmgr/ue_setstatusinfo - public
	[PBEvent("ue_setstatusinfo")]
	public override PBInt ue_setstatusinfo(PBBoolean ab_opening) 
	{
		PBInt li_rc = PBInt.DefaultValue;

		PBInt li_resp = PBInt.DefaultValue;



		// Reports ok whether ab_opening is true or false.
		li_rc = c__const.ok;

		return li_rc;
	}



	public static explicit operator c__n_net_objectmgr(PBAny v)
	{
		PBUnboundedAnyArray lv_properties = null;

		c__n_net_objectmgr lv_value = null;

		do
		{

			// Only a PBUnboundedAnyArray payload is rebuilt from its properties; any other value
			// breaks out to the direct cast below.
			if (v.Value is PBUnboundedAnyArray == false) { break; }

			lv_properties = (PBUnboundedAnyArray)v.Value;

			lv_value = new c__n_net_objectmgr();

			// A positive count from FromUnboundedAnyArray counts as success; zero or less makes
			// the conversion yield null rather than a partly filled instance.
			if (lv_value.FromUnboundedAnyArray(lv_properties) > 0)
			{
				return lv_value;
			}

			return null;

		}
		while (false);

		// Reached only for payloads that are not property arrays; a null Value gives null.
		return (c__n_net_objectmgr)v.Value;
	}

}
