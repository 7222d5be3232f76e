/*
 * Two lookup classes fetch one row by key and return it as a small XML string, and a third class
 * holds connection settings behind accessors. For each lookup, a datastore is created through the
 * current application's global object and filtered with a where clause. If any row comes back, the
 * first row is written out by a `c__n_net_xml` helper, which is then released. The datastore is
 * released on both branches. When nothing matches, the method returns `PBString.DefaultValue`.
 * Each class also defines an explicit conversion from `PBAny` that can rebuild an instance from an
 * unbounded any-array.
 */
using System;
using System.Runtime.CompilerServices;
using Sybase.PowerBuilder;

internal partial class c__n_net_indikationsgruppe : c__n_sys
{
    /// <summary>
    /// Looks up a row by `as_agp` and returns its `agp` and `des` columns as XML. The key has its
    /// single quotes doubled before it goes into the quoted where literal. For example, A'B becomes
    /// agp = 'A''B'.
    /// </summary>
    public virtual PBString of_getwarengruppe(PBString as_agp)
    {
        PBLong ll_row = PBLong.DefaultValue;

        PBString ls_ret = PBString.DefaultValue;

        c__ds_mwi_base lds_wagruppen = null;
        c__n_net_xml n_net_xml = null;

        // This datastore is built from the `d_mwi_s6031agp` data object. It is released near the
        // end of the method whether or not a row was found.
        lds_wagruppen = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6031agp"), new PBString("")));

        lds_wagruppen.of_retrievewhere(new PBString("agp = '") + of_escapequote(as_agp) + new PBString("'"));

        // `ll_row` is both the found flag and the row index. Only row 1 is read, even when several
        // rows match.
        if ((bool) (lds_wagruppen.RowCount() > new PBInt(0)))
        {
            ll_row = new PBLong(1);
        }
        else
        {
            ll_row = new PBLong(0);
        }

        if ((bool) (ll_row > new PBInt(0)))
        {
            // The XML helper is created only when a row exists, so it is destroyed inside this
            // branch.
            n_net_xml = (c__n_net_xml) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
            // The writer is initialised, a data element is opened, one `Indikationsgruppen`
            // element is written with two child strings and closed, and `of_finishxml` supplies
            // the returned text.
            n_net_xml.of_initxml(c__const.ok, new PBString(""));
            n_net_xml.of_opendataelement();
            n_net_xml.of_writestartelement(new PBString("Indikationsgruppen"));
            n_net_xml.of_writeelementstring(new PBString("Kurzbezeichnung"), lds_wagruppen.GetItemString(ll_row, new PBString("agp")));
            n_net_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_wagruppen.GetItemString(ll_row, new PBString("des")));
            n_net_xml.of_writeendelement();
            ls_ret = n_net_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_net_xml);
        }

        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_wagruppen);

        return ls_ret;
    }

    /// <summary>
    /// Returns the input unchanged when it or its string form is null. Otherwise every single quote
    /// is doubled, so a value like a'b becomes a''b and stays inside the surrounding quoted SQL
    /// literal.
    /// </summary>
    private static PBString of_escapequote(PBString as_value)
    {
        if (as_value == null)
        {
            return as_value;
        }

        string ls_value = as_value.ToString();
        if (ls_value == null)
        {
            return as_value;
        }

        return new PBString(ls_value.Replace("'", "''"));
    }

    /// <summary>
    /// Create and destroy only defer to `c__n_sys`. Unlike `c__n_net_kmp`, no constructor or
    /// destructor event is triggered here.
    /// </summary>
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

    public c__n_net_indikationsgruppe()
    {
        this._init();
    }

    /// <summary>
    /// An unbounded any-array is loaded into a fresh instance, which is returned only when
    /// `FromUnboundedAnyArray` reports a positive result, and null otherwise. Any other value is
    /// cast directly, so a value of an unrelated type throws `InvalidCastException`.
    /// </summary>
    public static explicit operator c__n_net_indikationsgruppe(PBAny v)
    {
        PBUnboundedAnyArray lpa;
        c__n_net_indikationsgruppe lproxy;

        if (v.Value is PBUnboundedAnyArray)
        {
            lpa = (PBUnboundedAnyArray) v.Value;

            lproxy = new c__n_net_indikationsgruppe();
            if (lproxy.FromUnboundedAnyArray(lpa) > 0)
            {
                return lproxy;
            }

            return null;
        }

        return (c__n_net_indikationsgruppe) v.Value;
    }
}

