using Sybase.PowerBuilder;
using System;
using System.Xml;
using System.Windows.Forms;
using Sybase.PowerBuilder.Win;
namespace JALRERA.DataChannel.BRIRIRA.NET
{

[Sybase.PowerBuilder.PBGroupAttribute("n_net_stammdaten_artsort", Sybase.PowerBuilder.PBGroupType.Object, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_stammdaten_artsort : c__n_net_stammdaten_base
	{
		[Sybase.PowerBuilder.PBEvent("n_net_stammdaten_artsort")]
		public virtual PBLong n_net_stammdaten_artsort()

		{
			//	** Constructor Event... or create Event
			return c__const.ok;
		}

		/// <summary>
		/// Every request gets the same format type, whatever the XML holds. The ref arguments are
		/// left unchanged.
		/// </summary>
		public override PBLong of_getfmttyp([PBReadOnly] PBString as_xml, ref PBLong al_mode, ref PBLong al_fmttyp, ref PBBoolean ab_import)
		{
			//	Return Communication Format Type for the Incoming
			//	Requests in the method 'of_execute'.

			return c__mwc_fmttyp.artikelsortiment_15;
		}

		public override PBString of_execute(PBString as_request)
		{
			PBString ls_response;
			PBLong ll_mze = PBLong.DefaultValue;
			PBDateTime ldtm_change = PBDateTime.DefaultValue;
			PBString ls_lieferstelle = PBString.DefaultValue;
			PBString ls_artikelsortiment = PBString.DefaultValue;

			//	Return an xml string with the results of processing the Request.  The process is:
			//		1.	Check license
			//		Parse Request, extract:
			//			lieferstelle
			//			changedate (null if not present)
			//			artikelsortiment (null if not present)
			//		2.	of_readschnittstellenprofil
			//			Derive mze code
			//		3.	IF changedata isNull THEN use all + artikelsortiment
			//			ELSE use date + artikelsortiment
			//		4.	Create correct datastore with changed stammdaten
			//		5.	Retrieve with Product Sortiment Filter
			//		6.	Create an output structure

			//	Check license
			if (of_checklicence() == c__const.ok)
			{
				// Parsing, the mze lookup and the profile read run only with a valid licence.
				// Without one, ll_mze and ldtm_change keep their default values and the response
				// is still built.
				of_parseartsort(as_request, ref ls_lieferstelle, ref ldtm_change, ref ls_artikelsortiment);
				ll_mze = of_getmandant(ls_lieferstelle);
				of_readschnittstellenprofil(ll_mze);
			}

			// The return value of of_parseartsort is ignored here. A missing Lieferstelle reaches
			// the response only through is_errmsg, which of_responseartsort turns into an error
			// document.
			ls_response = of_responseartsort(ll_mze, ldtm_change, ls_artikelsortiment);

			return ls_response;
		}

		/// <summary>
		/// Returns ok, or error when no Lieferstelle value was found. Keys are matched after
		/// trimming and lower-casing, so "  LieferStelle " matches. Unknown keys are skipped, and a
		/// repeated key keeps its last value.
		/// </summary>
		public virtual PBLong of_parseartsort(PBString as_request, ref PBString as_lieferstelle, ref PBDateTime adtm_change, ref PBString as_artikelsortiment)
		{
			//	Parse the incoming request and populate the attributes
			//
			//	as_lieferstelle 		: bezeichnung der Lieferstelle
			//	adtm_change 			: hole nur die aenderungen seitdem
			//	as_artikelsortiment 	: name des Artikelsortiments

			PBLong ll_return;
			PBLong ll_n;
			PBLong ll_max;
			PBString ls_key;
			PBString ls_value;
			XmlDocument lxmldoc_request;
			XmlNode lxmln_fields;
			XmlNode lxmln_field;
			XmlNode lxmln_key;
			XmlNode lxmln_value;
			XmlNodeList lxmln_field_list;

			ll_return = c__const.ok;

			// Starts at null so that a missing or empty aenderungsdatum asks for a full load
			// instead of changes.
			adtm_change.SetNull();

			lxmldoc_request = new XmlDocument();
			// Malformed XML throws here, before any error message is set.
			lxmldoc_request.LoadXml((string)as_request);

			//	Request Node
			lxmln_fields = lxmldoc_request.DocumentElement;

			// Any other root name leaves every field unset, so the request fails the Lieferstelle
			// check below.
			if ((PBString)(lxmln_fields.Name) == new PBString("Request"))
			{
				//	Loop thru each field of the incoming request
				lxmln_field_list = lxmln_fields.SelectNodes((string)new PBString("ID"));

				if (PBSystemFunctions.IsValid(lxmln_field_list))
				{
					ll_max = lxmln_field_list.Count;

					if (ll_max > new PBInt(0))
					{
						//	Move to an origin zero index.
						ll_max -= new PBInt(1);

						for (ll_n = new PBInt(0); ll_n <= ll_max; ll_n++)
						{
							//	Grab the <ID> element
							lxmln_field = lxmln_field_list[(int)ll_n];

							//	Check for the existence of a <Key> element
							lxmln_key = lxmln_field.SelectSingleNode((string)new PBString("Key"));
							if (PBSystemFunctions.IsValid(lxmln_key))
							{
								//	Found the <Key> element.
								//	Extract its value
								ls_key = PBSystemFunctions.Trim((PBString)(lxmln_key.FirstChild.Value));

								//	Set value to empty string
								ls_value = new PBString("");

								//	Check for the existence of a <Value> element -- need to ensure that the field does in fact have a value
								lxmln_value = lxmln_field.SelectSingleNode((string)new PBString("Value"));
								// An empty <Value/> has no child node, so the value stays the
								// empty string instead of throwing.
								if ((bool)PBSystemFunctions.IsValid(lxmln_value) && (bool)PBSystemFunctions.IsValid(lxmln_value.FirstChild))
								{
									//	Found the <Value> element.
									//	Extract it's value
									ls_value = PBSystemFunctions.Trim((PBString)(lxmln_value.FirstChild.Value));
								}

								//	What field is this?
								switch ((string)PBSystemFunctions.Lower(ls_key))
								{
									case "lieferstelle":
										//	The <Key> field contains 'lieferstelle'.  Copy the value.
										as_lieferstelle = ls_value;
										break;

									case "aenderungsdatum":
										//	If the <Key> field contains 'aenderungsdatum' copy the value.
										//	If there is no value in the <Key> field then adtm_change
										//	will be NULL
										if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_value))
										{
											// The text is converted without any format check. Text
											// that is not a date leaves no usable change date.
											adtm_change = PBSystemFunctions.DateTime(ls_value);
										}
										break;

									case "artikelsortiment":
										//	The <Key> field contains 'artikelsortiment'.  Copy the value.
										as_artikelsortiment = ls_value;
										break;

									default:
										//	No case
										break;
								}

							}

						}
					}
				}

			}

			((IPBSession)PBSession.CurrentSession).DestroyObject(lxmldoc_request);

			//	Check all the required fields were present
			if (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_lieferstelle))
			{
				// Only Lieferstelle is required. The change date and the assortment name are
				// optional.
				is_errmsg = c__f_txt.f_txt(new PBString("Element 'Lieferstelle' ist nicht gefüllt oder nicht enthalten."));
				ll_return = c__const.error;
			}

			return ll_return;
		}

