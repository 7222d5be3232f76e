/*
 * Works out the sale price for one booking line from a price-init object and reports which price
 * source supplied it through the ref price code. of_getpreis_ext1 branches on booking type,
 * customer profile, PZN and the extended price system in in_preis.il_preissysext, then tries
 * helper lookups in a fixed fallback order. Each helper returns c__const.ok or c__const.error and
 * writes the price through a ref argument. of_getpreisabdamed chooses between the _apoek and
 * _apovk reads and applies insurer surcharge and discount percentages. The two
 * of_isaufschlagallowed predicates check the invoicing profile's semicolon-separated PreisKonf
 * list. of_getpreis_ext1 both reads and overwrites in_preis.il_preissysext, so that shared field
 * can differ after the call.
 */
using System;
using JALRERA.DataChannel.BRIRIRA.NET;
using Sybase.PowerBuilder;


    /// <summary>
    ///  
    /// PowerBuilder-Name: n_mwi_preisfmgr_abgang
    /// Pfad: $pb\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl
    /// </summary>
    internal partial class c__n_mwi_preisfmgr_abgang : c__n_sys_basemgr
    {

        /// <summary>
        /// Abfertigungspreis holen und zurueck geben.
        /// </summary>
        public virtual PBDouble of_getpreis_ext1(c__n_mwi_preisfabgini an_preisini, ref PBLong al_preiskennz)
		{
			PBString ls_procedure = "n_mwi_preisfmgr_abgang::of_Getpreis_ext1";
			PBBoolean lb_success = PBBoolean.DefaultValue;
			PBBoolean lb_pznfound = PBBoolean.DefaultValue;
			PBDouble ld_preis = PBDouble.DefaultValue;
			PBDouble ld_lagstat = PBDouble.DefaultValue;
			PBLong ll_artikel = PBLong.DefaultValue;
			PBLong ll_ptr = PBLong.DefaultValue;
			PBString ls_dtmbel = PBString.DefaultValue;
			PBString ls_null = PBString.DefaultValue;
			PBString ls_pzn = PBString.DefaultValue;
			c__ds_mwi_base lds_liste = null;
			c__ds_mwi_base_count lds_count = null;
			c__ds_mwi_s1000art lds_artikel = null;
			c__ds_mwi_s6140sta lds_staedtlieferant = null;
			c__n_mwi_preisfabgini ln_preisini = null;
			c__n_mwi_dddwmgr ln_dddwmgr = null;
			c__n_mwi_messagemgr ln_messagemgr = null;
			c__n_mwi_conversionsrv ln_conversionsrv = null;

			// Managers and services come from the application-wide object. lds_artikel and
			// lds_staedtlieferant are datastores handed out by the dddw manager, so this method
			// neither creates nor destroys them.
			ln_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
			ln_messagemgr = (c__n_mwi_messagemgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr();
			ln_conversionsrv = (c__n_mwi_conversionsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv();
			lds_artikel = ln_dddwmgr.of_gets1000art();
			lds_staedtlieferant = ln_dddwmgr.of_gets6140sta();
			// The lookup is skipped only for a value booking (wertbuchung__7) that is not a double
			// booking. The PowerBuilder "|" evaluates both operands. A value booking with ib_dubu
			// still runs the lookup, but its price is zeroed further down.
			if (((PBBoolean)(an_preisini.il_buchungsart != c__mwi_abg_buart.wertbuchung__7) | ((PBBoolean) an_preisini.ib_dubu)))
			{
				// Prescription-patient profile: il_preissysext is set to 2 before any lookup, and
				// that value stays in in_preis for later readers.
				if (((PBBoolean)(an_preisini.il_kundenprofil == c__mwi_abg_kunprf.rezept_patient__3)))
				{
					in_preis.il_preissysext = new PBInt(2);
					lb_success = new PBBoolean(false);
					// The insurer price list is tried only when both the health-insurer key and
					// the price list are non-empty. "&" evaluates both empty checks.
					if (((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(an_preisini.il_kka) & !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(an_preisini.il_preisliste))))
					{
						// This datastore holds agreements for an insurer and price list. The
						// filter keeps rows whose DATF..DATT window contains the booking date,
						// which sqlca formats as a database literal.
						lds_liste = (c__ds_mwi_base)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s9196akk"), new PBString(""));
						ls_dtmbel = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(an_preisini.idtm_datbel);
						lds_liste.of_retrievewhere(new PBString("KKA = ") + PBSystemFunctions.String(an_preisini.il_kka) + new PBString(" AND ASM = ") + PBSystemFunctions.String(an_preisini.il_preisliste) + new PBString(" AND DATF <= ") + ls_dtmbel + new PBString(" AND DATT >= ") + ls_dtmbel);
						if (((PBBoolean)(lds_liste.RowCount() > new PBInt(0))))
						{
							// A matching agreement row alone does not set the price. If
							// of_getpreisprl fails, lb_success stays false and the fallback chain
							// below runs.
							if (((PBBoolean)(of_getpreisprl(an_preisini, new PBBoolean(false), ref ld_preis) == c__const.ok)))
							{
								al_preiskennz = c__mwi_abg_preiskennz.preisliste__2;
								lb_success = new PBBoolean(true);
							}//if

						}//if

						// Destroyed on every path through this block, whether or not a row or
						// price was found.
						c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_liste);
					}//if

					if (((PBBoolean)(!lb_success)))
					{
						// Fallback chain: of_getpreisabdamed, then public pharmacy, then price
						// list, then FVK. Each step runs only while ll_ptr is still
						// c__const.error. of_getpreisabdamed sets the price code itself, so no
						// assignment follows it.
						ll_ptr = of_getpreisabdamed(an_preisini, new PBBoolean(false), ref ld_preis, new PBInt(0), ref al_preiskennz);
						if (((PBBoolean)(ll_ptr == c__const.error)))
						{
							ll_ptr = of_getpreisoeapo(an_preisini, new PBBoolean(false), ref ld_preis);
							if (((PBBoolean)(ll_ptr == c__const.ok)))
							{
								al_preiskennz = c__mwi_abg_preiskennz.oeffentlicheapo__artikel__12;
							}//if

						}//if

						if (((PBBoolean)(ll_ptr == c__const.error)))
						{
							ll_ptr = of_getpreisprl(an_preisini, new PBBoolean(false), ref ld_preis);
							if (((PBBoolean)(ll_ptr == c__const.ok)))
							{
								al_preiskennz = c__mwi_abg_preiskennz.preisliste__2;
							}//if

						}//if

						if (((PBBoolean)(ll_ptr == c__const.error)))
						{
							ll_ptr = of_getpreisfvk(an_preisini, new PBBoolean(false), ref ld_preis);
							if (((PBBoolean)(ll_ptr == c__const.ok)))
							{
								al_preiskennz = c__mwi_abg_preiskennz.fvk_artikel__3;
							}//if

						}//if

					}//if

				}
				else
				{
					// The assignment inside the condition first makes lb_pznfound mean "PZN is not
					// empty". For an empty PZN it stays false and the code drops into the
					// price-system branches below.
					if (((PBBoolean)(lb_pznfound = !c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(an_preisini.is_pzn))))
					{
						// Single quotes are doubled so the PZN can sit inside a quoted SQL
						// literal. For example ab'c becomes ab''c.
						ls_pzn = new PBString(an_preisini.is_pzn.ToString().Replace("'", "''"));
						lds_count = (c__ds_mwi_base_count)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base_count"), new PBString(""));
						// lb_pznfound is overwritten: it is true only when no S6026ALU row carries
						// the PZN, either plain or with a leading "-". A PZN listed there also
						// falls through to the price-system branches.
						lb_pznfound = lds_count.of_count(new PBString("S6026ALU"), new PBString("S6026ALU.PZN = '") + ls_pzn + new PBString("' OR S6026ALU.PZN = '-") + ls_pzn + new PBString("'")) == new PBInt(0);
						c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_count);
					}//if

					// A non-empty PZN that is absent from S6026ALU goes straight to the ABDA
					// price. Its return value is not checked here.
					if (((PBBoolean)(lb_pznfound)))
					{
						ll_ptr = of_getpreisabdamed(an_preisini, new PBBoolean(false), ref ld_preis, new PBInt(0), ref al_preiskennz);
					}
					else
					{
						// Dispatch on the extended price system. In the GDP and EPR branches the
						// lookup's return value is ignored and the price code is set to null. Any
						// other value runs no lookup at all.
						if (((PBBoolean)(in_preis.il_preissysext == c__mwi_preissys.gdp__1)))
						{
							of_getpreisgdp(an_preisini, new PBBoolean(false), ref ld_preis);
							al_preiskennz.SetNull();
						}
						else if (((PBBoolean)(in_preis.il_preissysext == c__mwi_preissys.fvk__2)))
						{
							// The price code starts at keinpreis__0, so it keeps that value if
							// every lookup in this branch fails without another write.
							al_preiskennz = c__mwi_abg_preiskennz.keinpreis__0;
							// Only customer profile 2 tries customer conditions. ib_kondauswahl
							// chooses the selection-based variant. Every other profile is forced
							// to error so that the price-list step runs next.
							if (((PBBoolean)(an_preisini.il_kundenprofil == new PBInt(2))))
							{
								if (((PBBoolean) an_preisini.ib_kondauswahl))
								{
									ll_ptr = of_getpreiskondition_auswahl(an_preisini, new PBBoolean(false), ref ld_preis);
									if (((PBBoolean)(ll_ptr == c__const.ok)))
									{
										al_preiskennz = c__mwi_abg_preiskennz.kundenkondition__1;
									}//if

								}
								else
								{
									ll_ptr = of_getpreiskondition(an_preisini, new PBBoolean(false), ref ld_preis);
									if (((PBBoolean)(ll_ptr == c__const.ok)))
									{
										al_preiskennz = c__mwi_abg_preiskennz.kundenkondition__1;
									}//if

								}//if

							}
							else
							{
								ll_ptr = c__const.error;
							}//if

							// The same error-driven chain continues: price list first, then FVK.
							if (((PBBoolean)(ll_ptr == c__const.error)))
							{
								ll_ptr = of_getpreisprl(an_preisini, new PBBoolean(false), ref ld_preis);
								if (((PBBoolean)(ll_ptr == c__const.ok)))
								{
									al_preiskennz = c__mwi_abg_preiskennz.preisliste__2;
								}//if

							}//if

							if (((PBBoolean)(ll_ptr == c__const.error)))
							{
								ll_ptr = of_getpreisfvk(an_preisini, new PBBoolean(false), ref ld_preis);
								if (((PBBoolean)(ll_ptr == c__const.ok)))
								{
									al_preiskennz = c__mwi_abg_preiskennz.fvk_artikel__3;
								}//if

							}//if

							// Last resort when conditions, price list and FVK all failed. The
							// branch taken depends on whether the line carries a PZN.
							if (((PBBoolean)(ll_ptr == c__const.error)))
							{
								if (((PBBoolean)(!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(an_preisini.is_pzn))))
								{
									// of_getartikel returns the article's row number, or a value
									// not above 0 when no article matches the article/client pair.
									ll_artikel = lds_artikel.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
									if (((PBBoolean)(ll_artikel > new PBInt(0))))
									{
										// A copy of the init object gets the article's PZNBezug
										// and LagFakPZN, so an_preisini itself is not altered. The
										// copy is destroyed right after the lookup.
										ln_preisini = (c__n_mwi_preisfabgini)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_mwi_PreisfAbgIni"));
										ln_preisini.of_copyvalues(an_preisini);
										ln_preisini.is_pzn = lds_artikel.GetItemString(ll_artikel, new PBString("PZNBezug"));
										ln_preisini.id_lagfak = lds_artikel.GetItemNumber(ll_artikel, new PBString("LagFakPZN"));
                                        ll_ptr = of_getpreisabdamed(ln_preisini, new PBBoolean(false), ref ld_preis, new PBInt(0), ref al_preiskennz);
										c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_preisini);
									}
									else
									{
										ll_ptr = c__const.error;
									}//if

									// If the reference PZN gave no ABDA price, or the article was
									// missing, the original PZN is tried once more.
									if (((PBBoolean)(ll_ptr == c__const.error)))
									{
										ll_ptr = of_getpreisabdamed(an_preisini, new PBBoolean(false), ref ld_preis, new PBInt(0), ref al_preiskennz);
									}//if

								}
								else
								{
									// No PZN on a double booking: price system 3, price 0, price
									// code null.
									if (((PBBoolean)(an_preisini.ib_dubu)))
									{
										in_preis.il_preissysext = new PBInt(3);
										ld_preis = new PBInt(0);
										al_preiskennz.SetNull();
									}
									else
									{
										// ll_artikel is reused. After the article lookup it
										// becomes the row in lds_staedtlieferant found through the
										// article's s1005arm_STA value. If either lookup fails, no
										// further step runs in this branch.
										ll_artikel = lds_artikel.of_getartikel(an_preisini.il_artikel, an_preisini.il_mandant);
										if (((PBBoolean)(ll_artikel > new PBInt(0))))
										{
											ll_artikel = lds_staedtlieferant.of_find(new PBString("STA = ") + PBSystemFunctions.String(lds_artikel.GetItemNumber(ll_artikel, new PBString("s1005arm_STA"))));
										}//if

										if (((PBBoolean)(ll_artikel > new PBInt(0))))
										{
											ld_lagstat = lds_staedtlieferant.GetItemNumber(ll_artikel, new PBString("LagStat"));
											// LagStat 10 with EigAuto 1: the GDP price is used,
											// and code gdp__9 is set only when the lookup returns
											// ok.
											if (((PBBoolean)(ld_lagstat == new PBInt(10))))
											{
												if (((PBBoolean)(lds_staedtlieferant.GetItemNumber(ll_artikel, new PBString("EigAuto")) == new PBInt(1))))
												{
													ll_ptr = of_getpreisgdp(an_preisini, new PBBoolean(false), ref ld_preis);
													if (((PBBoolean)(ll_ptr == c__const.ok)))
													{
														al_preiskennz = c__mwi_abg_preiskennz.gdp__9;
													}//if

												}
												else
												{
													// il_preissys is copied into il_preissysext. When it
													// is empty, 3 is used instead. Only a resulting 1
													// triggers a GDP lookup; otherwise price 0 and a
													// null code.
													in_preis.il_preissysext = in_preis.il_preissys;
													if (((PBBoolean)(ln_conversionsrv.of_isempty(in_preis.il_preissysext))))
													{
														in_preis.il_preissysext = new PBInt(3);
													}//if

													if (((PBBoolean)(in_preis.il_preissysext == new PBInt(1))))
													{
														ll_ptr = of_getpreisgdp(an_preisini, new PBBoolean(false), ref ld_preis);
														al_preiskennz = c__mwi_abg_preiskennz.gdp__9;
													}
													else
													{
														ld_preis = new PBInt(0);
														al_preiskennz.SetNull();
													}//if

												}//if

											}
											else
											{
												if (((PBBoolean)(ld_lagstat == new PBInt(20))))
												{
													// LagStat 20 with EigAuto 1 uses GDP, but unlike
													// status 10 code gdp__9 is set whatever the lookup
													// returns.
													if (((PBBoolean)(lds_staedtlieferant.GetItemNumber(ll_artikel, new PBString("EigAuto")) == new PBInt(1))))
													{
														ll_ptr = of_getpreisgdp(an_preisini, new PBBoolean(false), ref ld_preis);
														al_preiskennz = c__mwi_abg_preiskennz.gdp__9;
													}
													else
													{
														// LagStat 20 without EigAuto: the price system is
														// copied (3 when empty), and the price is always 0
														// with a null code.
														in_preis.il_preissysext = in_preis.il_preissys;
														if (((PBBoolean)(ln_conversionsrv.of_isempty(in_preis.il_preissysext))))
														{
															in_preis.il_preissysext = new PBInt(3);
														}//if

														ld_preis = new PBInt(0);
														al_preiskennz.SetNull();
													}//if

												}
												else
												{
													// LagStat 30 behaves like the non-EigAuto case of
													// status 20, without checking EigAuto at all.
													if (((PBBoolean)(ld_lagstat == new PBInt(30))))
													{
														in_preis.il_preissysext = in_preis.il_preissys;
														if (((PBBoolean)(ln_conversionsrv.of_isempty(in_preis.il_preissysext))))
														{
															in_preis.il_preissysext = new PBInt(3);
														}//if

														ld_preis = new PBInt(0);
														al_preiskennz.SetNull();
													}
													else
													{
														// Any other LagStat uses the GDP price and sets
														// gdp__9 only on ok.
														ll_ptr = of_getpreisgdp(an_preisini, new PBBoolean(false), ref ld_preis);
														if (((PBBoolean)(ll_ptr == c__const.ok)))
														{
															al_preiskennz = c__mwi_abg_preiskennz.gdp__9;
														}//if

													}//if

												}//if

											}//if

										}//if

									}//if

								}//if

							}//if

						}
						else if (((PBBoolean)(in_preis.il_preissysext == c__mwi_preissys.epr__3)))
						{
							of_getpreisepr(an_preisini, new PBBoolean(false), ref ld_preis);
							al_preiskennz.SetNull();
						}//if

					}//if

				}//if

			}//if

			// Value bookings end with price 0 on every path, including double bookings that ran
			// the full lookup above.
			if (((PBBoolean)(an_preisini.il_buchungsart == c__mwi_abg_buart.wertbuchung__7)))
			{
				ld_preis = new PBInt(0);
			}//if

			// A null or empty price from a failed or skipped lookup becomes 0, so callers never
			// receive an empty value.
			if (((PBBoolean)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(ld_preis))))
			{
				ld_preis = new PBInt(0);
			}//if

			// Rounded to 10 decimal places. For example 12.345678901234 becomes 12.3456789012.
			ld_preis = PBSystemFunctions.Round(ld_preis, new PBInt(10));
			return ld_preis;
		} //of_getpreis_ext1

        /// <summary>
        /// Returns c__const.ok or c__const.error from one of two ABDA reads and writes the price
        /// through ad_preis. al_preisfind 0 lets the method pick the read mode; any other value is
        /// used as given. al_preisfind is passed by value, so changes to it never reach the caller.
        /// </summary>
        public virtual PBLong of_getpreisabdamed(c__n_mwi_preisfabgini an_preisini, PBBoolean ab_intern, ref PBDouble ad_preis, PBLong al_preisfind, ref PBLong al_preiskennz)
        {
            PBString ls_procedure = "n_mwi_preisfmgr_abgang::of_Getpreisabdamed";
            PBDouble ld_aufschlag = PBDouble.DefaultValue;
            PBDouble ld_rabatt = PBDouble.DefaultValue;
            PBDouble ld_nachlass = PBDouble.DefaultValue;
            PBLong ll_ptr = PBLong.DefaultValue;
            PBLong ll_return = PBLong.DefaultValue;
            PBString ls_pruefziffer = PBString.DefaultValue;
            c__ds_mwi_s1000art lds_artikel = null;
            c__ds_mwi_s6752kkz lds_konditionmatrix = null;
            c__ds_mwi_s6612prf lds_preisprofil = null;
            c__ds_mwi_x8028tad lds_logistikzugriff = null;
            c__ds_mwi_base lds_rejetprintkopf = null;
            c__n_mwi_dddwmgr ln_dddwmgr = null;
            c__n_mwi_parametermgr ln_parametermgr = null;

            ln_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
            ln_parametermgr = (c__n_mwi_parametermgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr();
            lds_artikel = ln_dddwmgr.of_gets1000art();
            lds_preisprofil = ln_dddwmgr.of_gets6612prf();
            lds_logistikzugriff = ln_dddwmgr.of_getx8028tad();
            // A PZN that is empty or longer than 7 characters fails at once. The price becomes 0
            // and al_preiskennz is left untouched.
            if (((PBBoolean) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(an_preisini.is_pzn) | PBSystemFunctions.Len(an_preisini.is_pzn) > new PBInt(7))))
            {
                ll_return = c__const.error;
                ad_preis = new PBInt(0);
            }
            else
            {
                ld_aufschlag = new PBInt(0);
                ld_rabatt = new PBInt(0);
                // Mode 1 is the default. Mode 2 is chosen by the profile or insurer rule below.
                if (((PBBoolean) (al_preisfind == new PBInt(0))))
                {
                    al_preisfind = new PBInt(1);
                    // No health-insurer key: the invoicing profile row decides. PrAbda 0 selects
                    // mode 2. A profile row that is not found keeps mode 1.
                    if (((PBBoolean) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv().of_isempty(an_preisini.il_kka))))
                    {
                        ll_ptr = lds_preisprofil.of_find(new PBString("PRF = ") + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
                        if (((PBBoolean) (ll_ptr > new PBInt(0))))
                        {
                            if (((PBBoolean) (lds_preisprofil.GetItemNumber(ll_ptr, new PBString("PrAbda")) == new PBInt(0))))
                            {
                                al_preisfind = new PBInt(2);
                            }//if
                        }//if
                    }
                    else
                    {
                        // With an insurer key, the copayment rule valid on the booking date
                        // supplies the surcharge (auf) and discount (rab) percentages. Its
                        // preisfind flag 1 selects mode 2. Without a matching rule, both
                        // percentages stay 0 and mode 1 is kept.
                        lds_konditionmatrix = (c__ds_mwi_s6752kkz)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_s6752Kkz"), new PBString("d_mwi_s6752kkz"), new PBString(""));
                        ll_ptr = lds_konditionmatrix.of_getzuzahlregel(an_preisini.il_kka, an_preisini.idtm_datbel);
                        if (((PBBoolean) (ll_ptr > new PBInt(0))))
                        {
                            ld_aufschlag = lds_konditionmatrix.GetItemNumber(ll_ptr, new PBString("auf"));
                            ld_rabatt = lds_konditionmatrix.GetItemNumber(ll_ptr, new PBString("rab"));
                            if (((PBBoolean) (lds_konditionmatrix.GetItemNumber(ll_ptr, new PBString("preisfind")) == new PBInt(1))))
                            {
                                al_preisfind = new PBInt(2);
                            }//if
                        }//if
                        // The rule datastore is created here and destroyed here, whether or not a
                        // rule was found.
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_konditionmatrix);
                    }//if
                }//if
                // Mode 1 reads the official purchase price and reports price code 6, any other mode
                // reads the official sale price and reports 7. A caller that passes a non-zero
                // al_preisfind skips the lookup above, so surcharge and discount stay 0.
                if (((PBBoolean) (al_preisfind == new PBInt(1))))
                {
                    ll_return = of_getpreisabdamed_apoek(an_preisini, ab_intern, ref ad_preis);
                    al_preiskennz = new PBInt(6);
                }
                else
                {
                    ll_return = of_getpreisabdamed_apovk(an_preisini, ab_intern, ref ad_preis);
                    al_preiskennz = new PBInt(7);
                }//if
                // Percentages are applied only to a successful read, surcharge first, then
                // discount. For example 10 with auf 5 and rab 2 gives 10 × 1.05 × 0.98 = 10.29.
                if (((PBBoolean) (ll_return == c__const.ok)))
                {
                    ad_preis = ad_preis * (new PBInt(1) + ld_aufschlag / new PBInt(100)) * (new PBInt(1) - ld_rabatt / new PBInt(100));
                }//if
            }//if
            return ll_return;
        } //of_getpreisabdamed

        /// <summary>
        /// True when ib_parmfreekonfigpreisfindung is off. Otherwise true only if the invoicing
        /// profile's PreisKonf list contains the entry "1". For example "1;3" gives true and "2;3"
        /// gives false.
        /// </summary>
        public virtual PBBoolean of_isaufschlagallowed_kdn(c__n_mwi_preisfabgini an_preisini)
        {
            PBString ls_procedure = "n_mwi_preisfmgr_abgang::of_Isaufschlagallowed_kdn";
            PBBoolean lb_return = PBBoolean.DefaultValue;
            PBLong ll_ptr = PBLong.DefaultValue;
            PBString ls_preiskonf = PBString.DefaultValue;
            PBArray lar_values = new PBUnboundedStringArray();
            c__ds_mwi_s6612prf lds_preisprofil = null;
            c__n_mwi_dddwmgr ln_dddwmgr = null;
            c__n_sys_arraysrv ln_arraysrv = null;
            c__n_mwi_stringsrv ln_stringsrv = null;

            ln_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
            ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
            ln_arraysrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getarraysrv();
            lds_preisprofil = ln_dddwmgr.of_gets6612prf();
            if (((PBBoolean) (ib_parmfreekonfigpreisfindung)))
            {
                ll_ptr = lds_preisprofil.of_find(new PBString("PRF = ") + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
                ls_preiskonf = lds_preisprofil.GetItemString(ll_ptr, new PBString("PreisKonf"));
                // PreisKonf is split on ";" into lar_values, one string per entry.
                of_parsetoarray_3_345252223_3_877135576(ln_stringsrv, ls_preiskonf, new PBString(";"), ref lar_values);

                // The search returns the entry's position, and only a position above 0 counts as
                // found. Matching is by whole entry, so "12" does not match "1".
                lb_return = of_searchforentry_2_345252223_177404201(ln_arraysrv, (PBUnboundedStringArray)lar_values.ToUnbounded(typeof(PBString)), new PBString("1")) > new PBInt(0);
            }
            else
            {
                lb_return = new PBBoolean(true);
            }//if

            return lb_return;
        } //of_isaufschlagallowed_kdn

        /// <summary>
        /// Same check as of_isaufschlagallowed_kdn but for the price-list case, looking for the
        /// entry "2". For example "1;2" gives true and "1" gives false.
        /// </summary>
        public virtual PBBoolean of_isaufschlagallowed_prl(c__n_mwi_preisfabgini an_preisini)
        {
            PBString ls_procedure = "n_mwi_preisfmgr_abgang::of_Isaufschlagallowed_prl";
            PBBoolean lb_return = PBBoolean.DefaultValue;
            PBLong ll_ptr = PBLong.DefaultValue;
            PBString ls_preiskonf = PBString.DefaultValue;
            PBArray lar_values = new PBUnboundedStringArray();
            c__ds_mwi_s6612prf lds_preisprofil = null;
            c__n_mwi_dddwmgr ln_dddwmgr = null;
            c__n_sys_arraysrv ln_arraysrv = null;
            c__n_mwi_stringsrv ln_stringsrv = null;

            ln_dddwmgr = (c__n_mwi_dddwmgr)c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr();
            ln_stringsrv = (c__n_mwi_stringsrv)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();
            ln_arraysrv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getarraysrv();
            lds_preisprofil = ln_dddwmgr.of_gets6612prf();
            // With the free-configuration parameter off, a surcharge is always allowed and the
            // profile is not read.
            if (((PBBoolean) (ib_parmfreekonfigpreisfindung)))
            {
                ll_ptr = lds_preisprofil.of_find(new PBString("PRF = ") + PBSystemFunctions.String(of_getfakturaprofil(an_preisini)));
                ls_preiskonf = lds_preisprofil.GetItemString(ll_ptr, new PBString("PreisKonf"));
                of_parsetoarray_3_345252223_3_877135576(ln_stringsrv, ls_preiskonf, new PBString(";"), ref lar_values);

                // Whole-entry search for "2" among the split PreisKonf values. A position above 0
                // means a surcharge is allowed.
                lb_return = of_searchforentry_2_345252223_177404201(ln_arraysrv, (PBUnboundedStringArray)lar_values.ToUnbounded(typeof(PBString)), new PBString("2")) > new PBInt(0);
            }
            else
            {
                lb_return = new PBBoolean(true);
            }//if

            return lb_return;
        } //of_isaufschlagallowed_prl

    } //c__n_mwi_preisfmgr_abgang
