/*
 * Builds the article master data of one article as an XML string, in one of two layouts chosen by
 * partner type. of_getartikel picks of_getartikelmg3 or of_getartikelmuse. Each of these resolves
 * the client, reads parameters, finds the article row in the article DataStore from the dddw
 * manager and creates one n_net_xml writer. It then writes an Artikel element of scalar fields and
 * calls the of_fill* helpers in a fixed order. The writer is passed to each helper by reference,
 * and each helper writes its child elements into the element that is open at that moment, so the
 * call order sets the element order in the output. A missing client or a missing article is turned
 * into error XML through of_geterrorxml instead of the article document.
 */
using Sybase.PowerBuilder;
using System;
using System.ComponentModel;
namespace Sybase.PowerBuilder
{
    /// <summary>
    /// Links this class to the PowerBuilder user object n_net_artikel of group library
    /// sqdataserviceamor3. The runtime uses this to find the object by name. Leave the attribute
    /// arguments as they are, because the name given to gobj.of_create and similar factories must
    /// match them.
    /// </summary>
    [Sybase.PowerBuilder.PBGroupAttribute("n_net_artikel", Sybase.PowerBuilder.PBGroupType.UserObject, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\sqdataserviceamor3.pbl", null, "sqdataserviceamor3")]
    internal  class c__n_net_artikel : c__n_sys
    {
        /// <summary>
        /// Reads one dispense-quantity value from a row of ads_artikel, using the column naming
        /// scheme s1005arm_AbgMge{index}G{group}. For example, al_index 2 and al_gruppe 3 build the
        /// name s1005arm_AbgMge2G3. The Abgabegruppe loops in the two builders build the same names
        /// inline. The method does no range check, so whatever name results is passed to
        /// GetItemNumber unchanged.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBDouble of_getabgabegruppe([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_row, c__ds_sys ads_artikel, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_gruppe, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_index)
        {
            Sybase.PowerBuilder.PBDouble ld_abggruppe = Sybase.PowerBuilder.PBDouble.DefaultValue;

            ld_abggruppe = ads_artikel.GetItemNumber(al_row,(Sybase.PowerBuilder.PBString)"s1005arm_AbgMge"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_index)+(Sybase.PowerBuilder.PBString)"G"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_gruppe));

            return ld_abggruppe;
        }

        /// <summary>
        /// Writes one Lieferant element per supplier row of article al_art in client al_mze, into
        /// whatever element of an_xmlwriter is currently open. If the retrieve finds no rows,
        /// nothing is written. Like the other DataStore helpers here, it creates its own DataStore
        /// through gobj.of_create and releases it with gobj.of_destroy before returning, so the
        /// caller keeps no reference to it.
        /// </summary>
        public virtual void of_filllieferant([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBBoolean lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean();Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_cnt = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_pzn = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_base ds_lieferant = (c__ds_mwi_base)null;


            // gobj.of_create builds a ds_mwi_base whose DataObject is d_net_artikellieferant. The
            // result goes through PBCheckNull before the cast, so the rest of the method works on
            // a typed ds_mwi_base.
            ds_lieferant = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikellieferant"),new Sybase.PowerBuilder.PBString(""))));

            // The where clause limits the rows to the client (S1207LRM.MZE) and the article
            // (S6026ALU.ART). The row count returned by the retrieve is kept in ll_cnt and is the
            // loop bound, so only the rows retrieved here are visited.
            ll_cnt = ds_lieferant.of_retrievewhere((Sybase.PowerBuilder.PBString)" S1207LRM.MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_mze)+(Sybase.PowerBuilder.PBString)" AND S6026ALU.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            // DataStore rows are numbered from 1, so the loop runs from 1 to ll_cnt inclusive.
            // With ll_cnt 0 or less the body never runs and no Lieferant element is produced.
            for ( ; (bool)(ll_row <= ll_cnt); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                // Each supplier row gets its own Lieferant element. It is closed at the end of the
                // loop body, so every child element written in between belongs to this supplier.
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Lieferant");

                // The supplier key s1200lie_lie is read as a number and written as a long element.
                an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Schluessel",(Sybase.PowerBuilder.PBLong)ds_lieferant.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("s1200lie_lie")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"LieferantenArtikelNummer",ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_lieartnum")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"LieferantenArtikelBezeichnung",ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_lieartbez")));

                ls_pzn = ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_pzn"));

                // lb_ommitted1 holds the negation of the condition, and the following `if
                // (!lb_ommitted1)` runs when the condition is true. Here that means the PZN starts
                // with "-". The same negated-flag pattern is used throughout this class.
                lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_pzn,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBString)"-"));
                if (!lb_ommitted1)
                {
                    // Drops the leading "-" by taking the text from the second character on. For
                    // example, "-1234567" becomes "1234567". A PZN without the leading "-" is
                    // written unchanged.
                    ls_pzn = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_pzn,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                }

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"PZN",ls_pzn);

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"EAN",ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_ean")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"HIBC",ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_hibc")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Lieferanteneinheit",ds_lieferant.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_uni")));

                // The factor between the base unit and the supplier unit, s6026alu_lagfak, is
                // written as a double.
                an_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_Lieferanteneinheit",ds_lieferant.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_lagfak")));

                an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Nummer",(Sybase.PowerBuilder.PBLong)ds_lieferant.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("s6026alu_sno")));


                // Standardzugangseinheit is set to 1 only when s1305lek_unistd equals 1, and to 0
                // in the else branch. Either way the element is written once for every supplier
                // row.
                lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_lieferant.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("s1305lek_unistd")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1)));
                if (!lb_ommitted1)
                {
                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Standardzugangseinheit",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                }
                else
                {
                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Standardzugangseinheit",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                }

                // Closes the Lieferant element opened at the top of the loop body. Each start must
                // be matched by one end, or the following siblings would be nested inside this
                // supplier.
                an_xmlwriter.of_writeendelement();
            }

            // Releases the DataStore created at the top of the method through the same gobj
            // service that created it.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_lieferant);
        }

        /// <summary>
        /// Writes at most one Kostenart element. It looks up the code al_koc, which the builders
        /// get from of_getkontencode, in d_mwi_s6510koc, and the builders call this method only
        /// when that code is not c__const.error.
        /// </summary>
        public virtual void of_fillkostenart([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_koc, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_koa = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_koa = (c__ds_mwi_base)null;


            ds_koa = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6510koc"),new Sybase.PowerBuilder.PBString(""))));

            // Only KOC is used in the where clause, so the result depends on al_koc alone.
            ds_koa.of_retrievewhere((Sybase.PowerBuilder.PBString)"KOC = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_koc));

            // With no matching row, no Kostenart element is written at all. With several matching
            // rows, only the first one is used.
            if ((bool)(ds_koa.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ll_koa = (Sybase.PowerBuilder.PBLong)ds_koa.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("KOA"));

                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Kostenart");
                // KOA is read as a number and written as text through String(), not as a long
                // element.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_koa));
                an_xmlwriter.of_writeendelement();
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_koa);
        }

        /// <summary>
        /// Writes one Warengruppe element per row of d_mwi_s6035agr for article al_art and group
        /// type al_grt. In of_getartikelmuse, al_grt comes from the client column MUSEWGRT, and a
        /// null value there is passed as 0.
        /// </summary>
        public virtual void of_fillwarengruppen([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_grt, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_wrg = (c__ds_mwi_base)null;


            // A group type of 0 or less skips the whole method. Both the creation and the
            // destruction of the DataStore are inside this guard, so no DataStore is created in
            // that case.
            if ((bool)(al_grt > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ds_wrg = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6035agr"),new Sybase.PowerBuilder.PBString(""))));

                // The where clause uses both the article and the group type, so only the rows of
                // the group type configured for the client are written.
                ds_wrg.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art)+(Sybase.PowerBuilder.PBString)" AND GRT = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_grt));

                ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
                // RowCount() is evaluated again on every pass, so the bound is the current number
                // of rows in the primary buffer.
                for ( ; (bool)(ll_row <= ds_wrg.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
                {
                    an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Warengruppe");

                    // Only the AGP column is written, as Kurzbezeichnung. The group type itself is
                    // not part of the output in this variant.
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",ds_wrg.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("AGP")));

                    an_xmlwriter.of_writeendelement();
                }

                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_wrg);
            }
        }

        /// <summary>
        /// Runs the same query as of_fillwarengruppen, with the same DataObject and the same
        /// ART/GRT filter, but writes the elements as Indikationsgruppe. The caller passes the
        /// client column MUSEIGRT as al_grt, so a different group type selects a different set of
        /// rows from the same table.
        /// </summary>
        public virtual void of_fillindgruppe([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_grt, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_wrg = (c__ds_mwi_base)null;

            // A group type of 0 or less, including the 0 the caller substitutes for null, writes
            // nothing and creates no DataStore.
            if ((bool)(al_grt > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ds_wrg = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6035agr"),new Sybase.PowerBuilder.PBString(""))));

                ds_wrg.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art)+(Sybase.PowerBuilder.PBString)" AND GRT = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_grt));

                ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
                for ( ; (bool)(ll_row <= ds_wrg.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
                {
                    an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Indikationsgruppe");

                    // As in the Warengruppe variant, AGP is written as Kurzbezeichnung.
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",ds_wrg.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("AGP")));

                    an_xmlwriter.of_writeendelement();
                }

                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_wrg);
            }
        }

        /// <summary>
        /// Writes one Generika element per row of d_net_artikel_generika for the article, with the
        /// short text s6100wir_mat and the key wir.
        /// </summary>
        public virtual void of_fillgenerika([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_generika = (c__ds_mwi_base)null;


            ds_generika = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_generika"),new Sybase.PowerBuilder.PBString(""))));

            // The article filter is qualified with the S6105AWR table, because the DataObject's
            // SQL has that column under this table prefix.
            ds_generika.of_retrievewhere((Sybase.PowerBuilder.PBString)"S6105AWR.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_generika.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Generika");

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",ds_generika.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6100wir_mat")));

                // The numeric key wir is turned into text with String() and written as a string
                // element named Generikakey.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Generikakey",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_generika.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("wir"))));

                an_xmlwriter.of_writeendelement();
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_generika);
        }

        /// <summary>
        /// Writes one Wirkstoffe element per row of d_net_artikel_wirkstoff for the article. Each
        /// element holds the short text, unit, amount, an optional Hilfsstoff flag and the key gen.
        /// </summary>
        public virtual void of_fillwirkstoff([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_typ = Sybase.PowerBuilder.PBString.DefaultValue;c__ds_mwi_base ds_wirkst = (c__ds_mwi_base)null;


            ds_wirkst = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_wirkstoff"),new Sybase.PowerBuilder.PBString(""))));

            ds_wirkst.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_wirkst.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Wirkstoffe");

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",ds_wirkst.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("s6090gen_mat")));

                // Einheit is written here at its full length. The g3 variant cuts it to 20
                // characters.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Einheit",ds_wirkst.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Einheit")));

                // Menge is formatted with String() and written as a string element, so its text
                // form comes from String() and not from of_writeelementdouble.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Menge",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_wirkst.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("Menge"))));

                ls_typ = ds_wirkst.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("typ"));
                // The typ column decides the Hilfsstoff flag. WST or SYN gives "0", and STV or HST
                // gives "1".
                if ((Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"WST" || (Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"SYN")
                {
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hilfsstoff",new Sybase.PowerBuilder.PBString("0"));
                }
                else
                {
                    // For any typ other than these four codes, neither branch writes anything, so
                    // the Hilfsstoff element is left out of that Wirkstoffe element entirely.
                    if ((Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"STV" || (Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"HST")
                    {
                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hilfsstoff",new Sybase.PowerBuilder.PBString("1"));
                    }
                }

                // The key gen is written last, as text through String(), under the name
                // Wirkstoffkey.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Wirkstoffkey",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_wirkst.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("gen"))));

                an_xmlwriter.of_writeendelement();
            }


            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_wirkst);
        }

        /// <summary>
        /// Always writes one Barcodes wrapper element, with one Barcode child per row of
        /// d_mwi_s6027bar for the article. With zero rows the output still contains an empty
        /// Barcodes element.
        /// </summary>
        public virtual void of_fillbarcodes([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            c__ds_mwi_base ds_base = (c__ds_mwi_base)null;Sybase.PowerBuilder.PBLong ll_rowcnt = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;


            ds_base = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6027bar"),new Sybase.PowerBuilder.PBString(""))));

            // The count returned by of_retrievewhere is kept in ll_rowcnt and bounds the loop
            // below.
            ll_rowcnt = ds_base.of_retrievewhere((Sybase.PowerBuilder.PBString)"art = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));


            // The wrapper is opened before the loop and closed after it, so it is present however
            // many rows were found.
            an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Barcodes");

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ll_rowcnt); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Barcode");


                // The numeric typ is turned into text and checked with of_isempty. If that text
                // counts as empty, an empty string element is written. Otherwise the number is
                // written as a long. Either way a Typ element is present in every Barcode.
                if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(Sybase.PowerBuilder.PBSystemFunctions.String(ds_base.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("typ")))))
                {
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Typ",new Sybase.PowerBuilder.PBString(""));
                }
                else
                {
                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Typ",(Sybase.PowerBuilder.PBLong)ds_base.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("typ")));
                }

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Code",ds_base.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("barcode")));


                // The supplier key lie is handled the same way. An empty text form gives an empty
                // LieferantSchluessel, and any other value gives the number.
                if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(Sybase.PowerBuilder.PBSystemFunctions.String(ds_base.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("lie")))))
                {
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"LieferantSchluessel",new Sybase.PowerBuilder.PBString(""));
                }
                else
                {
                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"LieferantSchluessel",(Sybase.PowerBuilder.PBLong)ds_base.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("lie")));
                }

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bezeichnung",ds_base.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("bez")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bemerkung",ds_base.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("txt")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_BarcodeEinheit",ds_base.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("uni")));

                // lagfak, the factor between the base unit and the barcode unit, is written as a
                // double.
                an_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_BarcodeEinheit",ds_base.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("lagfak")));

                an_xmlwriter.of_writeendelement();
            }

            // Closes the Barcodes wrapper opened before the loop. Without it, the elements the
            // caller writes afterwards would end up inside Barcodes.
            an_xmlwriter.of_writeendelement();

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_base);
        }

        /// <summary>
        /// Writes one Hersteller element per row of d_mwi_s6115ahr for the article, with the key
        /// her as a string and the remark txt.
        /// </summary>
        public virtual void of_fillhersteller([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_hersteller = (c__ds_mwi_base)null;


            ds_hersteller = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6115ahr"),new Sybase.PowerBuilder.PBString(""))));

            ds_hersteller.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_hersteller.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Hersteller");

                // Unlike the other helpers, the key here is read with GetItemString and written as
                // a string element.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel",ds_hersteller.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("her")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bemerkung",ds_hersteller.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("txt")));

                an_xmlwriter.of_writeendelement();
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_hersteller);
        }

        /// <summary>
        /// Computes a final price per base unit from the supplier rows of the article in
        /// d_mwi_s6026alu_cfpreisoeapo. It takes the cheapest matching row by CF_PREISOEAPO and
        /// divides PREISOEAPO by LAGFAK. If the result is not zero, it adds the tax rate that is
        /// valid today. The result is 0 when no row has a positive price. Both builders call it and
        /// write Endpreis_GE_inkl only for a result other than 0.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBDouble of_get_endpreis_ge([Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__ds_mwi_s1000art ads_artikel, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_rowartikel)
        {
            Sybase.PowerBuilder.PBString ls_filterbasis = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_filterpzn = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_steuer = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBDouble ld_taxset = Sybase.PowerBuilder.PBDouble.DefaultValue;Sybase.PowerBuilder.PBDouble ld_peapo = Sybase.PowerBuilder.PBDouble.DefaultValue;
Sybase.PowerBuilder.PBLong ll_art = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_tax = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_fak = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_alu = (c__ds_mwi_base)null;
c__ds_mwi_x8028tad ds_tax = (c__ds_mwi_x8028tad)null;c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)null;



            // The DataStore holds every supplier row of the article. It is narrowed afterwards
            // with client-side filters instead of a new retrieve.
            ds_alu = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6026alu_cfpreisoeapo"),new Sybase.PowerBuilder.PBString(""))));

            // The internal article number is read from the given row of the caller's article
            // DataStore and is used only for the retrieve below.
            ll_art = (Sybase.PowerBuilder.PBLong)ads_artikel.GetItemNumber(al_rowartikel,new Sybase.PowerBuilder.PBString("art"));

            ll_fak = ds_alu.of_retrievewhere((Sybase.PowerBuilder.PBString)"s6026alu.art = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_art));

            // pznbezug decides which filter is used. A non-empty value matches the supplier rows
            // by PZN, and an empty value matches them by dispense unit and factor.
            ls_filterpzn = ads_artikel.GetItemString(al_rowartikel,new Sybase.PowerBuilder.PBString("pznbezug"));

            if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_filterpzn))
            {
                // The PZN is passed through of_prepareforfind before it goes between the quotes of
                // the filter expression. Both filter branches also require PREISOEAPO to be
                // positive and not null.
                ls_filterbasis = (Sybase.PowerBuilder.PBString)" PZN = '"+(Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_prepareforfind(ls_filterpzn)+(Sybase.PowerBuilder.PBString)"' AND PREISOEAPO > 0 AND NOT IsNull(PREISOEAPO)";
                ds_alu.SetFilter(ls_filterbasis);
                ds_alu.Filter();
            }
            else
            {
                // In the unit branch, of_getitemforfind formats the article's S1005ARM_UNIABG and
                // S1005ARM_LAGFAKABG values for use in a filter expression. Only supplier rows
                // with the same unit and factor as the dispense unit remain.
                ls_filterbasis = (Sybase.PowerBuilder.PBString)" UNI = "+(Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_artikel,al_rowartikel,(Sybase.PowerBuilder.PBString)"S1005ARM_UNIABG")+(Sybase.PowerBuilder.PBString)" AND LAGFAK = "+(Sybase.PowerBuilder.PBString)c__sqdataserviceamor3.GetCurrentApplication().gsrv.ds.of_getitemforfind((Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataStore)ads_artikel,al_rowartikel,(Sybase.PowerBuilder.PBString)"S1005ARM_LAGFAKABG")+(Sybase.PowerBuilder.PBString)" AND PREISOEAPO > 0 AND NOT IsNull(PREISOEAPO) ";
                ds_alu.SetFilter(ls_filterbasis);
                ds_alu.Filter();
            }

            // The sort spec is set once here and applies to both Sort calls below. Sort is only
            // called when rows remain after filtering, so row 1 is the row with the smallest
            // CF_PREISOEAPO.
            ds_alu.SetSort((Sybase.PowerBuilder.PBString)"CF_PREISOEAPO A");

            if ((bool)(ds_alu.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ds_alu.Sort();
                // The price per base unit is PREISOEAPO divided by LAGFAK of the first sorted row.
                // For example, 12.00 for a pack with factor 10 gives 1.20.
                ld_peapo = ds_alu.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("PREISOEAPO")) / ds_alu.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("LAGFAK"));
            }
            else
            {
                // Fallback when the first filter leaves no rows. The new filter keeps only the
                // positive-price condition and drops the PZN or unit condition. Filter() evaluates
                // it over all retrieved rows, including those hidden by the first filter, so any
                // supplier row with a price can now be used.
                ls_filterbasis = (Sybase.PowerBuilder.PBString)" PREISOEAPO > 0 AND NOT IsNull(PREISOEAPO) ";
                ds_alu.SetFilter(ls_filterbasis);
                ds_alu.Filter();

                // If even the fallback leaves no rows, ld_peapo keeps its initial value and the
                // tax step below is skipped.
                if ((bool)(ds_alu.RowCount() > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    ds_alu.Sort();
                    ld_peapo = ds_alu.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("PREISOEAPO")) / ds_alu.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("LAGFAK"));
                }
            }

            // Tax is added only to a price that is not zero. A price of 0 is returned as it is.
            if ((bool)(ld_peapo != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)))
            {
                // TAX holds the article's tax code, and it is resolved to a row of the x8028tad
                // DataStore for today's date.
                ls_steuer = ads_artikel.GetItemString(al_rowartikel,new Sybase.PowerBuilder.PBString("TAX"));

                ln_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
                // ds_tax comes from the dddw manager and is not destroyed here. Only ds_alu, which
                // this method created, is released at the end.
                ds_tax = ln_dddw.of_getx8028tad();

                ll_tax = ds_tax.of_gettax(ls_steuer,Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

                // of_gettax returns a row number. Only a positive row is read, so with no valid
                // tax row ld_taxset keeps its initial value.
                if ((bool)(ll_tax > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    ld_taxset = ds_tax.GetItemNumber(ll_tax,new Sybase.PowerBuilder.PBString("TAXSET"));
                }

                // Turns the percentage into a multiplier. For example, 1.20 with TAXSET 10 gives
                // 1.20 × (1 + 10 / 100) = 1.32.
                ld_peapo = ld_peapo * ((Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1) + (ld_taxset / (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(100)));
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_alu);

            return ld_peapo;
        }

        /// <summary>
        /// In the g3 layout, writes every product group row of the article, whatever its group
        /// type. Each row becomes a Warengruppe with grt as TypKey and agp as Key. This is unlike
        /// of_fillwarengruppen, which filters by one group type and needs it to be positive.
        /// </summary>
        public virtual void of_fillwarengruppeng3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_wrg = (c__ds_mwi_base)null;


            ds_wrg = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s6035agr"),new Sybase.PowerBuilder.PBString(""))));

            // There is no GRT condition, so all group types of the article are retrieved.
            ds_wrg.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_wrg.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Warengruppe");

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"TypKey",ds_wrg.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("grt")));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Key",ds_wrg.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("agp")));

                an_xmlwriter.of_writeendelement();
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_wrg);
        }

        /// <summary>
        /// In the g3 layout, writes one Zusatztexte element per text row of d_mwi_s1041amt for the
        /// article, client and the text types in la_typ. Each element holds the type, the text
        /// looked up by arcid, a remark and a valid-to date.
        /// </summary>
        public virtual void of_fillzusatztextg3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            // A 1-based bounded array of the four text type values used in the IN clause below,
            // converted to an unbounded long array so it can be passed on as an any array.
            Sybase.PowerBuilder.PBArray la_typ = (Sybase.PowerBuilder.PBUnboundedLongArray)((Sybase.PowerBuilder.PBArray)new Sybase.PowerBuilder.PBBoundedLongArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[]{1,4},false),new Sybase.PowerBuilder.PBLong[]{(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0),(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2),(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4)})).ToUnbounded(typeof(Sybase.PowerBuilder.PBLong));
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_atc = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_base ds_txt = (c__ds_mwi_base)null;c__n_mwi_textsrv ln_txt = (c__n_mwi_textsrv)null;


            // The text service is fetched once before the loop and used for every row.
            ln_txt = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv();

            ds_txt = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s1041amt"),new Sybase.PowerBuilder.PBString(""))));

            // The where clause combines ART, MZE and an IN clause on S1041AMT.TYP. The IN clause
            // is built by of_createinclause_4_18750225461170681902 from gsrv.arr, the la_typ
            // values, c__dw.number and 0.
            ds_txt.of_retrievewhere((Sybase.PowerBuilder.PBString)"S1041AMT.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art)+(Sybase.PowerBuilder.PBString)" AND "+(Sybase.PowerBuilder.PBString)"S1041AMT.MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_mze)+(Sybase.PowerBuilder.PBString)" AND "+(Sybase.PowerBuilder.PBString)of_createinclause_4_18750225461170681902(c__sqdataserviceamor3.GetCurrentApplication().gsrv.arr,(Sybase.PowerBuilder.PBString)"S1041AMT.TYP",(Sybase.PowerBuilder.PBUnboundedAnyArray)la_typ.ToUnbounded(typeof(Sybase.PowerBuilder.PBAny)),(Sybase.PowerBuilder.PBInt)c__dw.number,new Sybase.PowerBuilder.PBInt(0)));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_txt.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                // of_gettextbyid fills ls_atc by reference from the row's arcid. A row whose
                // lookup returns c__const.error produces no element, so the output can have fewer
                // elements than there are rows.
                if ((bool)(ln_txt.of_gettextbyid(ds_txt.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("arcid")), ref ls_atc) != c__const.error))
                {
                    an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Zusatztexte");

                    // typ is read as a number and written as a long, so the receiver sees the
                    // numeric text type of each entry.
                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Typ",(Sybase.PowerBuilder.PBLong)ds_txt.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("typ")));

                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Text",ls_atc);

                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bemerkung",ds_txt.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("txt")));

                    // The valid-to date datt is written through the writer's datetime method, so
                    // its format is set by n_net_xml.
                    an_xmlwriter.of_writeelementdatetime((Sybase.PowerBuilder.PBString)"Gueltigbis",ds_txt.GetItemDateTime(ll_row,new Sybase.PowerBuilder.PBString("datt")));

                    an_xmlwriter.of_writeendelement();
                }
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_txt);
        }

        /// <summary>
        /// In the MUSE layout, gets the article text of client al_mze valid today from the text
        /// service, with 4 passed as the text type. It splits the text into lines at c__ch.nl and
        /// writes each line as one or more numbered Zusatztexte elements of at most 100 characters.
        /// </summary>
        public virtual void of_fillzusatztext([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_zeile = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_cutpos = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_ne = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_rem = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_line = Sybase.PowerBuilder.PBString.DefaultValue;


            // of_getarttext returns the whole text as one string. It is then consumed piece by
            // piece through of_gettoken below.
            ls_ne = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_gettextsrv().of_getarttext(al_mze,al_art, (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(4),Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

            // of_gettoken takes ls_ne by reference and returns the next part up to c__ch.nl, so
            // ls_ne shrinks with every call.
            ls_line = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_ne, c__ch.nl);
            // The loop stops as soon as of_gettoken returns "", so nothing after the first empty
            // token is written.
            while ((bool)(ls_line != (Sybase.PowerBuilder.PBString)""))
            {
                // Lines of 100 characters or more are split into several elements. Shorter lines
                // go out as one element each.
                if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Len(ls_line) >= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(100)))
                {
                    while ((bool)(ls_line != (Sybase.PowerBuilder.PBString)""))
                    {
                        // ll_zeile is never reset, so line numbers run on across all lines and
                        // chunks. For example, a line split into two chunks followed by a short
                        // line gives the numbers 1, 2 and 3.
                        ll_zeile = ll_zeile + (Sybase.PowerBuilder.PBLong)1;

                        // ll_cutpos is the position of the space that LastPos finds with a limit
                        // of 100. A result of 0 means no space was found.
                        ll_cutpos = Sybase.PowerBuilder.PBSystemFunctions.LastPos(ls_line,(Sybase.PowerBuilder.PBString)" ",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(100));


                        // The word-boundary cut is used only while the remaining text still has
                        // 100 or more characters and a space was found. Both conditions are plain
                        // comparisons, so the non-short-circuit & is enough here.
                        if ((bool)((Sybase.PowerBuilder.PBSystemFunctions.Len(ls_line) >= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(100)) & ll_cutpos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                        {
                            // The chunk is everything before the space, and the space itself is
                            // dropped. For example, a 150-character line with the space found at
                            // 95 gives a 94-character chunk, and Right keeps the last 150 − 95 =
                            // 55 characters for the next pass.
                            ls_rem = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_line,ll_cutpos - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));

                            ls_line = Sybase.PowerBuilder.PBSystemFunctions.Right(ls_line,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_line) - ll_cutpos);
                        }
                        else
                        {
                            // Hard cut at 100 characters when no space was found or fewer than 100
                            // characters are left. For example, a 100-character line without
                            // spaces becomes one chunk of 100, and Right with length 0 leaves "",
                            // which ends the inner loop.
                            ls_rem = Sybase.PowerBuilder.PBSystemFunctions.Left(ls_line,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(100));

                            ls_line = Sybase.PowerBuilder.PBSystemFunctions.Right(ls_line,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_line) - (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(100));
                        }

                        // Each chunk becomes its own Zusatztexte element with its own
                        // Zeilennummer, so the receiver can put the line back together in number
                        // order.
                        an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Zusatztexte");

                        an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Zeilennummer",ll_zeile);

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Text",ls_rem);

                        an_xmlwriter.of_writeendelement();
                    }
                }
                else
                {
                    // A short line is written whole and takes the next number from the same
                    // counter as the chunks.
                    ll_zeile = ll_zeile + (Sybase.PowerBuilder.PBLong)1;

                    an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Zusatztexte");

                    an_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Zeilennummer",ll_zeile);

                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Text",ls_line);

                    an_xmlwriter.of_writeendelement();
                }

                // Fetches the next line at the end of the outer loop. The inner split loop has
                // already emptied ls_line at this point, so this call is what moves the text on.
                ls_line = c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_gettoken(ref ls_ne, c__ch.nl);
            }
        }

        /// <summary>
        /// The g3 form of of_fillwirkstoff. It uses the same DataObject and filter but writes
        /// Wirkstoff elements with the key gen first, a shortened unit, the amount and the same
        /// optional Hilfsstoff flag. It writes no short text and no separate Wirkstoffkey.
        /// </summary>
        public virtual void of_fillwirkstoffg3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_typ = Sybase.PowerBuilder.PBString.DefaultValue;c__ds_mwi_base ds_wirkst = (c__ds_mwi_base)null;


            ds_wirkst = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_wirkstoff"),new Sybase.PowerBuilder.PBString(""))));

            ds_wirkst.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_wirkst.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Wirkstoff");

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Key",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_wirkst.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("gen"))));

                // Einheit is cut to its first 20 characters. For example, a 25-character unit text
                // is written as its first 20 characters, and shorter texts are written unchanged.
                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Einheit",Sybase.PowerBuilder.PBSystemFunctions.Left(ds_wirkst.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("Einheit")),(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(20)));

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Menge",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_wirkst.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("Menge"))));

                ls_typ = ds_wirkst.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("typ"));
                // Same type rule as the MUSE variant. WST or SYN gives "0", STV or HST gives "1",
                // and any other typ writes no Hilfsstoff element.
                if ((Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"WST" || (Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"SYN")
                {
                    an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hilfsstoff",new Sybase.PowerBuilder.PBString("0"));
                }
                else
                {
                    if ((Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"STV" || (Sybase.PowerBuilder.PBString)ls_typ == (Sybase.PowerBuilder.PBString)"HST")
                    {
                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hilfsstoff",new Sybase.PowerBuilder.PBString("1"));
                    }
                }

                an_xmlwriter.of_writeendelement();
            }


            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_wirkst);
        }

        /// <summary>
        /// The g3 form of of_fillgenerika. It runs the same retrieve but writes only the key wir in
        /// each Generika element, as text.
        /// </summary>
        public virtual void of_fillgenerikag3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter)
        {
            Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;c__ds_mwi_base ds_gen = (c__ds_mwi_base)null;


            ds_gen = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_generika"),new Sybase.PowerBuilder.PBString(""))));

            ds_gen.of_retrievewhere((Sybase.PowerBuilder.PBString)"S6105AWR.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ds_gen.RowCount()); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Generika");

                an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Key",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_gen.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("wir"))));

                an_xmlwriter.of_writeendelement();
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_gen);
        }

        /// <summary>
        /// In the MUSE layout, writes house-specific article descriptions. Only houses are included
        /// whose row for the client exists in s6611ham and whose communication partner for this
        /// client matches the service entry named by as_kmpfromconfig. The house number text comes
        /// from TAXGKZ, or from the house's ABBR when TAXGKZ is empty.
        /// </summary>
        public virtual void of_fillhausartikelbezeichnung([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_kmpfromconfig)
        {
            Sybase.PowerBuilder.PBLong ll_cnt = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_cur = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_null = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_srvid = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_des = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_base ds_artbez = (c__ds_mwi_base)null;c__ds_mwi_base ds_srvid = (c__ds_mwi_base)null;c__ds_mwi_base ds_srv = (c__ds_mwi_base)null;
c__ds_mwi_s6610hau ds_s6610hau = (c__ds_mwi_s6610hau)null;c__ds_mwi_s6611ham ds_s6611ham = (c__ds_mwi_s6611ham)null;c__n_mwi_stringsrv ln_stringsrv = (c__n_mwi_stringsrv)null;



            ds_srv = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s8200srv"),new Sybase.PowerBuilder.PBString(""))));

            ds_srv.of_retrievewhere((Sybase.PowerBuilder.PBString)"");

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_srv);

            // d_mwi_s8200srv is searched by DES to turn the configured partner name into the srvid
            // that the communication manager returns.
            ds_srvid = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s8200srv"),new Sybase.PowerBuilder.PBString(""))));

            ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

            // The configured name is trimmed and single quotes are doubled before it goes into the
            // quoted SQL literal. For example, "  ab'c " becomes S8200SRV.DES = 'ab''c'.
            ll_rc = ds_srvid.of_retrievewhere((Sybase.PowerBuilder.PBString)"S8200SRV.DES = "+(Sybase.PowerBuilder.PBString)"'"+(Sybase.PowerBuilder.PBString)ln_stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_kmpfromconfig),(Sybase.PowerBuilder.PBString)"'",(Sybase.PowerBuilder.PBString)"''")+(Sybase.PowerBuilder.PBString)"'");

            // Only the first matching row gives the srvid. With no match, ll_srvid keeps its
            // initial value and the partner check below compares against that value.
            if ((bool)(ll_rc > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ll_srvid = (Sybase.PowerBuilder.PBLong)ds_srvid.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("srvid"));
            }
            // The lookup DataStore is released as soon as the id has been read, before the house
            // DataStores are created.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_srvid);

            // ll_null is set to null so it can be passed as the third argument to
            // of_getmusekommpartner.
            ll_null.SetNull();

            ds_s6610hau = ((c__ds_mwi_s6610hau)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_s6610hau"), new Sybase.PowerBuilder.PBString("d_mwi_s6610hau"),new Sybase.PowerBuilder.PBString(""))));

            // The house master is retrieved by of_retrieveandcommit with no where clause, and the
            // text shown is passed as its argument. of_gethau later looks houses up in this
            // DataStore.
            ds_s6610hau.of_retrieveandcommit((Sybase.PowerBuilder.PBString)"Häuserstamm einlesen");

            ds_s6611ham = ((c__ds_mwi_s6611ham)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_s6611ham"), new Sybase.PowerBuilder.PBString("d_mwi_s6611ham"),new Sybase.PowerBuilder.PBString(""))));

            // The house-per-client rows are limited to client al_mze. of_gethaujemze then searches
            // only within this client.
            ds_s6611ham.of_retrievewhere((Sybase.PowerBuilder.PBString)"MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_mze));

            ds_artbez = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_hausartbez"),new Sybase.PowerBuilder.PBString(""))));

            // Description rows are retrieved per article, and their count in ll_cnt bounds the
            // loop.
            ll_cnt = ds_artbez.of_retrievewhere((Sybase.PowerBuilder.PBString)"S1060AHB.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ll_cnt); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                // ll_cur is the row of the description's house in the house master. It is used
                // only for the ABBR fallback.
                ll_cur = ds_s6610hau.of_gethau((Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")));

                // ll_pos is the row for the pair of house and client. Only a positive ll_pos lets
                // the row go on, so houses not set up for this client are skipped.
                ll_pos = ds_s6611ham.of_gethaujemze((Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")),al_mze);


                if ((bool)(ll_pos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    // The communication partner for client, house and a null third argument must
                    // equal ll_srvid. Rows of houses that talk to a different partner produce no
                    // element.
                    if ((bool)(ll_srvid == c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getcommunicationmgr().of_getmusekommpartner(al_mze,(Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")),ll_null)))
                    {
                        // TAXGKZ of the house-client row is the preferred house number text.
                        ls_des = ds_s6611ham.GetItemString(ll_pos,new Sybase.PowerBuilder.PBString("TAXGKZ"));

                        // When TAXGKZ is empty, the house's ABBR from the master row ll_cur is
                        // used instead.
                        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_des))
                        {
                            ls_des = ds_s6610hau.GetItemString(ll_cur,new Sybase.PowerBuilder.PBString("ABBR"));
                        }

                        // This variant writes the element name spelled exactly as shown, which
                        // differs from the name written by of_fillhausartikelbezeichnungg3.
                        an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Hausartikelbezeichung");

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"HausNummer",ls_des);

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bezeichnung",ds_artbez.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("ARTBEZ")));

                        an_xmlwriter.of_writeendelement();
                    }
                }
            }

            // The three DataStores still held are released here. The srvid DataStore was already
            // released before the loop.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_artbez);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_s6610hau);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_s6611ham);
        }

        /// <summary>
        /// The g3 form of of_fillhausartikelbezeichnung. It applies the same srvid lookup,
        /// house-client check and partner check, but writes Hausartikelbezeichnung elements with
        /// the description, article code and article number. It has no extra d_mwi_s8200srv
        /// retrieve before the srvid lookup.
        /// </summary>
        public virtual void of_fillhausartikelbezeichnungg3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_mze, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] c__n_net_xml an_xmlwriter, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_kmpfromconfig)
        {
            Sybase.PowerBuilder.PBLong ll_cnt = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_row = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_cur = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_pos = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_null = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_srvid = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_rc = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_des = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_base ds_artbez = (c__ds_mwi_base)null;c__ds_mwi_base ds_srvid = (c__ds_mwi_base)null;
c__ds_mwi_s6610hau ds_s6610hau = (c__ds_mwi_s6610hau)null;c__ds_mwi_s6611ham ds_s6611ham = (c__ds_mwi_s6611ham)null;c__n_mwi_stringsrv ln_stringsrv = (c__n_mwi_stringsrv)null;


            ds_srvid = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s8200srv"),new Sybase.PowerBuilder.PBString(""))));

            ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

            // Same escaping as the MUSE variant. The trimmed name has each ' doubled before it is
            // put between quotes.
            ll_rc = ds_srvid.of_retrievewhere((Sybase.PowerBuilder.PBString)"S8200SRV.DES = "+(Sybase.PowerBuilder.PBString)"'"+(Sybase.PowerBuilder.PBString)ln_stringsrv.of_globalreplace(Sybase.PowerBuilder.PBSystemFunctions.Trim(as_kmpfromconfig),(Sybase.PowerBuilder.PBString)"'",(Sybase.PowerBuilder.PBString)"''")+(Sybase.PowerBuilder.PBString)"'");

            if ((bool)(ll_rc > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
            {
                ll_srvid = (Sybase.PowerBuilder.PBLong)ds_srvid.GetItemNumber((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("srvid"));
            }
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_srvid);

            ll_null.SetNull();

            ds_s6610hau = ((c__ds_mwi_s6610hau)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_s6610hau"), new Sybase.PowerBuilder.PBString("d_mwi_s6610hau"),new Sybase.PowerBuilder.PBString(""))));

            ds_s6610hau.of_retrieveandcommit((Sybase.PowerBuilder.PBString)"Häuserstamm einlesen");

            ds_s6611ham = ((c__ds_mwi_s6611ham)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_s6611ham"), new Sybase.PowerBuilder.PBString("d_mwi_s6611ham"),new Sybase.PowerBuilder.PBString(""))));

            ds_s6611ham.of_retrievewhere((Sybase.PowerBuilder.PBString)"MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_mze));

            ds_artbez = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_net_artikel_hausartbez"),new Sybase.PowerBuilder.PBString(""))));

            ll_cnt = ds_artbez.of_retrievewhere((Sybase.PowerBuilder.PBString)"S1060AHB.ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art));

            ll_row = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1);
            for ( ; (bool)(ll_row <= ll_cnt); ll_row = ll_row + (Sybase.PowerBuilder.PBLong)1)
            {
                ll_cur = ds_s6610hau.of_gethau((Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")));

                ll_pos = ds_s6611ham.of_gethaujemze((Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")),al_mze);


                // Rows with no house-client entry for the client are skipped before the
                // communication manager is asked.
                if ((bool)(ll_pos > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    if ((bool)(ll_srvid == c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getcommunicationmgr().of_getmusekommpartner(al_mze,(Sybase.PowerBuilder.PBLong)ds_artbez.GetItemNumber(ll_row,new Sybase.PowerBuilder.PBString("HAU")),ll_null)))
                    {
                        ls_des = ds_s6611ham.GetItemString(ll_pos,new Sybase.PowerBuilder.PBString("TAXGKZ"));

                        if ((bool)c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_des))
                        {
                            ls_des = ds_s6610hau.GetItemString(ll_cur,new Sybase.PowerBuilder.PBString("ABBR"));
                        }

                        an_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Hausartikelbezeichnung");

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"HausNummer",ls_des);

                        // Besides ARTBEZ, the g3 layout also sends the house-specific artcod and
                        // artnum of the description row.
                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelbezeichnung",ds_artbez.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("ARTBEZ")));

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelcode",ds_artbez.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("artcod")));

                        an_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelnummer",ds_artbez.GetItemString(ll_row,new Sybase.PowerBuilder.PBString("artnum")));

                        an_xmlwriter.of_writeendelement();
                    }
                }
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_artbez);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_s6610hau);
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_s6611ham);
        }

        /// <summary>
        /// Builds the MUSE-layout article document for article al_art in the client named
        /// as_mandant. It returns the finished XML, or error XML with "Kein Mandant" or "Artikel
        /// nicht gefunden". The order of the scalar writes and helper calls below is the element
        /// order of the output.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getartikelmuse([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_mandant, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_kmpfromconfig)
        {
            Sybase.PowerBuilder.PBAny lany_null = Sybase.PowerBuilder.PBAny.DefaultValue;
Sybase.PowerBuilder.PBBoolean lb_mandant = new Sybase.PowerBuilder.PBBoolean(true);Sybase.PowerBuilder.PBBoolean lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean();Sybase.PowerBuilder.PBBoolean lb_museartikel = new Sybase.PowerBuilder.PBBoolean();Sybase.PowerBuilder.PBBoolean lb_ohnepraefix = new Sybase.PowerBuilder.PBBoolean();
Sybase.PowerBuilder.PBDouble ld_verfuegbar = Sybase.PowerBuilder.PBDouble.DefaultValue;Sybase.PowerBuilder.PBDouble ld_preis = Sybase.PowerBuilder.PBDouble.DefaultValue;Sybase.PowerBuilder.PBDouble ld_lagstat = Sybase.PowerBuilder.PBDouble.DefaultValue;
Sybase.PowerBuilder.PBLong ll_berart = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_einheit = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_ix = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_tranref = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBString ls_pfkrefuelle = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_pfkzuweisung = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_ret = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_del = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_typ = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_val = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_s1000art ds_artikel = (c__ds_mwi_s1000art)null;c__ds_mwi_base ds_tmp = (c__ds_mwi_base)null;
c__ds_mwi_base_artikelbeweg ds_beweg = (c__ds_mwi_base_artikelbeweg)null;
c__n_net_xml ln_xmlwriter = (c__n_net_xml)null;c__n_mwi_conversionsrv ln_conversion = (c__n_mwi_conversionsrv)null;c__n_mwi_stringsrv ln_stringsrv = (c__n_mwi_stringsrv)null;
c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)null;c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)null;


            // The dddw manager, conversion service and string service are fetched once and used
            // for the whole method.
            ln_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            ln_conversion = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
            ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

            // The article DataStore belongs to the dddw manager and is not destroyed here. Reset()
            // removes rows left from earlier calls, so the row index found below refers to this
            // lookup.
            ds_artikel = ln_dddw.of_gets1000art();
            ds_artikel.Reset();

            ln_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());

            // The client name is resolved to its id. c__const.error marks an unknown client and
            // turns the rest of the method into the error path.
            ll_mze = ln_clientmgr.of_getclientid(as_mandant);
            if ((bool)(ll_mze == c__const.error))
            {
                lb_mandant = new Sybase.PowerBuilder.PBBoolean(false);
                ls_ret = (Sybase.PowerBuilder.PBString)"Kein Mandant";
            }
            else
            {
                // A known client is made the active client before the parameter and client-column
                // reads below, which rely on the active client.
                ln_clientmgr.of_setactiveclient(ln_clientmgr.of_getclientmatchcode(ll_mze));
            }

            // ue_reset on the parameter manager runs after the client switch and before the two
            // of_getparm calls. Keep that order when moving any of these calls.
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().ue_reset();

            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse,c__mwi_parm.parm_museartikel, ref ls_val);

            // The parameter counts as set only when its text is exactly "1". Any other value,
            // including an empty one, means false.
            lb_museartikel = ls_val == (Sybase.PowerBuilder.PBString)"1";

            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse,c__mwi_parm.parm_artnumohnepraefix, ref ls_val);

            lb_ohnepraefix = ls_val == (Sybase.PowerBuilder.PBString)"1";

            // The writer is created before the client check, so the error path at the end can also
            // use it for of_geterrorxml. It is destroyed at the end in both cases.
            ln_xmlwriter = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("n_net_xml")));
            if ((bool)lb_mandant)
            {
                // of_getartikel returns the row of the article for this client. A value of 0 or
                // less means not found and leads to the "Artikel nicht gefunden" branch.
                ll_ix = ds_artikel.of_getartikel(al_art,ll_mze);

                if ((bool)(ll_ix > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    // The stock-movement DataStore is created only when the article exists and is
                    // destroyed at the end of this branch.
                    ds_beweg = ((c__ds_mwi_base_artikelbeweg)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base_artikelbeweg"),new Sybase.PowerBuilder.PBString(""))));

                    // The writer is initialised with c__const.ok and an empty text, and the data
                    // element is opened, before the Artikel element starts. Artikel is closed
                    // again just before of_finishxml.
                    ln_xmlwriter.of_initxml(c__const.ok,(Sybase.PowerBuilder.PBString)"");

                    ln_xmlwriter.of_opendataelement();

                    ln_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Artikel");

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"interne_Artikelnummer",al_art);


                    // With the "without prefix" parameter set, the article number prefix valid
                    // today for the active client is looked up in d_mwi_s9006arn.
                    if ((bool)lb_ohnepraefix)
                    {
                        // ls_typ is used here only to hold today's date as a database literal. It
                        // is later reused for the Abgabegruppe text.
                        ls_typ = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

                        ds_tmp = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s9006arn"),new Sybase.PowerBuilder.PBString(""))));

                        // The date literal is compared with DATF and DATT, so only the prefix row
                        // whose validity period covers today matches.
                        ds_tmp.of_retrievewhere((Sybase.PowerBuilder.PBString)"MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ln_clientmgr.of_getclientid())+(Sybase.PowerBuilder.PBString)" AND DATF <= "+(Sybase.PowerBuilder.PBString)ls_typ+(Sybase.PowerBuilder.PBString)" AND DATT >= "+(Sybase.PowerBuilder.PBString)ls_typ);


                        // A prefix is taken only when exactly one row matches. With none or
                        // several, ls_pfkrefuelle keeps its initial value.
                        if ((bool)(ds_tmp.RowCount() == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
                        {
                            ls_pfkrefuelle = ds_tmp.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("PREFIX"));
                        }
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_tmp);
                    }

                    // The external article number is the trimmed artnum of the article row.
                    ls_del = Sybase.PowerBuilder.PBSystemFunctions.Trim(ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artnum")));


                    if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_del))
                    {
                        if ((bool)lb_ohnepraefix)
                        {
                            // The prefix is removed only when artnum starts with it, and then
                            // leading zeros are stripped. For example, prefix "AB" and artnum
                            // "AB00123" give "00123" and then "123". An artnum that does not start
                            // with the prefix is kept as it is.
                            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_del,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_pfkrefuelle)) == (Sybase.PowerBuilder.PBString)ls_pfkrefuelle))
                            {
                                ls_del = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_del,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_pfkrefuelle) + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));

                                while ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_del,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBString)"0"))
                                {
                                    ls_del = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_del,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                                }
                            }
                        }
                    }
                    else
                    {
                        // An empty artnum is replaced by the internal article number art turned
                        // into text, so externe_Artikelnummer always has a value.
                        ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("art")));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"externe_Artikelnummer",ls_del);

                    // The parameter read into lb_museartikel decides what goes into Bezeichnung:
                    // artbez when it is set, artcod otherwise. Artikelbezeichnung and Artikelcode
                    // below are written either way.
                    if ((bool)lb_museartikel)
                    {
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artbez")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Bezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artcod")));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelbezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artbez")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelcode",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artcod")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Grundeinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("uni")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Abgabeeinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_uniabg")));

                    // The factor from base unit to dispense unit is written as a double next to
                    // the two unit keys.
                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_Abgabeeinheit",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lagfakabg")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Artikelstatus",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s6140sta_mat")));


                    // The client column MUSEPREIS is read into lany_null by reference. Only the
                    // value 2 enables the base-unit price from the stock-movement data.
                    ln_clientmgr.of_getclientcolumnvalue(ln_clientmgr.of_getclientid(),(Sybase.PowerBuilder.PBString)"MUSEPREIS", ref lany_null);

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(Sybase.PowerBuilder.PBSystemFunctions.Long(lany_null) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2)));
                    if (!lb_ommitted1)
                    {
                        // of_getartikbeweg returns the movement row of the article for this
                        // client. With no row, ld_preis keeps its initial value.
                        ll_idx = ds_beweg.of_getartikbeweg(al_art,ll_mze);

                        if ((bool)(ll_idx > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                        {
                            ld_lagstat = ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s6140sta_lagstat"));

                            // For the stock statuses lagerartikel_0, auslart_zu_loeschen_91 and
                            // auslart_zu_sperren_92, the price comes from gdp or gdpnew. For
                            // durchlaeufer_10 and auslart_910 it comes from lek. Any other status
                            // leaves the price unset.
                            if ((bool)(ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.lagerartikel_0 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_zu_loeschen_91 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_zu_sperren_92))
                            {
                                // of_isnewcur_touse for today decides between gdpnew and gdp. Each
                                // one is used only if it is not zero after rounding to 4 decimals.
                                // For example, 0.00004 rounds to 0.0000 and leaves the price
                                // unset.
                                if ((bool)ln_dddw.of_gets6800gsp().of_isnewcur_touse(Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today())))
                                {
                                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdpnew")),new Sybase.PowerBuilder.PBInt(4)) != new Sybase.PowerBuilder.PBDecimal(0)))
                                    {
                                        ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdpnew"));
                                    }
                                }
                                else
                                {
                                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdp")),new Sybase.PowerBuilder.PBInt(4)) != new Sybase.PowerBuilder.PBDecimal(0)))
                                    {
                                        ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdp"));
                                    }
                                }
                            }
                            else if ((bool)(ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.durchlaeufer_10 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_910))
                            {
                                ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("lek"));
                            }
                        }
                    }


                    // Preis_Grundeinheit is written only for a price other than 0, so the element
                    // is missing when no price was found.
                    if ((bool)(ld_preis != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)))
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Preis_Grundeinheit",ld_preis);
                    }

                    // ld_preis is reused for the final price from of_get_endpreis_ge, which looks
                    // at the supplier rows and is independent of the MUSEPREIS setting.
                    ld_preis = of_get_endpreis_ge(ds_artikel,ll_ix);

                    if ((bool)(ld_preis != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)))
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Endpreis_GE_inkl",ld_preis);
                    }

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Patientenbezug",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_patzuo")));

                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Hoechstabgabemenge",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_hoeabg")));


                    // Writes Abgabegruppe1 to Abgabegruppe3. Each one is either "" or six
                    // comma-separated amounts from s1005arm_AbgMge{1..6}G{group}, for example
                    // "2.50,1.00,0.00,0.00,0.00,0.00".
                    for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3)); ll_idx = ll_idx + (Sybase.PowerBuilder.PBLong)1)
                    {
                        ld_verfuegbar = ds_artikel.GetItemNumber(ll_ix,(Sybase.PowerBuilder.PBString)"s1005arm_AbgMge1G"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx));

                        // The first amount decides the whole group. If of_isempty reports it
                        // empty, the group is written as "", even when the amounts 2 to 6 are set.
                        if ((bool)ln_conversion.of_isempty(ld_verfuegbar))
                        {
                            ls_typ = new Sybase.PowerBuilder.PBString("");
                        }
                        else
                        {
                            // Each amount is formatted with two decimals. The platform's decimal
                            // separator is then replaced by ".", so that a locale with "," as
                            // separator cannot clash with the "," that joins the amounts. For
                            // example, "2,50" becomes "2.50".
                            ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ld_verfuegbar,(Sybase.PowerBuilder.PBString)"#0.00");

                            ls_del = ln_stringsrv.of_globalreplace(ls_del,c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(),(Sybase.PowerBuilder.PBString)".");

                            ls_typ = ls_del;

                            // Amounts 2 to 6 are always appended, and an empty one counts as 0,
                            // giving "0.00". A non-empty group therefore always has exactly six
                            // values.
                            for (ll_ret = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2); (bool)(ll_ret <= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(6)); ll_ret = ll_ret + (Sybase.PowerBuilder.PBLong)1)
                            {
                                ld_verfuegbar = ds_artikel.GetItemNumber(ll_ix,(Sybase.PowerBuilder.PBString)"s1005arm_AbgMge"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_ret)+(Sybase.PowerBuilder.PBString)"G"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx));

                                if ((bool)ln_conversion.of_isempty(ld_verfuegbar))
                                {
                                    ld_verfuegbar = (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0);
                                }

                                ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ld_verfuegbar,(Sybase.PowerBuilder.PBString)"#0.00");

                                ls_del = ln_stringsrv.of_globalreplace(ls_del,c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(),(Sybase.PowerBuilder.PBString)".");

                                ls_typ = ls_typ + (Sybase.PowerBuilder.PBString)","+(Sybase.PowerBuilder.PBString)ls_del;
                            }
                        }

                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Abgabegruppe"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx),ls_typ);
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hinweistext",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("txt")));


                    // Dokumentation is 3 whenever tfgzuo equals 1. Otherwise it is the article's
                    // s1005arm_chaaus value.
                    if ((bool)(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("tfgzuo")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1)))
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Dokumentation",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Dokumentation",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_chaaus")));
                    }

                    // BTM is 1 when btm or sucht equals 1, and 0 otherwise.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("btm")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1) | ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("sucht")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1)));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"BTM",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"BTM",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                    }


                    // Medikation, extern_Kommissionieren and Einnahme use the same rule: the
                    // column value when it is not null, and -1 when it is null. The receiver can
                    // then tell "not set" from 0.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_mediart"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Medikation",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_mediart")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Medikation",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_extkom"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"extern_Kommissionieren",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_extkom")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"extern_Kommissionieren",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Medikationseinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("uniapp")));

                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_Medikationseinheit",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("lagfakapp")));


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("einnahme"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Einnahme",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("einnahme")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Einnahme",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung_Darreichungsform",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("apl")));

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Loeschkennzeichen",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("loe")));


                    // Loeschdatum is written only when datloe is not null and loe is not 0. A
                    // deletion date on an article whose deletion flag is not set is left out.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemDateTime(ll_ix,new Sybase.PowerBuilder.PBString("datloe"))) & ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("loe")) != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementdatetime((Sybase.PowerBuilder.PBString)"Loeschdatum",ds_artikel.GetItemDateTime(ll_ix,new Sybase.PowerBuilder.PBString("datloe")));
                    }

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Artikelnummer_Folgeartikel",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_artfolg")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Zusatzbezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("zusbez")));

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"DokumentationZusatzentgelt",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("ZgBer")));

                    // PznBezug has a leading "-" removed, in the same way as the supplier PZN.
                    ls_pfkzuweisung = ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("PznBezug"));

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_pfkzuweisung,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBString)"-"));
                    if (!lb_ommitted1)
                    {
                        ls_pfkzuweisung = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_pfkzuweisung,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"PZNBezug",ls_pfkzuweisung);


                    // The factor element depends on the PZN after the "-" was removed. An empty
                    // value, including one that was just "-", gives an empty
                    // Faktor_Grundeinheit_PZNBezug, and otherwise LagfakPzn is written as a
                    // double.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)ln_stringsrv.of_isempty(ls_pfkzuweisung));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_PZNBezug",(Sybase.PowerBuilder.PBString)"");
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_PZNBezug",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("LagfakPzn")));
                    }

                    // From here on, the helper methods write their child elements inside the
                    // still-open Artikel element, in the order of these calls.
                    of_filllieferant(al_art,ll_mze,ln_xmlwriter);

                    // of_getkontencode returns the account code of the article valid today, or
                    // c__const.error. Only a valid code leads to a Kostenart element.
                    ll_ret = ds_artikel.of_getkontencode(al_art,Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ll_ret != c__const.error));
                    if (!lb_ommitted1)
                    {
                        of_fillkostenart(al_art,ll_mze,ll_ret,ln_xmlwriter);
                    }

                    // The product-group type is read from the client column MUSEWGRT of client
                    // ll_mze. A null value is replaced by 0, which makes of_fillwarengruppen write
                    // nothing.
                    ln_clientmgr.of_getclientcolumnvalue(ll_mze,(Sybase.PowerBuilder.PBString)"MUSEWGRT", ref lany_null);

                    ll_berart = Sybase.PowerBuilder.PBSystemFunctions.Long(lany_null);

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_berart));
                    if (!lb_ommitted1)
                    {
                        ll_berart = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                    }

                    of_fillwarengruppen(al_art,ll_berart,ln_xmlwriter);


                    // The indication-group type comes from client column MUSEIGRT of the active
                    // client. Null becomes 0 here as well, which skips of_fillindgruppe.
                    ln_clientmgr.of_getclientcolumnvalue(ln_clientmgr.of_getclientid(),(Sybase.PowerBuilder.PBString)"MUSEIGRT", ref lany_null);

                    ll_einheit = Sybase.PowerBuilder.PBSystemFunctions.Long(lany_null);

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_einheit));
                    if (!lb_ommitted1)
                    {
                        ll_einheit = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0);
                    }

                    of_fillindgruppe(al_art,ll_einheit,ln_xmlwriter);


                    of_fillgenerika(al_art,ln_xmlwriter);


                    of_fillwirkstoff(al_art,ln_xmlwriter);


                    // In this layout the Lagerbedingung element is always written, with LBD turned
                    // into text, even when that text is empty.
                    ln_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Lagerbedingung");

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("LBD"))));

                    ln_xmlwriter.of_writeendelement();


                    of_fillhersteller(al_art,ln_xmlwriter);


                    of_fillzusatztext(al_art,ll_mze,ln_xmlwriter);


                    of_fillhausartikelbezeichnung(al_art,ll_mze,ln_xmlwriter,as_kmpfromconfig);
                    // A read transaction is opened for the column check below. Its reference in
                    // ll_tranref is what of_finish needs.
                    ll_tranref = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start((Sybase.PowerBuilder.PBString)"Prüfen, ob die Spalte S1000ART.WIRKSTOFFBEZUG existiert",c__ta.read);

                    // The probe SELECT with WHERE 1=2 returns no rows. It only tells whether the
                    // column WIRKSTOFFBEZUG can be selected, and only then is d_mwi_wirkstoffbezug
                    // used.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute((Sybase.PowerBuilder.PBString)"SELECT WIRKSTOFFBEZUG FROM S1000ART WHERE 1=2",new Sybase.PowerBuilder.PBBoolean(false)));
                    if (!lb_ommitted1)
                    {
                        ds_tmp = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_wirkstoffbezug"),new Sybase.PowerBuilder.PBString(""))));

                        // Wirkstoffbezug is written from the first row only, and only if the
                        // retrieve found at least one row.
                        lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_tmp.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art)) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)));
                        if (!lb_ommitted1)
                        {
                            ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Wirkstoffbezug",ds_tmp.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("wirkstoffbezug")));
                        }
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_tmp);
                    }

                    // The transaction is finished only when of_start returned a positive
                    // reference, whatever the result of the probe.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ll_tranref > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)));
                    if (!lb_ommitted1)
                    {
                        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_tranref,c__const.ok);
                    }


                    // Barcodes are written last inside Artikel. The Artikel element is then closed
                    // before of_finishxml produces the result string.
                    of_fillbarcodes(al_art,ln_xmlwriter);

                    ln_xmlwriter.of_writeendelement();
                    ls_ret = ln_xmlwriter.of_finishxml();

                    // The movement DataStore was created at the start of this branch, so it is
                    // released here and not at the end of the method.
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_beweg);
                }
                else
                {
                    // An article not found reuses the lb_mandant flag as the error flag, so the
                    // same error path is taken as for an unknown client.
                    ls_ret = new Sybase.PowerBuilder.PBString("Artikel nicht gefunden");
                    lb_mandant = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }

            // Both failure cases reach this point with lb_mandant false, and ls_ret holds the
            // message. of_geterrorxml turns that message into the returned XML.
            lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!lb_mandant);
            if (!lb_ommitted1)
            {
                ls_ret = ln_xmlwriter.of_geterrorxml(ls_ret);
            }

            // The writer is released on both the success path and the error path, after ls_ret has
            // taken the result.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwriter);

            return ls_ret;
        }

        /// <summary>
        /// Chooses the XML layout. A partner type equal to c__net_constant.museg3 goes to
        /// of_getartikelmg3, and every other value goes to of_getartikelmuse. The other arguments
        /// are passed on unchanged.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getartikel([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_mandant, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_partnertype, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_kmpfromconfig)
        {
            Sybase.PowerBuilder.PBString ls_ret = Sybase.PowerBuilder.PBString.DefaultValue;


            if ((bool)(al_partnertype == c__net_constant.museg3))
            {
                ls_ret = of_getartikelmg3(as_mandant,al_art,as_kmpfromconfig);
            }
            else
            {
                ls_ret = of_getartikelmuse(as_mandant,al_art,as_kmpfromconfig);
            }

            return ls_ret;
        }

        /// <summary>
        /// Builds the g3-layout article document. It has the same client check, prefix handling,
        /// price logic and error path as of_getartikelmuse. It adds more article fields, writes
        /// many flags through of_writenullasminusone_3_555987332 and uses the g3 helpers for
        /// product groups, generics, active ingredients, texts and house descriptions.
        /// </summary>
        public virtual Sybase.PowerBuilder.PBString of_getartikelmg3([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_mandant, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_art, [Sybase.PowerBuilder.PBReadOnlyAttribute][Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_kmpfromconfig)
        {
            // A 1-based lookup array that maps typunimed 1, 2 and 3 to the texts written as
            // ArtMedikationseinheit.
            Sybase.PowerBuilder.PBArray la_typunimed = (Sybase.PowerBuilder.PBUnboundedStringArray)((Sybase.PowerBuilder.PBArray)new Sybase.PowerBuilder.PBBoundedStringArray(new Sybase.PowerBuilder.PBArray.ArrayBounds(new int[]{1,3},false),new Sybase.PowerBuilder.PBString[]{new Sybase.PowerBuilder.PBString("ohneBezug"),new Sybase.PowerBuilder.PBString("absolut"),new Sybase.PowerBuilder.PBString("relativ")})).ToUnbounded(typeof(Sybase.PowerBuilder.PBString));
            Sybase.PowerBuilder.PBAny lany_null = Sybase.PowerBuilder.PBAny.DefaultValue;
Sybase.PowerBuilder.PBBoolean lb_mandant = new Sybase.PowerBuilder.PBBoolean(true);Sybase.PowerBuilder.PBBoolean lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean();Sybase.PowerBuilder.PBBoolean lb_ohnepraefix = new Sybase.PowerBuilder.PBBoolean();
Sybase.PowerBuilder.PBDouble ld_verfuegbar = Sybase.PowerBuilder.PBDouble.DefaultValue;Sybase.PowerBuilder.PBDouble ld_preis = Sybase.PowerBuilder.PBDouble.DefaultValue;Sybase.PowerBuilder.PBDouble ld_lagstat = Sybase.PowerBuilder.PBDouble.DefaultValue;
Sybase.PowerBuilder.PBLong ll_mze = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_idx = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_ix = Sybase.PowerBuilder.PBLong.DefaultValue;
Sybase.PowerBuilder.PBLong ll_ret = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBLong ll_tranref = Sybase.PowerBuilder.PBLong.DefaultValue;Sybase.PowerBuilder.PBString ls_pfkrefuelle = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_pfkzuweisung = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_ret = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_del = Sybase.PowerBuilder.PBString.DefaultValue;Sybase.PowerBuilder.PBString ls_typ = Sybase.PowerBuilder.PBString.DefaultValue;
Sybase.PowerBuilder.PBString ls_val = Sybase.PowerBuilder.PBString.DefaultValue;
c__ds_mwi_s1000art ds_artikel = (c__ds_mwi_s1000art)null;c__ds_mwi_base ds_tmp = (c__ds_mwi_base)null;
c__ds_mwi_base_artikelbeweg ds_beweg = (c__ds_mwi_base_artikelbeweg)null;
c__n_net_xml ln_xmlwriter = (c__n_net_xml)null;c__n_mwi_conversionsrv ln_conversion = (c__n_mwi_conversionsrv)null;c__n_mwi_stringsrv ln_stringsrv = (c__n_mwi_stringsrv)null;
c__n_mwi_clientmgr ln_clientmgr = (c__n_mwi_clientmgr)null;c__n_mwi_dddwmgr ln_dddw = (c__n_mwi_dddwmgr)null;


            ln_dddw = (c__n_mwi_dddwmgr)(c__n_sys_dddwmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr());
            ln_conversion = (c__n_mwi_conversionsrv)(c__n_sys_conversionsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getconversionsrv());
            ln_stringsrv = (c__n_mwi_stringsrv)(c__n_sys_stringsrv)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv());

            ds_artikel = ln_dddw.of_gets1000art();
            ds_artikel.Reset();

            ln_clientmgr = (c__n_mwi_clientmgr)(c__n_sys_clientmgr)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getclientmgr());

            ll_mze = ln_clientmgr.of_getclientid(as_mandant);
            if ((bool)(ll_mze == c__const.error))
            {
                lb_mandant = new Sybase.PowerBuilder.PBBoolean(false);
                ls_ret = (Sybase.PowerBuilder.PBString)"Kein Mandant";
            }
            else
            {
                ln_clientmgr.of_setactiveclient(ln_clientmgr.of_getclientmatchcode(ll_mze));
            }

            // As in the MUSE builder, ue_reset runs after the client switch and before the
            // parameter read. This builder reads only the "without prefix" parameter, not the MUSE
            // article parameter.
            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().ue_reset();

            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getparametermgr().of_getparm(c__mwi_parm.sect_muse,c__mwi_parm.parm_artnumohnepraefix, ref ls_val);

            lb_ohnepraefix = ls_val == (Sybase.PowerBuilder.PBString)"1";

            ln_xmlwriter = (c__n_net_xml)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("n_net_xml")));
            if ((bool)lb_mandant)
            {
                ll_ix = ds_artikel.of_getartikel(al_art,ll_mze);

                if ((bool)(ll_ix > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                {
                    ds_beweg = ((c__ds_mwi_base_artikelbeweg)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base_artikelbeweg"),new Sybase.PowerBuilder.PBString(""))));

                    ln_xmlwriter.of_initxml(c__const.ok,(Sybase.PowerBuilder.PBString)"");

                    ln_xmlwriter.of_opendataelement();

                    ln_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Artikel");

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"interne_Artikelnummer",al_art);


                    if ((bool)lb_ohnepraefix)
                    {
                        ls_typ = c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_datetimetodbstring(Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

                        ds_tmp = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_s9006arn"),new Sybase.PowerBuilder.PBString(""))));

                        ds_tmp.of_retrievewhere((Sybase.PowerBuilder.PBString)"MZE = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ln_clientmgr.of_getclientid())+(Sybase.PowerBuilder.PBString)" AND DATF <= "+(Sybase.PowerBuilder.PBString)ls_typ+(Sybase.PowerBuilder.PBString)" AND DATT >= "+(Sybase.PowerBuilder.PBString)ls_typ);


                        if ((bool)(ds_tmp.RowCount() == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)))
                        {
                            ls_pfkrefuelle = ds_tmp.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("PREFIX"));
                        }
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_tmp);
                    }

                    ls_del = Sybase.PowerBuilder.PBSystemFunctions.Trim(ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artnum")));


                    if ((bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(ls_del))
                    {
                        if ((bool)lb_ohnepraefix)
                        {
                            // Same prefix rule as the MUSE builder. For example, prefix "AB" and
                            // artnum "AB00123" give "123", and a number without the prefix keeps
                            // its leading zeros.
                            if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_del,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_pfkrefuelle)) == (Sybase.PowerBuilder.PBString)ls_pfkrefuelle))
                            {
                                ls_del = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_del,Sybase.PowerBuilder.PBSystemFunctions.Len(ls_pfkrefuelle) + (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));

                                while ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_del,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBString)"0"))
                                {
                                    ls_del = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_del,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                                }
                            }
                        }
                    }
                    else
                    {
                        ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("art")));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"externe_Artikelnummer",ls_del);


                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelbezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artbez")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikelcode",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("artcod")));

                    // The g3 layout also sends the long name s1000art_desxxl and the product
                    // description s1000art_txtxxl. It writes no Bezeichnung element.
                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Artikellangname",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1000art_desxxl")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Produktbeschreibung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1000art_txtxxl")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Grundeinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("uni")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Abgabeeinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_uniabg")));

                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_Abgabeeinheit",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lagfakabg")));

                    // The article status key comes from s1005arm_sta here, while the MUSE builder
                    // uses s6140sta_mat.
                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Artikelstatus",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_sta")));


                    ln_clientmgr.of_getclientcolumnvalue(ln_clientmgr.of_getclientid(),(Sybase.PowerBuilder.PBString)"MUSEPREIS", ref lany_null);

                    // The base-unit price follows the same MUSEPREIS rule as the MUSE builder. The
                    // client column must be 2 and a movement row must exist.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(Sybase.PowerBuilder.PBSystemFunctions.Long(lany_null) == (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2)));
                    if (!lb_ommitted1)
                    {
                        ll_idx = ds_beweg.of_getartikbeweg(al_art,ll_mze);

                        if ((bool)(ll_idx > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)))
                        {
                            ld_lagstat = ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s6140sta_lagstat"));

                            if ((bool)(ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.lagerartikel_0 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_zu_loeschen_91 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_zu_sperren_92))
                            {
                                if ((bool)ln_dddw.of_gets6800gsp().of_isnewcur_touse(Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today())))
                                {
                                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdpnew")),new Sybase.PowerBuilder.PBInt(4)) != new Sybase.PowerBuilder.PBDecimal(0)))
                                    {
                                        ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdpnew"));
                                    }
                                }
                                else
                                {
                                    if ((bool)(Sybase.PowerBuilder.PBSystemFunctions.Round((Sybase.PowerBuilder.PBDecimal)ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdp")),new Sybase.PowerBuilder.PBInt(4)) != new Sybase.PowerBuilder.PBDecimal(0)))
                                    {
                                        ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("gdp"));
                                    }
                                }
                            }
                            else if ((bool)(ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.durchlaeufer_10 || ld_lagstat == (Sybase.PowerBuilder.PBDouble)c__mwi_lagerstatus.auslart_910))
                            {
                                ld_preis = ds_beweg.GetItemNumber(ll_idx,new Sybase.PowerBuilder.PBString("lek"));
                            }
                        }
                    }

                    if ((bool)(ld_preis != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)))
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Preis_Grundeinheit",ld_preis);
                    }

                    ld_preis = of_get_endpreis_ge(ds_artikel,ll_ix);

                    if ((bool)(ld_preis != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)))
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Endpreis_GE_inkl",ld_preis);
                    }

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Patientenbezug",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_patzuo")));

                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Hoechstabgabemenge",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_hoeabg")));


                    // Same Abgabegruppe format as the MUSE builder: "" when the first amount is
                    // empty, otherwise six amounts with "." as decimal separator joined by ",".
                    for (ll_idx = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1); (bool)(ll_idx <= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3)); ll_idx = ll_idx + (Sybase.PowerBuilder.PBLong)1)
                    {
                        ld_verfuegbar = ds_artikel.GetItemNumber(ll_ix,(Sybase.PowerBuilder.PBString)"s1005arm_AbgMge1G"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx));

                        if ((bool)ln_conversion.of_isempty(ld_verfuegbar))
                        {
                            ls_typ = new Sybase.PowerBuilder.PBString("");
                        }
                        else
                        {
                            ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ld_verfuegbar,(Sybase.PowerBuilder.PBString)"#0.00");

                            ls_del = ln_stringsrv.of_globalreplace(ls_del,c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(),(Sybase.PowerBuilder.PBString)".");

                            ls_typ = ls_del;

                            for (ll_ret = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2); (bool)(ll_ret <= (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(6)); ll_ret = ll_ret + (Sybase.PowerBuilder.PBLong)1)
                            {
                                ld_verfuegbar = ds_artikel.GetItemNumber(ll_ix,(Sybase.PowerBuilder.PBString)"s1005arm_AbgMge"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_ret)+(Sybase.PowerBuilder.PBString)"G"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx));

                                if ((bool)ln_conversion.of_isempty(ld_verfuegbar))
                                {
                                    ld_verfuegbar = (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0);
                                }

                                ls_del = Sybase.PowerBuilder.PBSystemFunctions.String(ld_verfuegbar,(Sybase.PowerBuilder.PBString)"#0.00");

                                ls_del = ln_stringsrv.of_globalreplace(ls_del,c__sqdataserviceamor3.GetCurrentApplication().gsrv.platform.of_getdecimalseparator(),(Sybase.PowerBuilder.PBString)".");

                                ls_typ = ls_typ + (Sybase.PowerBuilder.PBString)","+(Sybase.PowerBuilder.PBString)ls_del;
                            }
                        }

                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Abgabegruppe"+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ll_idx),ls_typ);
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Hinweistext",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("txt")));

                    // The supply-shortage flag and its text are sent as they are in the article
                    // row, with no null handling.
                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Lieferengpass",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lieferengpassaktiv")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"HinweistextLieferengpass",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lieferengpasstxt")));


                    if ((bool)(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("tfgzuo")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1)))
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Dokumentation",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(3));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Dokumentation",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_chaaus")));
                    }

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("btm")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1) | ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("sucht")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(1)));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"BTM",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"BTM",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                    }


                    // Seriennummernpflicht is 1 only when s1005arm_sernrpfl equals 2. Every other
                    // value gives 0.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_sernrpfl")) == (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(2)));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Seriennummernpflicht",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Seriennummernpflicht",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0));
                    }

                    // Schluessel_Hauptlieferant is written only when s1005arm_lie is not null.
                    // Unlike Medikation, there is no -1 placeholder, so the element can be
                    // missing.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lie"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Schluessel_Hauptlieferant",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_lie")));
                    }

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_mediart"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Medikation",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_mediart")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Medikation",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_extkom"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"extern_Kommissionieren",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_extkom")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"extern_Kommissionieren",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }

                    // fakunimed is written as a long element, right before the medication unit key
                    // and factor.
                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Menge_Medikationseinheit",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("fakunimed")));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Schluessel_Medikationseinheit",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("uniapp")));

                    ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_Medikationseinheit",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("lagfakapp")));

                    // A typunimed that is null or outside 1 to 3 is sent as an empty element.
                    ll_ret = (Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("typunimed"));
                    if ((bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ll_ret) && (bool)(ll_ret >= (Sybase.PowerBuilder.PBLong)1) && (bool)(ll_ret <= (Sybase.PowerBuilder.PBLong)3))
                    {
                        // PowerBuilder arrays are 1-based here, so ll_ret indexes la_typunimed
                        // directly. For example, typunimed 2 is written as "absolut".
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"ArtMedikationseinheit",(Sybase.PowerBuilder.PBString)la_typunimed[ll_ret]);
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"ArtMedikationseinheit",new Sybase.PowerBuilder.PBString(""));
                    }

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Patiententeilbarkeit",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1000art_teilbarpat")));

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"InternationalerFreiname",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("intfreiname")));


                    // Dosisgleiche_Teilbarkeit is written only when teilbardos is not null, and is
                    // left out otherwise.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("teilbardos"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Dosisgleiche_Teilbarkeit",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("teilbardos")));
                    }


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("einnahme"))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Einnahme",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("einnahme")));
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Einnahme",(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung_Darreichungsform",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("apl")));

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Loeschkennzeichen",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("loe")));


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(!Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemDateTime(ll_ix,new Sybase.PowerBuilder.PBString("datloe"))) & ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("loe")) != (Sybase.PowerBuilder.PBDouble)new Sybase.PowerBuilder.PBInt(0)));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementdatetime((Sybase.PowerBuilder.PBString)"Loeschdatum",ds_artikel.GetItemDateTime(ll_ix,new Sybase.PowerBuilder.PBString("datloe")));
                    }

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"Artikelnummer_Folgeartikel",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_artfolg")));

                    // Date() keeps only the date part of s1005arm_datffolg, which is then written
                    // with the writer's date method.
                    ln_xmlwriter.of_writeelementdate((Sybase.PowerBuilder.PBString)"Folgeartikel_gueltig_ab",Sybase.PowerBuilder.PBSystemFunctions.Date((Sybase.PowerBuilder.PBAny)ds_artikel.GetItemDateTime(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_datffolg"))));

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Zusatzbezeichnung",ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("zusbez")));

                    ln_xmlwriter.of_writeelementlong((Sybase.PowerBuilder.PBString)"DokumentationZusatzentgelt",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("ZgBer")));

                    // DokumentationNUB and the flags below go through
                    // of_writenullasminusone_3_555987332, so a null column is written as -1
                    // instead of being left out.
                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"DokumentationNUB",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("nubber")));

                    ls_pfkzuweisung = ds_artikel.GetItemString(ll_ix,new Sybase.PowerBuilder.PBString("PznBezug"));

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(Sybase.PowerBuilder.PBSystemFunctions.Left(ls_pfkzuweisung,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1)) == (Sybase.PowerBuilder.PBString)"-"));
                    if (!lb_ommitted1)
                    {
                        ls_pfkzuweisung = Sybase.PowerBuilder.PBSystemFunctions.Mid(ls_pfkzuweisung,(Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(2));
                    }

                    ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"PZNBezug",ls_pfkzuweisung);


                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)ln_stringsrv.of_isempty(ls_pfkzuweisung));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_PZNBezug",(Sybase.PowerBuilder.PBString)"");
                    }
                    else
                    {
                        ln_xmlwriter.of_writeelementdouble((Sybase.PowerBuilder.PBString)"Faktor_Grundeinheit_PZNBezug",ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("LagfakPzn")));
                    }


                    // Each of these flags is read as a long and written under its element name. A
                    // null value becomes -1, which the receiver can tell apart from 0.
                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Rezeptpflicht",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("rezpfl")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Chefarzt",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("cav")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"TFG",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("tfgzuo")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Importarzneimittel",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1000art_impart")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Notfallartikel",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_notfall")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Unit-Dose-Artikel",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_unitdoseart")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Chef-Oberarzt",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_cav")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Etikettendruck-eMedikation",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_medietikett")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Kommissionierautomat",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_komaut")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"BtM-Buch",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_btmbuch")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"TFG-Doku",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_tfgdoku")));

                    of_writenullasminusone_3_555987332<c__n_net_xml>(ref ln_xmlwriter,(Sybase.PowerBuilder.PBString)"Importkartei",(Sybase.PowerBuilder.PBLong)ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("s1005arm_impart")));



                    of_filllieferant(al_art,ll_mze,ln_xmlwriter);

                    ll_ret = ds_artikel.of_getkontencode(al_art,Sybase.PowerBuilder.PBSystemFunctions.DateTime((Sybase.PowerBuilder.PBAny)Sybase.PowerBuilder.PBSystemFunctions.Today()));

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ll_ret != c__const.error));
                    if (!lb_ommitted1)
                    {
                        of_fillkostenart(al_art,ll_mze,ll_ret,ln_xmlwriter);
                    }

                    // The g3 layout writes all product group types through of_fillwarengruppeng3,
                    // so the MUSEWGRT and MUSEIGRT client columns are not read here.
                    of_fillwarengruppeng3(al_art,ln_xmlwriter);


                    of_fillgenerikag3(al_art,ln_xmlwriter);


                    of_fillwirkstoffg3(al_art,ln_xmlwriter);


                    // Unlike the MUSE layout, Lagerbedingung is written only when the text form of
                    // LBD is not empty, so an article without a storage condition has no such
                    // element.
                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(Sybase.PowerBuilder.PBSystemFunctions.String(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("LBD")))));
                    if (!lb_ommitted1)
                    {
                        ln_xmlwriter.of_writestartelement((Sybase.PowerBuilder.PBString)"Lagerbedingung");

                        ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Kurzbezeichnung",(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(ds_artikel.GetItemNumber(ll_ix,new Sybase.PowerBuilder.PBString("LBD"))));

                        ln_xmlwriter.of_writeendelement();
                    }


                    of_fillhersteller(al_art,ln_xmlwriter);


                    // The texts come from the text table through of_fillzusatztextg3 instead of
                    // the line-split article text of the MUSE layout.
                    of_fillzusatztextg3(al_art,ll_mze,ln_xmlwriter);


                    of_fillhausartikelbezeichnungg3(al_art,ll_mze,ln_xmlwriter,as_kmpfromconfig);
                    // Same column probe and transaction handling as in the MUSE builder.
                    // Wirkstoffbezug is added only when the column can be selected and a row
                    // exists.
                    ll_tranref = (Sybase.PowerBuilder.PBLong)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_start((Sybase.PowerBuilder.PBString)"Prüfen, ob die Spalte S1000ART.WIRKSTOFFBEZUG existiert",c__ta.read);

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_execute((Sybase.PowerBuilder.PBString)"SELECT WIRKSTOFFBEZUG FROM S1000ART WHERE 1=2",new Sybase.PowerBuilder.PBBoolean(false)));
                    if (!lb_ommitted1)
                    {
                        ds_tmp = ((c__ds_mwi_base)(Sybase.PowerBuilder.PBPowerObject)Sybase.PowerBuilder.PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this,new Sybase.PowerBuilder.PBString("ds_mwi_base"), new Sybase.PowerBuilder.PBString("d_mwi_wirkstoffbezug"),new Sybase.PowerBuilder.PBString(""))));

                        lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ds_tmp.of_retrievewhere((Sybase.PowerBuilder.PBString)"ART = "+(Sybase.PowerBuilder.PBString)Sybase.PowerBuilder.PBSystemFunctions.String(al_art)) > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)));
                        if (!lb_ommitted1)
                        {
                            ln_xmlwriter.of_writeelementstring((Sybase.PowerBuilder.PBString)"Wirkstoffbezug",ds_tmp.GetItemString((Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(1),new Sybase.PowerBuilder.PBString("wirkstoffbezug")));
                        }
                        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_tmp);
                    }

                    lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)(ll_tranref > (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(0)));
                    if (!lb_ommitted1)
                    {
                        c__sqdataserviceamor3.GetCurrentApplication().sqlca.of_finish((Sybase.PowerBuilder.PBInt)ll_tranref,c__const.ok);
                    }


                    of_fillbarcodes(al_art,ln_xmlwriter);

                    ln_xmlwriter.of_writeendelement();
                    ls_ret = ln_xmlwriter.of_finishxml();

                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ds_beweg);
                }
                else
                {
                    ls_ret = new Sybase.PowerBuilder.PBString("Artikel nicht gefunden");
                    lb_mandant = new Sybase.PowerBuilder.PBBoolean(false);
                }
            }

            lb_ommitted1 = new Sybase.PowerBuilder.PBBoolean(!(bool)!lb_mandant);
            if (!lb_ommitted1)
            {
                // On either failure, the message in ls_ret is wrapped by of_geterrorxml, as in the
                // MUSE builder.
                ls_ret = ln_xmlwriter.of_geterrorxml(ls_ret);
            }

            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ln_xmlwriter);

            return ls_ret;
        }

        /// <summary>
        /// Writes al_value as a long element named as_element and replaces null with -1 first.
        /// al_value is passed by value, so the caller's variable is not changed. The writer is
        /// taken by reference through a type parameter limited to c__n_net_xml.
        /// </summary>
        public virtual void of_writenullasminusone_3_555987332<T0>([Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Reference)] ref T0 an_xmlwriter, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBString as_element, [Sybase.PowerBuilder.PBArgumentAttribute(Sybase.PowerBuilder.PBArgumentType.Value)] Sybase.PowerBuilder.PBLong al_value) where T0 : c__n_net_xml
        {
            // Only null is replaced. A real value of 0 or a negative value is written as it is.
            if ((bool)Sybase.PowerBuilder.PBSystemFunctions.IsNull((Sybase.PowerBuilder.PBAny)al_value))
            {
                al_value = (Sybase.PowerBuilder.PBLong)new Sybase.PowerBuilder.PBInt(-1);
            }

            an_xmlwriter.of_writeelementlong(as_element,al_value);
        }
        /// <summary>
        /// The create and destroy event handlers only pass on to c__n_sys and add no work of their
        /// own.
        /// </summary>
        [Sybase.PowerBuilder.PBEventAttribute("create")]
        public override void create()
        {
            base.create();
        }
        [Sybase.PowerBuilder.PBEventAttribute("destroy")]
        public override void destroy()
        {
            base.destroy();
        }

        /// <summary>
        /// Copies aa_values into a new unbounded any array with AssignFrom and then calls
        /// of_createinclause_4_1875022546 on the array service passed in as this__object with that
        /// copy. The caller's array is therefore not the one handed on.
        /// </summary>
        public Sybase.PowerBuilder.PBString of_createinclause_4_18750225461170681902(c__n_sys_arraysrv this__object, Sybase.PowerBuilder.PBString as_col, Sybase.PowerBuilder.PBArray aa_values, Sybase.PowerBuilder.PBInt ai_coltype, Sybase.PowerBuilder.PBInt ai_intlen)
        {
            Sybase.PowerBuilder.PBArray la_values = new Sybase.PowerBuilder.PBUnboundedAnyArray();
            la_values.AssignFrom(aa_values);

            Sybase.PowerBuilder.PBString ls_ret = this__object.of_createinclause_4_1875022546(as_col,la_values,ai_coltype,ai_intlen);

            return ls_ret;
        }
        /// <summary>
        /// The constructor runs _init to set up the PowerBuilder object state.
        /// </summary>
        public c__n_net_artikel()
        {
            this._init();
        }

        /// <summary>
        /// Converts a PowerBuilder any value to this class. An unbounded any array is loaded into a
        /// new instance through FromUnboundedAnyArray and gives null unless that call returns a
        /// positive value. Any other value is cast directly, so a value of another type raises the
        /// usual InvalidCastException.
        /// </summary>
        public static explicit operator c__n_net_artikel(Sybase.PowerBuilder.PBAny v)
        {
            Sybase.PowerBuilder.PBUnboundedAnyArray pb_ole_array;
            c__n_net_artikel local_net_artikel;
            if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
            {
                pb_ole_array = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
                local_net_artikel = new c__n_net_artikel();

                // A positive result from FromUnboundedAnyArray means the array was loaded, and the
                // new instance is returned. Any other result gives null instead of a partly filled
                // object.
                if ((bool)(local_net_artikel.FromUnboundedAnyArray(pb_ole_array) > 0))
                {
                    return local_net_artikel;
                }
                else
                {
                    return null;
                }
            }
            else
            {
                return (c__n_net_artikel)v.Value;
            }
        }
    }
}