internal partial class c__n_net_kmp : PBNonVisualObject
{
    /// <summary>
    /// These are plain accessors over the public fields below. Only the server number and the
    /// description have setters. The other fields are public, so callers can write them directly.
    /// </summary>
    public virtual PBLong of_getsrv()
    {
        return this.il_srv;
    }

    public virtual PBLong of_getportmuse()
    {
        return this.il_portmuse;
    }

    public virtual void of_setsrv(PBLong al_srv)
    {
        this.il_srv = al_srv;
    }

    public virtual void of_setdes(PBString as_des)
    {
        this.is_des = as_des;
    }

    public virtual PBString of_getdes()
    {
        return this.is_des;
    }

    public virtual PBString of_geturlsrv()
    {
        return this.is_urlsrv;
    }

    public virtual PBString of_getlogid()
    {
        return this.is_logid;
    }

    public virtual PBString of_getlogpasscrypt()
    {
        return this.is_logpasscrypt;
    }

    public virtual PBString of_getlogidmuse()
    {
        return this.is_logidmuse;
    }

    public virtual PBString of_geturlmuse()
    {
        return this.is_urlmuse;
    }

    public virtual PBString of_getmusepwdcrypt()
    {
        return this.is_musepwdcrypt;
    }

    public virtual PBString of_getuserfile()
    {
        return this.is_userfile;
    }

    public virtual PBString of_getpwdfilecrypt()
    {
        return this.is_pwdfilecrypt;
    }

    public virtual PBString of_getfileping()
    {
        return this.is_fileping;
    }

    public virtual PBString of_getfilelogin()
    {
        return this.is_filelogin;
    }

    public virtual PBString of_getfiledoc()
    {
        return this.is_filedoc;
    }

    public virtual PBString of_getfilelogout()
    {
        return this.is_filelogout;
    }

    [PBEvent("create")]
    public override void create()
    {
        base.create();
        // The constructor event fires after base creation, and in destroy the destructor event
        // fires before base teardown. This lets handlers run while the base object is still set
        // up.
        this.TriggerEvent(new PBString("constructor"));
    }

    [PBEvent("destroy")]
    public override void destroy()
    {
        this.TriggerEvent(new PBString("destructor"));
        base.destroy();
    }

    public c__n_net_kmp()
    {
        // Every field starts at its `PB` default before `_init` runs.
        this.il_srv = PBLong.DefaultValue;
        this.il_portmuse = PBLong.DefaultValue;
        this.is_des = PBString.DefaultValue;
        this.is_urlsrv = PBString.DefaultValue;
        this.is_urlmuse = PBString.DefaultValue;
        this.is_logid = PBString.DefaultValue;
        this.is_logpasscrypt = PBString.DefaultValue;
        this.is_logidmuse = PBString.DefaultValue;
        this.is_musepwdcrypt = PBString.DefaultValue;
        this.is_userfile = PBString.DefaultValue;
        this.is_pwdfilecrypt = PBString.DefaultValue;
        this.is_fileping = PBString.DefaultValue;
        this.is_filelogin = PBString.DefaultValue;
        this.is_filedoc = PBString.DefaultValue;
        this.is_filelogout = PBString.DefaultValue;
        this._init();
    }

