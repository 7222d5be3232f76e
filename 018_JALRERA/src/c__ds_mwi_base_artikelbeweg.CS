using Sybase.PowerBuilder;

[PBFieldInfoCollectionAttribute(new object[] { "DataObject", "d_mwi_s2007abw", typeof(PBString) })]
internal class c__ds_mwi_base_artikelbeweg : c__ds_mwi_base
{
    protected PBBoolean ib_retrievewhennotfound = new PBBoolean(true);

    public virtual PBInt ds_mwi_base_artikelbeweg()
    {
        return (PBInt)c__const.ok;
    }

    public virtual PBLong of_getartikbeweg(PBLong al_art, PBLong al_mze)
    {
        PBLong ll_rows = PBLong.DefaultValue;
        PBLong ll_found = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

        ls_find = new PBString(" ART = ") + PBSystemFunctions.String((PBAny)al_art) + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
        ls_where = new PBString(" S2007ABW.ART = ") + PBSystemFunctions.String((PBAny)al_art);

        ll_rows = RowCount();
        if ((bool)(ll_rows >= (PBLong)1))
        {
            ll_found = Find(ls_find, (PBLong)1, ll_rows);
        }

        if ((bool)ib_retrievewhennotfound && (bool)(ll_found < (PBLong)1))
        {
            of_parse_1_2113381388(ref lnv_sqlattrib);
            ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend(1)]).s_where = ls_where + new PBString(" AND S2007ABW.MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
            of_assemble_1_2113381388(lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            ll_rows = of_retrieveandcommit(new PBString("Lesen Artikelbewegungsdaten"));
            ll_found = Find(ls_find, (PBLong)1, ll_rows);
        }
        return ll_found;
    }

    public virtual PBLong of_getartikbeweg(PBArray al_art, PBLong al_mze)
    {
        PBLong ll_rows = PBLong.DefaultValue;
        PBLong ll_count = PBLong.DefaultValue;
        PBLong ll_found = PBLong.DefaultValue;
        PBString ls_find = PBString.DefaultValue;
        PBString ls_where = PBString.DefaultValue;
        PBArray lnv_sqlattrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

        ll_count = PBSystemFunctions.UpperBound((PBAny)al_art);
        if ((bool)(ll_count == (PBLong)1))
        {
            ls_find = new PBString(" ART = ") + PBSystemFunctions.String((PBAny)(PBLong)al_art[(PBLong)1]) + new PBString(" AND MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
            ls_where = new PBString(" S2007ABW.ART = ") + PBSystemFunctions.String((PBAny)(PBLong)al_art[(PBLong)1]);
        }
        else
        {
            ls_where = new PBString(" S2007ABW.ART IN (");
            for (PBLong ll_idx = (PBLong)1; (bool)(ll_idx <= ll_count); ll_idx += (PBLong)1)
            {
                if ((bool)(ll_idx == (PBLong)1))
                {
                    ls_where += PBSystemFunctions.String((PBAny)(PBLong)al_art[ll_idx]);
                }
                else
                {
                    ls_where += new PBString(" ,") + PBSystemFunctions.String((PBAny)(PBLong)al_art[ll_idx]);
                }
            }
            ls_where += new PBString(" )");
        }

        if ((bool)(ll_count == (PBLong)1))
        {
            ll_rows = RowCount();
            if ((bool)(ll_rows >= (PBLong)1))
            {
                ll_found = Find(ls_find, (PBLong)1, ll_rows);
            }
        }

        if ((bool)ib_retrievewhennotfound && (bool)(ll_found < (PBLong)1))
        {
            of_parse_1_2113381388(ref lnv_sqlattrib);
            ((c__n_cst_sqlattrib)lnv_sqlattrib[lnv_sqlattrib.Extend(1)]).s_where = ls_where + new PBString(" AND S2007ABW.MZE = ") + PBSystemFunctions.String((PBAny)al_mze);
            of_assemble_1_2113381388(lnv_sqlattrib.ToUnbounded(typeof(c__n_cst_sqlattrib)));
            ll_rows = of_retrieveandcommit(new PBString("Lesen Artikelbewegungsdaten"));
            if ((bool)(ll_count == (PBLong)1))
            {
                ll_found = Find(ls_find, (PBLong)1, ll_rows);
            }
            else
            {
                ll_found = ll_rows;
            }
        }
        return ll_found;
    }

    public virtual void of_setibretrievewhennotfound(PBBoolean ab_value)
    {
        ib_retrievewhennotfound = ab_value;
    }

    // Returns integer
    public override PBInt ue_getparameter()
    {
        PBString ls_trans = PBString.DefaultValue;
        PBInt li_rc = PBInt.DefaultValue;
        if ((bool)((PBLong)c__sqdataserviceamor3.GetCurrentApplication().message.of_checkparameter(this, new PBString("string")) == c__const.ok))
        {
            ls_trans = (PBString)c__sqdataserviceamor3.GetCurrentApplication().message.of_getparameter(new PBInt(1));
            of_settransobject(ls_trans);
            of_resetbeforeretrieve(new PBBoolean(false));
            li_rc = (PBInt)c__const.ok;
        }
        else
        {
            li_rc = (PBInt)c__const.error;
        }
        return li_rc;
    }

    public c__ds_mwi_base_artikelbeweg()
    {
        _init();
    }
}