		/// <summary>
		/// Creates the response xml and returns it as a string.
		/// </summary>
		/// <param name="al_mze"> The id of the MZE being used for the response</param>
		/// <param name="adtm_datetime"> Option datetime parameter.  New changes will be loaded based on this date.  Passing null will return a full request.</param>
		/// <param name="as_artikelsortiment"> String contain the name of the artikelsortiment to be used for the response. </param>
		/// <returns> Returns a String</returns>
		public virtual PBString of_responseartsort(PBLong al_mze, PBDateTime adtm_datetime, PBString as_artikelsortiment)
		{
			PBBoolean lb_transact = PBBoolean.DefaultValue;
			PBArray arg_datastore;
			PBLong ll_count = PBLong.DefaultValue;
			PBLong ll_return;
			PBLong ll_row = PBLong.DefaultValue;
			PBLong ll_art = PBLong.DefaultValue;
			PBLong ll_asm = PBLong.DefaultValue;
			PBString ls_filter = PBString.DefaultValue;
			PBString ls_response = PBString.DefaultValue;
			c__ds_mwi_base lds_product = null;
			c__ds_mwi_base ds_art = null;
			c__n_net_xml n_xml = null;

			arg_datastore = new PBUnboundedAnyArray();

			//	return 0, no issue
			ll_return = c__const.ok;

			//	Get the asm code
			if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(as_artikelsortiment))
			{
				// An assortment name is looked up by its description within the same mze. The name
				// is valid only if exactly one row matches.
				ds_art = (c__ds_mwi_base)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_S9190asm"), new PBString(""))));

				ls_filter = new PBString("asmdes = '%1' AND mze = %2");

				// Doubling single quotes keeps a name such as O'Brien inside the quoted filter
				// literal.
				c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_substituteparms_2_345252223(ref ls_filter, new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 2 }, false), new PBString[] { new PBString(((string)as_artikelsortiment).Replace("'", "''")), PBSystemFunctions.String(al_mze) }));

				if (ds_art.of_retrievewhere(ls_filter) == new PBInt(1))
				{
					ll_asm = (PBLong)ds_art.GetItemNumber(new PBInt(1), new PBString("asm"));
				}

				c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_art);

				// A name that is given but not found puts an error message in is_errmsg. An empty
				// name leaves ll_asm at its default, and no assortment filter is used.
				if (ll_asm <= new PBInt(0))
				{
					is_errmsg = c__f_txt.f_txt__ARRAY_any(new PBString("Artikelsortiment %1 nicht gefunden."), new PBBoundedStringArray(new PBArray.ArrayBounds(new int[] { 1, 1 }, false), new PBString[] { as_artikelsortiment }));
				}
			}

			// Any message already in is_errmsg, including one from the parse step, stops the data
			// load. The message is then cleared so it does not carry over into the next request on
			// this object.
			if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(is_errmsg))
			{
				//	Wir schreiben keine Aenderungsdaten, wenn wir auf ein Problem gestossen sind.
				ll_return = c__const.error;

				ls_response = is_errmsg;

				is_errmsg = new PBString("");
			}

			//	Create the n_net_xml
			n_xml = (c__n_net_xml)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml"))));

			//	If we are not oin an error situation OR there wasn't an 'level 1'
			//	error then we start to create the response XML
			if (ll_return != c__const.error)
			{
				//	OK, we aren't in an error situation.

				if (!c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_istransactioninprogress())
				{
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbstartreadtransaction(new PBString(""));
					lb_transact = new PBBoolean(true);
				}

				n_xml.of_initxml(c__const.ok, new PBString(""));
				n_xml.of_opendataelement();
				n_xml.of_writestartelement(new PBString("Artikelsortiment"));

				ls_filter = new PBString("");

				if (ll_asm > new PBInt(0))
				{
					ls_filter = new PBString("S9190ASM.ASM = ") + PBSystemFunctions.String(ll_asm);

				}

				// A null date loads every assignment with arguments mze and profile. A date loads
				// only changes, with arguments mze, today, the change date and profile, in that
				// order.
				if (PBSystemFunctions.IsNull(adtm_datetime))
				{
					//	Return everything
					lds_product = (c__ds_mwi_base)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), this.of_getdataobject_all(), new PBString(""))));

					arg_datastore[arg_datastore.Extend(new PBInt(1))] = al_mze;
					arg_datastore[arg_datastore.Extend(new PBInt(2))] = of_getprf();

					ll_count = lds_product.of_retrievewhere_2_1875022546(ls_filter, arg_datastore);
				}
				else
				{
					//	Only return changes
					lds_product = (c__ds_mwi_base)((Sybase.PowerBuilder.PBPowerObject)PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), this.of_getdataobject_date(), new PBString(""))));

					arg_datastore[arg_datastore.Extend(new PBInt(1))] = al_mze;
					arg_datastore[arg_datastore.Extend(new PBInt(2))] = PBSystemFunctions.DateTime(PBSystemFunctions.Today());
					arg_datastore[arg_datastore.Extend(new PBInt(3))] = adtm_datetime;
					arg_datastore[arg_datastore.Extend(new PBInt(4))] = of_getprf();

					ll_count = lds_product.of_retrievewhere_2_1875022546(ls_filter, arg_datastore);
				}

				// Rows come in groups by article. Only the first row of each group is visited, so
				// each article is written at most once.
				ll_row = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_findgroupchange(lds_product, new PBInt(1), new PBInt(1));

				while (ll_row > new PBInt(0))
				{
					ll_art = (PBLong)lds_product.GetItemNumber(ll_row, new PBString("ART"));

					// An article is written only when at least one of its rows has cf_change = 1,
					// even if the visited row does not.
					if (lds_product.of_find(new PBString("ART = ") + PBSystemFunctions.String(ll_art) + new PBString(" AND cf_change = 1")) > new PBInt(0))
					{
						n_xml.of_writestartelement(new PBString("Zuordnung_Artikel"));

						n_xml.of_writeelementlong(new PBString("interne_Artikelnummer"), ll_art);

						// ls_filter is reused here to hold the external article number. Its filter
						// value was already used by the retrieve.
						ls_filter = lds_product.GetItemString(ll_row, new PBString("ARTNUM"));

						if (!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_filter))
						{
							n_xml.of_writeelementstring(new PBString("externe_Artikelnummer"), ls_filter);

						}

						n_xml.of_writeendelement();

					}

					ll_row = c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_findgroupchange(lds_product, ll_row + new PBInt(1), new PBInt(1));
				}

				n_xml.of_writeendelement(); //Finish node Artikelsortiment

				ls_response = n_xml.of_finishxml();

				if (lb_transact)
				{
					//	** Commit freigeben
					c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_dbcommit();
				}
			}

			// Error documents use code -4 and wrap the saved message.
			if (ll_return != c__const.ok)
			{
				ls_response = n_xml.of_geterrorxml(ls_response, new PBInt(-4));
			}

			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_xml);
			// On the error path lds_product was never created, so a null object is handed to
			// of_destroy.
			c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_product);

			return ls_response;
		}

		/// <summary>
		/// Subclasses can override these two names to point the full load and the change load at
		/// other data objects.
		/// </summary>
		public virtual PBString of_getdataobject_all()
		{
			return new PBString("d_net_stammdaten_artsort_all");
		}

		public virtual PBString of_getdataobject_date()
		{
			return new PBString("d_net_stammdaten_artsort");
		}

		[Sybase.PowerBuilder.PBEvent("create")]
		public override void create()

		{
			// Pass the message to the machine-generated code.
			base.create();
		}

		[Sybase.PowerBuilder.PBEvent("destroy")]
		public override void destroy()

		{
			// Pass the message to the machine-generated code.
			base.destroy();
		}

		public c__n_net_stammdaten_artsort()
		{
			_init();
		}

		// Assignment from object
		public static explicit operator c__n_net_stammdaten_artsort(PBAny v)
		{
			PBUnboundedAnyArray arr;
			c__n_net_stammdaten_artsort pbvalue;

			if (v.Value is PBUnboundedAnyArray)
			{
				arr = (PBUnboundedAnyArray)v.Value;
				pbvalue = new c__n_net_stammdaten_artsort();
				if (pbvalue.FromUnboundedAnyArray(arr) > 0)
					return pbvalue;
				else
					return null;
			}
			else
			{
				return (c__n_net_stammdaten_artsort)v.Value;
			}
		}

	}

	// end of c__n_net_stammdaten_artsort (class definition)
}