    public PBLong il_srv;
    public PBLong il_portmuse;
    public PBString is_des;
    public PBString is_urlsrv;
    public PBString is_urlmuse;
    public PBString is_logid;
    public PBString is_logpasscrypt;
    public PBString is_logidmuse;
    public PBString is_musepwdcrypt;
    public PBString is_userfile;
    public PBString is_pwdfilecrypt;
    public PBString is_fileping;
    public PBString is_filelogin;
    public PBString is_filedoc;
    public PBString is_filelogout;

    /// <summary>
    /// This conversion follows the same rule as in the other classes. An any-array payload is
    /// rebuilt via `FromUnboundedAnyArray`, with null when that fails, and any other value is cast
    /// directly.
    /// </summary>
    public static explicit operator c__n_net_kmp(PBAny v)
    {
        PBUnboundedAnyArray lpa;
        c__n_net_kmp lproxy;

        if (v.Value is PBUnboundedAnyArray)
        {
            lpa = (PBUnboundedAnyArray) v.Value;

            lproxy = new c__n_net_kmp();
            if (lproxy.FromUnboundedAnyArray(lpa) > 0)
            {
                return lproxy;
            }

            return null;
        }

        return (c__n_net_kmp) v.Value;
    }
}

internal partial class c__n_net_kostenart : c__n_sys
{
    /// <summary>
    /// Looks up a cost type by its numeric key and returns the key and description as XML. Because
    /// the key is a number, it is converted with `String` and left unquoted. For example, 12 yields
    /// the clause koa = 12.
    /// </summary>
    public virtual PBString of_getkostenart(PBLong al_koa)
    {
        PBLong ll_row = PBLong.DefaultValue;

        PBString ls_ret = PBString.DefaultValue;

        c__ds_mwi_base lds_wagruppen = null;
        c__n_net_xml n_net_xml = null;

        // The `d_mwi_s6500koa` data object backs this datastore. The datastore is destroyed at the
        // end on both branches.
        lds_wagruppen = (c__ds_mwi_base) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("ds_mwi_base"), new PBString("d_mwi_s6500koa"), new PBString("")));

        lds_wagruppen.of_retrievewhere(new PBString("koa = ") + PBSystemFunctions.String(al_koa));

        // As in the other lookup, only the first matching row is used, and `ll_row` doubles as the
        // row index.
        if ((bool) (lds_wagruppen.RowCount() > new PBInt(0)))
        {
            ll_row = new PBLong(1);
        }
        else
        {
            ll_row = new PBLong(0);
        }

        if ((bool) (ll_row > new PBInt(0)))
        {
            n_net_xml = (c__n_net_xml) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, new PBString("n_net_xml")));
            n_net_xml.of_initxml(c__const.ok, new PBString(""));
            n_net_xml.of_opendataelement();
            n_net_xml.of_writestartelement(new PBString("Kostenart"));
            // `Schluessel` is read back from the row's numeric `koa` column and turned into text,
            // so it reflects the stored value rather than the `al_koa` argument.
            n_net_xml.of_writeelementstring(new PBString("Schluessel"), PBSystemFunctions.String(lds_wagruppen.GetItemNumber(ll_row, new PBString("koa"))));
            n_net_xml.of_writeelementstring(new PBString("Bezeichnung"), lds_wagruppen.GetItemString(ll_row, new PBString("des")));
            n_net_xml.of_writeendelement();
            ls_ret = n_net_xml.of_finishxml();
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(n_net_xml);
        }

        // Releasing the datastore here, outside the branch, covers both the found and not-found
        // paths.
        c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_wagruppen);

        return ls_ret;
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

    public c__n_net_kostenart()
    {
        this._init();
    }

    public static explicit operator c__n_net_kostenart(PBAny v)
    {
        PBUnboundedAnyArray lpa;
        c__n_net_kostenart lproxy;

        if (v.Value is PBUnboundedAnyArray)
        {
            lpa = (PBUnboundedAnyArray) v.Value;

            lproxy = new c__n_net_kostenart();
            if (lproxy.FromUnboundedAnyArray(lpa) > 0)
            {
                return lproxy;
            }

            return null;
        }

        return (c__n_net_kostenart) v.Value;
    }
}
