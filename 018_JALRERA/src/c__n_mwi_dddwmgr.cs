/*
 * Keeps one cached PowerBuilder DataStore per lookup list and hands them to callers, loading many
 * of them from the database only when first requested. of_initds registers all but two of the
 * datastores through the inherited of_registerdatastore and stores each result in a protected
 * field, so it has to run before any getter, reload or ue_logonok override touches those fields.
 * Lazy getters pair a datastore with an ib_ flag: while the flag is false they call the matching
 * of_reload method, which retrieves, sets the dddw_fullyloaded status and for several lists sorts
 * by SORTSEQ ascending, then set the flag so later calls skip the database. of_reloadds refreshes
 * a fixed set of lists in one sweep without touching the flags, and the destructor event destroys
 * ids_s6800gsp and ids_s6199pzn through the global object before handing over to the base class.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Sybase.PowerBuilder;

/// <summary>
/// The class extends c__n_mwi_basedddwmgr, whose of_registerdatastore, _init and create, destroy,
/// constructor, destructor and ue_logonok members the code here calls or chains to.
/// </summary>
[PBGroup("n_mwi_dddwmgr", (PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins" +
"\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_mwi_dddwmgr : c__n_mwi_basedddwmgr
{
    // instance variables
    protected c__ds_mwi_s1000art ids_s1000art;

    /// <summary>
    /// Each ids_ field holds one lookup datastore. The constructor sets all of them to null, and
    /// of_initds fills every one except ids_s6199pzn and ids_s8041uni, which their own getters
    /// create on first use.
    /// </summary>
    protected c__ds_mwi_s1200lie ids_s1200lie;

    protected c__ds_mwi_s1207lrm ids_s1207lrm;

    protected c__ds_mwi_s1215lta ids_s1215lta;

    protected c__ds_mwi_s1400kdn ids_s1400kdn;
    protected c__ds_mwi_s1405kdl ids_s1405kdl;
    /// <summary>
    /// Declared with the general c__ds_sys_dddwdata type, as are ids_s8200srv, ids_s9006arn and
    /// ids_s6150vkz, so of_initds can assign the registration result to them without a cast;
    /// of_gets8200srv casts to the specific class on the way out instead.
    /// </summary>
    protected c__ds_sys_dddwdata ids_s6650adr;
    /// <summary>
    /// ids_s6670elb and ids_s6810bgs share the c__ds_mwi_dddwdata class and differ only in the
    /// dataobject of_initds registers for each.
    /// </summary>
    protected c__ds_mwi_dddwdata ids_s6670elb;
    protected c__ds_mwi_s6700mze ids_s6700mze;
    /// <summary>
    /// The sub and master s6700 datastores have no reload or lazy getter logic here; besides their
    /// plain getters, this class only forwards ue_logonok to them.
    /// </summary>
    protected c__ds_mwi_s6700submze ids_s6700submze;
    protected c__ds_mwi_s6700mastermze ids_s6700mastermze;
    protected c__ds_mwi_s6800gsp ids_s6800gsp;
    protected c__ds_mwi_dddwdata ids_s6810bgs;
    protected c__ds_mwi_s6600afs ids_s6600afs;
    protected c__ds_mwi_s6140sta ids_s6140sta;
    protected c__ds_mwi_s6145bst ids_s6145bst;
    /// <summary>
    /// Created by of_gets6199pzn through the application's global object rather than through
    /// of_registerdatastore, and released again with of_destroy in the destructor event.
    /// </summary>
    protected c__ds_mwi_s6199pzn ids_s6199pzn;
    protected c__ds_mwi_s6601afm ids_s6601afm;
    protected c__ds_mwi_s6610hau ids_s6610hau;
    protected c__ds_mwi_s6611ham ids_s6611ham;
    protected c__ds_sys_dddwdata ids_s8200srv;
    protected c__ds_mwi_x8023tax ids_x8023tax;
    protected c__ds_mwi_x8028tad ids_x8028tad;
    protected c__ds_mwi_s6525tna ids_s6525tna;
    protected c__ds_mwi_x8030cur ids_x8030cur;
    protected c__ds_mwi_x8031rat ids_x8031rat;
    protected c__ds_mwi_x8032pac ids_x8032pac;
    protected c__ds_mwi_x8033zks ids_x8033zks;
    protected c__ds_mwi_x8400uni ids_x8400uni;
    protected c__ds_mwi_x9055fib ids_x9055fib;
    protected c__ds_mwi_x8034eur ids_x8034eur;
    protected c__ds_mwi_s6031agp ids_s6031agp;
    /// <summary>
    /// Typed as c__ds_sys_base, and of_gets6030grt returns it with that type, so callers that need
    /// a more specific datastore class must cast it themselves.
    /// </summary>
    protected c__ds_sys_base ids_s6030grt;
    protected c__ds_sys_dddwdata ids_s9006arn;
    protected c__ds_mwi_s6770pat ids_s6770pat;
    protected c__ds_mwi_s1050cha ids_s1050cha;
    protected c__ds_sys_dddwdata ids_s6150vkz;
    protected c__ds_mwi_s6612prf ids_s6612prf;
    protected c__ds_mwi_s8040prf ids_s8040prf;
    /// <summary>
    /// Not registered by of_initds; of_gets8041uni registers it the first time it finds the field
    /// not valid, and it has no ib_ flag because nothing here retrieves it.
    /// </summary>
    protected c__ds_mwi_s8041uni ids_s8041uni;
    protected c__ds_mwi_s8205kfz ids_s8205kfz;
    protected c__ds_mwi_s6601prf ids_s6601prf;
    protected c__ds_mwi_s6611prf ids_s6611prf;
    protected c__ds_mwi_s6700prf ids_s6700prf;
    /// <summary>
    /// A PowerObject reference kept for callers through of_setpowerobject and of_getpowerobject; no
    /// other member of this class reads it.
    /// </summary>
    protected PBPowerObject ipo_object;
    /// <summary>
    /// Only stored by of_setdbupdaterunning and returned by of_isdbupdaterunning; no getter or
    /// reload here checks it before reaching the database.
    /// </summary>
    protected PBBoolean ib_dbupdate;
    /// <summary>
    /// Each ib_ flag records whether the lazy getter for the matching ids_ field has run its
    /// reload. Only that getter sets it to true and only the constructor resets it, so after the
    /// first getter call, rows are refreshed only through an explicit reload call or of_reloadds.
    /// </summary>
    protected PBBoolean ib_s6030grt;
    protected PBBoolean ib_s6140sta;
    protected PBBoolean ib_s6145bst;
    protected PBBoolean ib_s6600afs;
    protected PBBoolean ib_s6601afm;
    protected PBBoolean ib_s6610hau;
    protected PBBoolean ib_s6611ham;
    protected PBBoolean ib_s6700mze;
    protected PBBoolean ib_x8400uni;
    protected PBBoolean ib_s8200srv;
    protected PBBoolean ib_s8205kfz;
    protected PBBoolean ib_x8023tax;
    protected PBBoolean ib_x8028tad;
    protected PBBoolean ib_s6525tna;
    protected PBBoolean ib_x9055fib;
    protected PBBoolean ib_s6650adr;
    protected PBBoolean ib_x8030cur;
    protected PBBoolean ib_x8031rat;
    protected PBBoolean ib_x8032pac;
    protected PBBoolean ib_x8033zks;
    protected PBBoolean ib_x8034eur;
    protected PBBoolean ib_s9006arn;
    protected PBBoolean ib_s6150vkz;
    protected PBBoolean ib_s6612prf;
    protected PBBoolean ib_s8040prf;
    protected PBBoolean ib_s6670elb;
    protected PBBoolean ib_s6810bgs;

    /// <summary>
    /// Event handler named after the object; it loads nothing and just reports c__const.ok to the
    /// caller.
    /// </summary>
    [PBEvent("n_mwi_dddwmgr")]
    public virtual PBInt n_mwi_dddwmgr()
    {
        return c__const.ok;
    }


    /// <summary>
    /// Hands back the datastore registered in of_initds without any retrieve of its own, so its
    /// rows are whatever another caller loaded into it; before of_initds runs, the field is still
    /// null.
    /// </summary>
    public virtual c__ds_mwi_s1200lie of_gets1200lie()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1200lie");

        return ids_s1200lie;
    }


    /// <summary>
    /// Plain accessor with no load step: unlike the flagged getters, a first call does not touch
    /// the database.
    /// </summary>
    public virtual c__ds_mwi_s1215lta of_gets1215lta()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1215lta");

        return ids_s1215lta;
    }


    /// <summary>
    /// Lazy getter whose result is typed c__ds_sys_base; the first call fills the datastore through
    /// of_reloads6030grt and later calls return the same object.
    /// </summary>
    public virtual c__ds_sys_base of_gets6030grt()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6030grt");

        // The flag is set only after the reload returns, so an exception inside the reload leaves
        // it false and the next call retries. The row count the reload returns is ignored, so the
        // flag becomes true for any count, including zero or a negative value.
        if ((bool)!ib_s6030grt)
        {
            this.of_reloads6030grt();
            ib_s6030grt = new PBBoolean(true);
        }

        return ids_s6030grt;
    }


    /// <summary>
    /// Returns ids_s6031agp as registered; of_reloads6031agp exists but neither this getter nor
    /// of_reloadds calls it, so callers must load it themselves.
    /// </summary>
    public virtual c__ds_mwi_s6031agp of_gets6031agp()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6031agp");

        return ids_s6031agp;
    }


    /// <summary>
    /// Lazy getter: the first call reloads via of_reloads6140sta, which also sorts the rows, then
    /// sets ib_s6140sta so later calls go straight to the return.
    /// </summary>
    public virtual c__ds_mwi_s6140sta of_gets6140sta()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6140sta");

        if ((bool)!ib_s6140sta)
        {
            this.of_reloads6140sta();
            ib_s6140sta = new PBBoolean(true);
        }

        return ids_s6140sta;
    }


    /// <summary>
    /// Lazy getter for ids_s6145bst; its reload retrieves without sorting, so rows keep the order
    /// the retrieve produced.
    /// </summary>
    public virtual c__ds_mwi_s6145bst of_gets6145bst()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6145bst");

        if ((bool)!ib_s6145bst)
        {
            this.of_reloads6145bst();
            ib_s6145bst = new PBBoolean(true);
        }

        return ids_s6145bst;
    }


    /// <summary>
    /// Lazy getter for ids_s6525tna, loaded once on first call through of_reloads6525tna and then
    /// cached behind ib_s6525tna.
    /// </summary>
    public virtual c__ds_mwi_s6525tna of_gets6525tna()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6525tna");

        if ((bool)!ib_s6525tna)
        {
            this.of_reloads6525tna();
            ib_s6525tna = new PBBoolean(true);
        }

        return ids_s6525tna;
    }


    /// <summary>
    /// Lazy getter for ids_s6601afm; once ib_s6601afm is true, a fresh load needs a direct
    /// of_reloads6601afm call or of_reloadds.
    /// </summary>
    public virtual c__ds_mwi_s6601afm of_gets6601afm()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6601afm");

        if ((bool)!ib_s6601afm)
        {
            this.of_reloads6601afm();
            ib_s6601afm = new PBBoolean(true);
        }

        return ids_s6601afm;
    }


    /// <summary>
    /// Lazy getter for ids_s6610hau; its reload sorts by SORTSEQ ascending, so the first call
    /// returns the rows already ordered.
    /// </summary>
    public virtual c__ds_mwi_s6610hau of_gets6610hau()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6610hau");

        if ((bool)!ib_s6610hau)
        {
            this.of_reloads6610hau();
            ib_s6610hau = new PBBoolean(true);
        }

        return ids_s6610hau;
    }


    /// <summary>
    /// Lazy getter for ids_s6611ham, loaded on first call and cached afterwards behind ib_s6611ham.
    /// </summary>
    public virtual c__ds_mwi_s6611ham of_gets6611ham()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6611ham");

        if ((bool)!ib_s6611ham)
        {
            this.of_reloads6611ham();
            ib_s6611ham = new PBBoolean(true);
        }

        return ids_s6611ham;
    }


    /// <summary>
    /// Plain accessor for the master s6700 datastore; this class never retrieves it, it only
    /// forwards ue_logonok to it.
    /// </summary>
    public virtual c__ds_mwi_s6700mastermze of_gets6700mastermze()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6700mastermze");

        return ids_s6700mastermze;
    }


    /// <summary>
    /// Plain accessor for the sub s6700 datastore, which like the master one receives ue_logonok
    /// from this class but no retrieve.
    /// </summary>
    public virtual c__ds_mwi_s6700submze of_gets6700submze()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6700submze");

        return ids_s6700submze;
    }


    /// <summary>
    /// Lazy getter for ids_s6700mze; the first call's reload also fires the datastore's own
    /// ue_logonok after sorting.
    /// </summary>
    public virtual c__ds_mwi_s6700mze of_gets6700mze()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6700mze");

        if ((bool)!ib_s6700mze)
        {
            this.of_reloads6700mze();
            ib_s6700mze = new PBBoolean(true);
        }

        return ids_s6700mze;
    }


    /// <summary>
    /// Returns ids_s6800gsp with no retrieve; its rows come from of_reloads6800gsp or from
    /// of_retrieves6800gsp, which first adds a where condition.
    /// </summary>
    public virtual c__ds_mwi_s6800gsp of_gets6800gsp()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6800gsp");

        return ids_s6800gsp;
    }


    /// <summary>
    /// Lazy getter for ids_s9006arn, returned with the general c__ds_sys_dddwdata type it was
    /// registered with.
    /// </summary>
    public virtual c__ds_sys_dddwdata of_gets9006arn()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets9006arn");

        if ((bool)!ib_s9006arn)
        {
            this.of_reloads9006arn();
            ib_s9006arn = new PBBoolean(true);
        }

        return ids_s9006arn;
    }


    /// <summary>
    /// Lazy getter for ids_x8023tax; the first call retrieves and sorts by SORTSEQ, later calls
    /// reuse the loaded rows.
    /// </summary>
    public virtual c__ds_mwi_x8023tax of_getx8023tax()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8023tax");

        if ((bool)!ib_x8023tax)
        {
            this.of_reloadx8023tax();
            ib_x8023tax = new PBBoolean(true);
        }

        return ids_x8023tax;
    }


    /// <summary>
    /// Lazy getter for ids_x8028tad, loaded once through of_reloadx8028tad without a sort step.
    /// </summary>
    public virtual c__ds_mwi_x8028tad of_getx8028tad()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8028tad");

        if ((bool)!ib_x8028tad)
        {
            this.of_reloadx8028tad();
            ib_x8028tad = new PBBoolean(true);
        }

        return ids_x8028tad;
    }


    /// <summary>
    /// Lazy getter for ids_x8030cur; its reload sorts ascending by SORTSEQ after retrieving.
    /// </summary>
    public virtual c__ds_mwi_x8030cur of_getx8030cur()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8030cur");

        if ((bool)!ib_x8030cur)
        {
            this.of_reloadx8030cur();
            ib_x8030cur = new PBBoolean(true);
        }

        return ids_x8030cur;
    }


    /// <summary>
    /// Lazy getter for ids_x8031rat, loaded on first call and cached behind ib_x8031rat.
    /// </summary>
    public virtual c__ds_mwi_x8031rat of_getx8031rat()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8031rat");

        if ((bool)!ib_x8031rat)
        {
            this.of_reloadx8031rat();
            ib_x8031rat = new PBBoolean(true);
        }

        return ids_x8031rat;
    }


    /// <summary>
    /// Lazy getter for ids_x8032pac, cached behind ib_x8032pac after the first load.
    /// </summary>
    public virtual c__ds_mwi_x8032pac of_getx8032pac()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8032pac");

        if ((bool)!ib_x8032pac)
        {
            this.of_reloadx8032pac();
            ib_x8032pac = new PBBoolean(true);
        }

        return ids_x8032pac;
    }


    /// <summary>
    /// Lazy getter for ids_x8033zks; the reload it calls retrieves and then sorts by SORTSEQ.
    /// </summary>
    public virtual c__ds_mwi_x8033zks of_getx8033zks()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8033zks");

        if ((bool)!ib_x8033zks)
        {
            this.of_reloadx8033zks();
            ib_x8033zks = new PBBoolean(true);
        }

        return ids_x8033zks;
    }


    /// <summary>
    /// Lazy getter for ids_x8034eur, loaded once on first call through of_reloadx8034eur.
    /// </summary>
    public virtual c__ds_mwi_x8034eur of_getx8034eur()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8034eur");

        if ((bool)!ib_x8034eur)
        {
            this.of_reloadx8034eur();
            ib_x8034eur = new PBBoolean(true);
        }

        return ids_x8034eur;
    }


    /// <summary>
    /// Lazy getter for ids_x8400uni; the first call retrieves and sorts, later calls return the
    /// cached datastore.
    /// </summary>
    public virtual c__ds_mwi_x8400uni of_getx8400uni()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx8400uni");

        if ((bool)!ib_x8400uni)
        {
            this.of_reloadx8400uni();
            ib_x8400uni = new PBBoolean(true);
        }

        return ids_x8400uni;
    }


    /// <summary>
    /// Retrieves the list, marks it with the dddw_fullyloaded status and sorts it, returning the
    /// PBLong that of_retrieveandcommit gives back. Lazy getters ignore that value; direct callers
    /// can check it.
    /// </summary>
    public virtual PBLong of_reloads6140sta()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6140sta");
        PBLong ll_numrows = PBLong.DefaultValue;

        // of_retrieveandcommit receives a string naming the list; the datastore must already be
        // registered by of_initds or this call throws NullReferenceException.
        ll_numrows = ids_s6140sta.of_retrieveandcommit(
            new PBString("s6140sta") /*as any*/);

        // The status is set whatever the retrieve returned, so even a zero or negative result
        // leaves the datastore marked as fully loaded.
        ids_s6140sta.of_setdddwstatus(c__dw.dddw_fullyloaded);

        // SetSort only records the criterion, ascending on the SORTSEQ column; the Sort call below
        // applies it. A retrieve giving SORTSEQ values 3, 1, 2 ends up ordered 1, 2, 3.
        ids_s6140sta.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        // Sorting after every retrieve is needed because each reload replaces the rows in retrieve
        // order.
        ids_s6140sta.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6145bst and sets its fully loaded status without sorting, returning the
    /// retrieve result.
    /// </summary>
    public virtual PBLong of_reloads6145bst()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6145bst");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6145bst.of_retrieveandcommit(
            new PBString("s6145bst") /*as any*/);

        ids_s6145bst.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Same retrieve, status and SORTSEQ ascending sort sequence as of_reloads6140sta, applied to
    /// ids_s6600afs.
    /// </summary>
    public virtual PBLong of_reloads6600afs()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6600afs");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6600afs.of_retrieveandcommit(
            new PBString("s6600afs") /*as any*/);

        ids_s6600afs.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6600afs.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6600afs.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6601afm and marks it fully loaded; no sort is applied.
    /// </summary>
    public virtual PBLong of_reloads6601afm()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6601afm");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6601afm.of_retrieveandcommit(
            new PBString("s6601afm") /*as any*/);

        ids_s6601afm.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6610hau, marks it fully loaded, then sorts by SORTSEQ ascending.
    /// </summary>
    public virtual PBLong of_reloads6610hau()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6610hau");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6610hau.of_retrieveandcommit(
            new PBString("s6610hau") /*as any*/);

        ids_s6610hau.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6610hau.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6610hau.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves the generally typed ids_s6650adr and marks it fully loaded, with no sort.
    /// </summary>
    public virtual PBLong of_reloads6650adr()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6650adr");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6650adr.of_retrieveandcommit(
            new PBString("s6650adr") /*as any*/);

        ids_s6650adr.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Passes this method's own name string, held in ls_log, as the argument to
    /// of_retrieveandcommit, then marks the datastore fully loaded; this reload runs only when
    /// called directly, since of_reloadds does not include it.
    /// </summary>
    public virtual PBLong of_reloads6800gsp()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6800gsp");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6800gsp.of_retrieveandcommit((PBString)ls_log /*as PBAny*/);

        ids_s6800gsp.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Like of_reloads6800gsp it passes the ls_log method name to of_retrieveandcommit;
    /// of_gets8200srv and of_reloadds both reach the database through here.
    /// </summary>
    public virtual PBLong of_reloads8200srv()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads8200srv");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s8200srv.of_retrieveandcommit((PBString)ls_log /*as PBAny*/);

        ids_s8200srv.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8023tax, marks it fully loaded and sorts ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloadx8023tax()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8023tax");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8023tax.of_retrieveandcommit(
            new PBString("x8023tax") /*as any*/);

        ids_x8023tax.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_x8023tax.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_x8023tax.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8028tad and marks it fully loaded, keeping the retrieve order.
    /// </summary>
    public virtual PBLong of_reloadx8028tad()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8028tad");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8028tad.of_retrieveandcommit(
            new PBString("x8028tad") /*as any*/);

        ids_x8028tad.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8030cur, marks it fully loaded and sorts ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloadx8030cur()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8030cur");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8030cur.of_retrieveandcommit(
            new PBString("x8030cur") /*as any*/);

        ids_x8030cur.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_x8030cur.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_x8030cur.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8033zks, marks it fully loaded and sorts ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloadx8033zks()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8033zks");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8033zks.of_retrieveandcommit(
            new PBString("x8033zks") /*as any*/);

        ids_x8033zks.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_x8033zks.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_x8033zks.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8032pac and marks it fully loaded without sorting.
    /// </summary>
    public virtual PBLong of_reloadx8032pac()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8032pac");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8032pac.of_retrieveandcommit(
            new PBString("x8032pac") /*as any*/);

        ids_x8032pac.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8031rat and marks it fully loaded without sorting.
    /// </summary>
    public virtual PBLong of_reloadx8031rat()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8031rat");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8031rat.of_retrieveandcommit(
            new PBString("x8031rat") /*as any*/);

        ids_x8031rat.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8034eur and marks it fully loaded without sorting.
    /// </summary>
    public virtual PBLong of_reloadx8034eur()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8034eur");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8034eur.of_retrieveandcommit(
            new PBString("x8034eur") /*as any*/);

        ids_x8034eur.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x8400uni, marks it fully loaded and sorts ascending by SORTSEQ; of_reloadds
    /// calls it in its second group.
    /// </summary>
    public virtual PBLong of_reloadx8400uni()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8400uni");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x8400uni.of_retrieveandcommit(
            new PBString("x8400uni") /*as any*/);

        ids_x8400uni.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_x8400uni.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_x8400uni.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_x9055fib, marks it fully loaded and sorts ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloadx9055fib()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx9055fib");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_x9055fib.of_retrieveandcommit(
            new PBString("x9055fib") /*as any*/);

        ids_x9055fib.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_x9055fib.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_x9055fib.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Narrows ids_s6800gsp to the rows matching GSP = 0 before retrieving: it parses the
    /// datastore's SQL into c__n_cst_sqlattrib entries, adds one entry carrying that where text,
    /// reassembles, then retrieves. No fully loaded status or sort is set here.
    /// </summary>
    public virtual PBLong of_retrieves6800gsp()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Retrieves6800gsp");
        PBLong ll_numrows = PBLong.DefaultValue;

        PBArray l_attrib = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));

        // Fills l_attrib with the parsed SQL attributes; it is passed by ref because the parse
        // writes its result into the caller's array.
        of_parse_1_2113381388_1_ds_sys67915298(ids_s6800gsp, ref l_attrib);

        ((c__n_cst_sqlattrib)(l_attrib[l_attrib.Extend((int)(PBLong)new PBInt(1))
        ])).s_where = new PBString("GSP = 0");

        // The assembled string this wrapper returns is not used here; the retrieve below relies on
        // what of_assemble_1_2113381388 does to the datastore.
        of_assemble_1_2113381388_1_ds_426656963(ids_s6800gsp, l_attrib.ToUnbounded(typeof
        (c__n_cst_sqlattrib)));

        // Returns the retrieve result, so callers see the row count of the filtered retrieve.
        ll_numrows = ids_s6800gsp.of_retrieveandcommit(
            new PBString("S6800gsp") /*as any*/);

        return ll_numrows;
    }


    /// <summary>
    /// Returns ids_s1000art without loading it; of_initds registers it with a dataobject whose name
    /// does not follow the d_mwi_&lt;key&gt; pattern.
    /// </summary>
    public virtual c__ds_mwi_s1000art of_gets1000art()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1000art");

        return ids_s1000art;
    }


    /// <summary>
    /// Lazy getter for ids_s6600afs; the first call retrieves and sorts, then sets ib_s6600afs.
    /// </summary>
    public virtual c__ds_mwi_s6600afs of_gets6600afs()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6600afs");

        if ((bool)!ib_s6600afs)
        {
            this.of_reloads6600afs();
            ib_s6600afs = new PBBoolean(true);
        }

        return ids_s6600afs;
    }


    /// <summary>
    /// Plain accessor for ids_s1050cha; no reload exists in this class for it.
    /// </summary>
    public virtual c__ds_mwi_s1050cha of_gets1050cha()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1050cha");

        return ids_s1050cha;
    }


    /// <summary>
    /// Retrieves ids_s6031agp with the string argument shown, marks it fully loaded and sorts by
    /// SORTSEQ; not part of of_reloadds or of any lazy getter.
    /// </summary>
    public virtual PBLong of_reloads6031agp()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6031agp");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6031agp.of_retrieveandcommit(
            new PBString("s6140sta") /*as any*/);

        ids_s6031agp.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6031agp.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6031agp.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6525tna and marks it fully loaded, keeping retrieve order.
    /// </summary>
    public virtual PBLong of_reloads6525tna()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6525tna");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6525tna.of_retrieveandcommit(
            new PBString("s6525tna") /*as any*/);

        ids_s6525tna.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6611ham and marks it fully loaded, keeping retrieve order.
    /// </summary>
    public virtual PBLong of_reloads6611ham()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6611ham");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6611ham.of_retrieveandcommit(
            new PBString("s6611ham") /*as any*/);

        ids_s6611ham.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves, marks fully loaded and sorts ids_s6700mze like the other sorted lists, then fires
    /// the datastore's ue_logonok, so its logon handling runs again after every reload on top of
    /// the call from this class's ue_logonok event.
    /// </summary>
    public virtual PBLong of_reloads6700mze()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6700mze");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6700mze.of_retrieveandcommit(
            new PBString("s6700mze") /*as any*/);

        ids_s6700mze.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6700mze.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6700mze.Sort();

        ids_s6700mze.ue_logonok();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s9006arn and marks it fully loaded, keeping retrieve order.
    /// </summary>
    public virtual PBLong of_reloads9006arn()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads9006arn");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s9006arn.of_retrieveandcommit(
            new PBString("s9006arn") /*as any*/);

        ids_s9006arn.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Lazy getter for ids_s6650adr, returned with the general c__ds_sys_dddwdata type.
    /// </summary>
    public virtual c__ds_sys_dddwdata of_gets6650adr()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6650adr");

        if ((bool)!ib_s6650adr)
        {
            this.of_reloads6650adr();
            ib_s6650adr = new PBBoolean(true);
        }

        return ids_s6650adr;
    }


    /// <summary>
    /// Lazy getter for ids_s6150vkz; the first call loads it through of_reloads6150vkz and sets the
    /// flag.
    /// </summary>
    public virtual c__ds_sys_dddwdata of_gets6150vkz()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6150vkz");

        if ((bool)!ib_s6150vkz)
        {
            this.of_reloads6150vkz();
            ib_s6150vkz = new PBBoolean(true);
        }

        return ids_s6150vkz;
    }


    /// <summary>
    /// Retrieves ids_s6030grt and sorts it ascending by SORTSEQ; of_gets6030grt uses it for the
    /// first load and of_reloadds on every sweep.
    /// </summary>
    public virtual PBLong of_reloads6030grt()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6030grt");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6030grt.of_retrieveandcommit(
            new PBString("s6030grt") /*as any*/);

        ids_s6030grt.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6030grt.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6150vkz and marks it fully loaded, keeping retrieve order.
    /// </summary>
    public virtual PBLong of_reloads6150vkz()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6150vkz");
        PBLong ll_numrows = PBLong.DefaultValue;


        ll_numrows = ids_s6150vkz.of_retrieveandcommit(
            new PBString("s6150vkz") /*as any*/);


        ids_s6150vkz.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Plain accessor for ids_s1207lrm, returned as registered with no retrieve.
    /// </summary>
    public virtual c__ds_mwi_s1207lrm of_gets1207lrm()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1207lrm");

        return ids_s1207lrm;
    }


    /// <summary>
    /// Stores the reference as given, including null; of_getpowerobject returns the same reference.
    /// </summary>
    public virtual void of_setpowerobject(PBPowerObject apo_object)
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Setpowerobject");

        ipo_object = apo_object;
    }


    /// <summary>
    /// Returns the last reference passed to of_setpowerobject, or null if it was never called.
    /// </summary>
    public virtual PBPowerObject of_getpowerobject()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getpowerobject");

        return ipo_object;
    }


    /// <summary>
    /// Retrieves ids_s6612prf and marks it fully loaded without sorting.
    /// </summary>
    public virtual PBLong of_reloads6612prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads6612prf");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6612prf.of_retrieveandcommit(
            new PBString("s6612prf") /*as any*/);

        ids_s6612prf.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    /// <summary>
    /// Lazy getter for ids_s6612prf, loaded once through of_reloads6612prf.
    /// </summary>
    public virtual c__ds_mwi_s6612prf of_gets6612prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6612prf");

        if ((bool)!ib_s6612prf)
        {
            this.of_reloads6612prf();
            ib_s6612prf = new PBBoolean(true);
        }

        return ids_s6612prf;
    }


    /// <summary>
    /// Lazy getter for ids_s8040prf; its reload sorts by SORTSEQ after retrieving.
    /// </summary>
    public virtual c__ds_mwi_s8040prf of_gets8040prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets8040prf");

        if ((bool)!ib_s8040prf)
        {
            this.of_reloads8040prf();
            ib_s8040prf = new PBBoolean(true);
        }

        return ids_s8040prf;
    }


    /// <summary>
    /// Lazy getter for ids_s8205kfz, loaded once through of_reloads8205kfz and cached behind
    /// ib_s8205kfz.
    /// </summary>
    public virtual c__ds_mwi_s8205kfz of_gets8205kfz()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets8205kfz");

        if ((bool)!ib_s8205kfz)
        {
            this.of_reloads8205kfz();
            ib_s8205kfz = new PBBoolean(true);
        }

        return ids_s8205kfz;
    }


    /// <summary>
    /// Plain accessor for ids_s6601prf, which has no reload in this class.
    /// </summary>
    public virtual c__ds_mwi_s6601prf of_gets6601prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6601prf");

        return ids_s6601prf;
    }


    /// <summary>
    /// Plain accessor for ids_s6611prf, which has no reload in this class.
    /// </summary>
    public virtual c__ds_mwi_s6611prf of_gets6611prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6611prf");

        return ids_s6611prf;
    }


    /// <summary>
    /// Plain accessor for ids_s6700prf, which has no reload in this class.
    /// </summary>
    public virtual c__ds_mwi_s6700prf of_gets6700prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6700prf");

        return ids_s6700prf;
    }


    /// <summary>
    /// Retrieves ids_s8040prf and sorts it ascending by SORTSEQ before returning the retrieve
    /// result.
    /// </summary>
    public virtual PBLong of_reloads8040prf()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloads8040prf");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s8040prf.of_retrieveandcommit(
            new PBString("s8040prf") /*as any*/);

        ids_s8040prf.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s8040prf.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Creates the datastore on demand instead of loading rows: when the field is not a valid
    /// object it registers key s8041uni with its dataobject and class, then returns it without
    /// retrieving. Later calls find a valid object and return it directly.
    /// </summary>
    public virtual c__ds_mwi_s8041uni of_gets8041uni()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets8041uni");

        // IsValid also reports false when the field is null, which is its state from the
        // constructor until this first call.
        if ((bool)!PBSystemFunctions.IsValid(ids_s8041uni /*as any*/))
        {
            ids_s8041uni = (c__ds_mwi_s8041uni)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
                of_registerdatastore(
                new PBString("s8041uni") /*as any*/, new PBString("d_mwi_s8041uni") /*as any*/
                , new PBString("") /*as any*/, new PBString("ds_mwi_s8041uni") /*as any*/));
        }

        return ids_s8041uni;
    }


    /// <summary>
    /// Lazy getter for ids_x9055fib; the first call retrieves and sorts, later calls reuse the
    /// rows.
    /// </summary>
    public virtual c__ds_mwi_x9055fib of_getx9055fib()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Getx9055fib");

        if ((bool)!ib_x9055fib)
        {
            this.of_reloadx9055fib();
            ib_x9055fib = new PBBoolean(true);
        }

        return ids_x9055fib;
    }


    /// <summary>
    /// Plain accessor for ids_s6770pat, returned as registered with no retrieve.
    /// </summary>
    public virtual c__ds_mwi_s6770pat of_gets6770pat()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6770pat");

        return ids_s6770pat;
    }


    /// <summary>
    /// Creates ids_s6199pzn through the application's global of_create the first time the field is
    /// not valid, passing this object and an empty string, then returns it without retrieving. The
    /// destructor event destroys it.
    /// </summary>
    public virtual c__ds_sys_dddwdata of_gets6199pzn()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6150vkz");

        // Once created, the object stays valid until of_destroy, so later calls skip creation and
        // return the same instance.
        if ((bool)!PBSystemFunctions.IsValid(ids_s6199pzn /*as any*/))
        {
            ids_s6199pzn = (c__ds_mwi_s6199pzn)((PBPowerObject)PBSystemFunctions.PBCheckNull(
                c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(
                (PBPowerObject)this, new PBString("ds_mwi_s6199pzn") /*as any*/, (PBAny)
                ((PBAny)(new PBString("")))))) /*as any*/;
        }

        return ids_s6199pzn;
    }


    /// <summary>
    /// Plain accessor for ids_s1400kdn, returned as registered with no retrieve.
    /// </summary>
    public virtual c__ds_mwi_s1400kdn of_gets1400kdn()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1400kdn");

        return ids_s1400kdn;
    }


    /// <summary>
    /// Plain accessor for ids_s1405kdl, returned as registered with no retrieve.
    /// </summary>
    public virtual c__ds_mwi_s1405kdl of_gets1405kdl()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets1408kda");

        return ids_s1405kdl;
    }


    /// <summary>
    /// Refreshes a fixed set of lists in two groups, running each reload in the order listed. It
    /// leaves the ib_ flags untouched, so a list whose getter has not run yet is loaded again on
    /// that getter's first call. of_reloads6031agp and of_reloads6800gsp are not part of the sweep.
    /// </summary>
    public virtual void of_reloadds()
    {
        // lb is a local set to false and never changed, so the test below passes and the first
        // group runs on every call.
        PBBoolean lb = new PBBoolean(false);

        if ((bool)!lb)
        {
            this.of_reloadx8023tax();
            this.of_reloadx8028tad();
            this.of_reloads6525tna();
            this.of_reloadx9055fib();
            this.of_reloads6650adr();
            this.of_reloadx8030cur();
            this.of_reloadx8031rat();
            this.of_reloadx8032pac();
            this.of_reloadx8033zks();
            this.of_reloadx8034eur();
            this.of_reloads9006arn();
            this.of_reloads6150vkz();
            this.of_reloads6612prf();
            this.of_reloads8040prf();
            this.of_reloads6670elb();
            this.of_reloads6810bgs();
        }

        // The second group runs after the first and covers the lists with lazy flags such as
        // ib_s6030grt and ib_s6700mze, plus ids_s8200srv and ids_s8205kfz.
        this.of_reloads6030grt();
        this.of_reloads6140sta();
        this.of_reloads6145bst();
        this.of_reloads6600afs();
        this.of_reloads6601afm();
        this.of_reloads6610hau();
        this.of_reloads6611ham();
        this.of_reloads6700mze();
        this.of_reloadx8400uni();
        this.of_reloads8200srv();
        this.of_reloads8205kfz();
    }


    /// <summary>
    /// Registers every datastore except ids_s6199pzn and ids_s8041uni and stores each one in its
    /// field, without retrieving any rows; loading happens later through the getters and reloads.
    /// </summary>
    public virtual void of_initds()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Initds");

        // Each registration passes a key, a dataobject name, an empty string and a datastore class
        // name, then casts the PBCheckNull-wrapped result through c__ds_sys_dddwdata to the
        // field's class.
        ids_s6800gsp = (c__ds_mwi_s6800gsp)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6800gsp") /*as any*/, new PBString("d_mwi_s6800gsp") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s6800gsp") /*as any*/));

        ids_s1000art = (c__ds_mwi_s1000art)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1000art") /*as any*/, new PBString("d_mwi_Artikel_Info") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s1000art") /*as any*/));

        ids_s1200lie = (c__ds_mwi_s1200lie)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1200lie") /*as any*/, new PBString("d_mwi_lief_infofk") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s1200lie") /*as any*/));

        ids_s1207lrm = (c__ds_mwi_s1207lrm)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1207lrm") /*as any*/, new PBString("d_mwi_s1207lrm") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s1207lrm") /*as any*/));

        ids_s1215lta = (c__ds_mwi_s1215lta)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1215lta") /*as any*/, new PBString("d_mwi_s1215lta") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s1215lta") /*as any*/));

        ids_s1400kdn = (c__ds_mwi_s1400kdn)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1400kdn") /*as any*/, new PBString("d_mwi_s1400kdn") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s1400kdn") /*as any*/));

        ids_s1405kdl = (c__ds_mwi_s1405kdl)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1405kdl") /*as any*/, new PBString("d_mwi_s1405kdl") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s1405kdl") /*as any*/));

        ids_s6140sta = (c__ds_mwi_s6140sta)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6140sta") /*as any*/, new PBString("d_mwi_s6140sta") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s6140sta") /*as any*/));

        ids_s6145bst = (c__ds_mwi_s6145bst)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6145bst") /*as any*/, new PBString("d_mwi_s6145bst") /*as any*/, new PBString(
            "") /*as any*/, new PBString("ds_mwi_s6145bst") /*as any*/));

        ids_s6600afs = (c__ds_mwi_s6600afs)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6600afs") /*as any*/, new PBString("d_mwi_s6600afs") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6600afs") /*as any*/));

        ids_s6601afm = (c__ds_mwi_s6601afm)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6601afm") /*as any*/, new PBString("d_mwi_s6601afm") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6601afm") /*as any*/));

        ids_s6610hau = (c__ds_mwi_s6610hau)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6610hau") /*as any*/, new PBString("d_mwi_s6610hau") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6610hau") /*as any*/));

        ids_s6611ham = (c__ds_mwi_s6611ham)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6611ham") /*as any*/, new PBString("d_mwi_s6611ham") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6611ham") /*as any*/));

        // This three-argument form omits the class name and is assigned without a cast, matching
        // the field's general c__ds_sys_dddwdata type.
        ids_s6650adr = this.of_registerdatastore(
            new PBString("s6650adr") /*as any*/, new PBString("d_mwi_s6650adr") /*as any*/,
            new PBString("") /*as any*/);

        ids_s6700mze = (c__ds_mwi_s6700mze)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6700mze") /*as any*/, new PBString("d_mwi_s6700mze") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6700mze") /*as any*/));

        // Passes a class name like the four-argument calls but keeps the general field type;
        // of_gets8200srv casts it to c__ds_mwi_s8200srv.
        ids_s8200srv = this.of_registerdatastore(
            new PBString("s8200srv") /*as any*/, new PBString("d_mwi_s8200srv") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s8200srv") /*as any*/);

        ids_x8023tax = (c__ds_mwi_x8023tax)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8023tax") /*as any*/, new PBString("d_mwi_x8023tax") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8023tax") /*as any*/));

        ids_x8028tad = (c__ds_mwi_x8028tad)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8028tad") /*as any*/, new PBString("d_mwi_x8028tad") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8028tad") /*as any*/));

        ids_s6525tna = (c__ds_mwi_s6525tna)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6525tna") /*as any*/, new PBString("d_mwi_s6525tna") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6525tna") /*as any*/));

        ids_x8030cur = (c__ds_mwi_x8030cur)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8030cur") /*as any*/, new PBString("d_mwi_x8030cur") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8030cur") /*as any*/));

        ids_x8031rat = (c__ds_mwi_x8031rat)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8031rat") /*as any*/, new PBString("d_mwi_x8031rat") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8031rat") /*as any*/));

        ids_x8032pac = (c__ds_mwi_x8032pac)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8032pac") /*as any*/, new PBString("d_mwi_x8032pac") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8032pac") /*as any*/));

        ids_x8033zks = (c__ds_mwi_x8033zks)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8033zks") /*as any*/, new PBString("d_mwi_x8033zks") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8033zks") /*as any*/));

        ids_x8034eur = (c__ds_mwi_x8034eur)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8034eur") /*as any*/, new PBString("d_mwi_x8034eur") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8034eur") /*as any*/));

        ids_x8400uni = (c__ds_mwi_x8400uni)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x8400uni") /*as any*/, new PBString("d_mwi_x8400uni") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x8400uni") /*as any*/));

        ids_s6700submze = (c__ds_mwi_s6700submze)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6700submze") /*as any*/, new PBString("d_mwi_s6700submze") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6700submze") /*as any*/));

        ids_s6700mastermze = (c__ds_mwi_s6700mastermze)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6700mastermze") /*as any*/, new PBString("d_mwi_s6700mastermze") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6700mastermze") /*as any*/));

        // The dataobject name here differs from the plain d_mwi_x9055fib pattern the other keys
        // follow.
        ids_x9055fib = (c__ds_mwi_x9055fib)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("x9055fib") /*as any*/, new PBString("d_mwi_x9055fib_DddwMgr") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_x9055fib") /*as any*/));

        ids_s6031agp = (c__ds_mwi_s6031agp)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6031agp") /*as any*/, new PBString("d_mwi_s6031agp") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6031agp") /*as any*/));

        // Three-argument form with no cast, stored in the field typed c__ds_sys_base.
        ids_s6030grt = this.of_registerdatastore(
            new PBString("s6030grt") /*as any*/, new PBString("d_mwi_s6030grt") /*as any*/,
            new PBString("") /*as any*/);

        // Three-argument form with no cast, stored in the general c__ds_sys_dddwdata field.
        ids_s9006arn = this.of_registerdatastore(
            new PBString("s9006arn") /*as any*/, new PBString("d_mwi_s9006arn") /*as any*/,
            new PBString("") /*as any*/);

        ids_s6770pat = (c__ds_mwi_s6770pat)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6770pat") /*as any*/, new PBString("d_mwi_s6770pats6772ptf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6770pat") /*as any*/));

        ids_s1050cha = (c__ds_mwi_s1050cha)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s1050cha") /*as any*/, new PBString("d_mwi_s1050cha") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s1050cha") /*as any*/));

        // Three-argument form with no cast, stored in the general c__ds_sys_dddwdata field.
        ids_s6150vkz = this.of_registerdatastore(
            new PBString("s6150vkz") /*as any*/, new PBString("d_mwi_s6150vkz") /*as any*/,
            new PBString("") /*as any*/);

        ids_s6612prf = (c__ds_mwi_s6612prf)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6612prf") /*as any*/, new PBString("d_mwi_s6612prf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6612prf") /*as any*/));

        ids_s8040prf = (c__ds_mwi_s8040prf)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s8040prf") /*as any*/, new PBString("d_mwi_s8040prf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s8040prf") /*as any*/));

        ids_s8205kfz = (c__ds_mwi_s8205kfz)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s8205kfz") /*as any*/, new PBString("d_mwc_s8205kfz") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s8205kfz") /*as any*/));

        ids_s6601prf = (c__ds_mwi_s6601prf)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6601prf") /*as any*/, new PBString("d_mwi_s6601prf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6601prf") /*as any*/));

        ids_s6611prf = (c__ds_mwi_s6611prf)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6611prf") /*as any*/, new PBString("d_mwi_s6611prf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6611prf") /*as any*/));

        ids_s6700prf = (c__ds_mwi_s6700prf)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6700prf") /*as any*/, new PBString("d_mwi_s6700prf") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_s6700prf") /*as any*/));

        // Uses the shared ds_mwi_dddwdata class; only the dataobject sets this list apart from
        // ids_s6810bgs.
        ids_s6670elb = (c__ds_mwi_dddwdata)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6670elb") /*as any*/, new PBString("d_mwi_dddw_entnahmebereich") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_dddwdata") /*as any*/));

        // Same class as ids_s6670elb, registered under its own key and dataobject.
        ids_s6810bgs = (c__ds_mwi_dddwdata)(c__ds_sys_dddwdata)PBSystemFunctions.PBCheckNull(
            of_registerdatastore(
            new PBString("s6810bgs") /*as any*/,
            new PBString("d_mwi_dddw_begruendungsschluessel") /*as any*/,
            new PBString("") /*as any*/, new PBString("ds_mwi_dddwdata") /*as any*/));
    }


    /// <summary>
    /// Returns whatever of_setdbupdaterunning last stored, or the constructor's default if it was
    /// never called.
    /// </summary>
    public virtual PBBoolean of_isdbupdaterunning()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Isdbupdaterunning");

        return ib_dbupdate;
    }


    /// <summary>
    /// Lazy getter for ids_s6670elb; the first call retrieves and sorts through of_reloads6670elb.
    /// </summary>
    public virtual c__ds_mwi_dddwdata of_gets6670elb()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6670elb");

        if ((bool)!ib_s6670elb)
        {
            this.of_reloads6670elb();
            ib_s6670elb = new PBBoolean(true);
        }

        return ids_s6670elb;
    }


    /// <summary>
    /// Lazy getter for ids_s6810bgs; the first call retrieves and sorts through of_reloads6810bgs.
    /// </summary>
    public virtual c__ds_mwi_dddwdata of_gets6810bgs()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets6810bgs");

        if ((bool)!ib_s6810bgs)
        {
            this.of_reloads6810bgs();
            ib_s6810bgs = new PBBoolean(true);
        }

        return ids_s6810bgs;
    }


    /// <summary>
    /// Retrieves ids_s6670elb with the fixed string argument shown, marks it fully loaded and sorts
    /// ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloads6670elb()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8400uni");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6670elb.of_retrieveandcommit(
            new PBString("x8400uni") /*as any*/);

        ids_s6670elb.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6670elb.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6670elb.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Retrieves ids_s6810bgs with the fixed string argument shown, marks it fully loaded and sorts
    /// ascending by SORTSEQ.
    /// </summary>
    public virtual PBLong of_reloads6810bgs()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Reloadx8400uni");
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s6810bgs.of_retrieveandcommit(
            new PBString("x8400uni") /*as any*/);

        ids_s6810bgs.of_setdddwstatus(c__dw.dddw_fullyloaded);

        ids_s6810bgs.SetSort(
            new PBString(
            "SORTSEQ A") /*as any*/);

        ids_s6810bgs.Sort();

        return ll_numrows;
    }


    /// <summary>
    /// Lazy getter that loads through of_reloads8200srv, then casts the generally typed field to
    /// c__ds_mwi_s8200srv on return.
    /// </summary>
    public virtual c__ds_mwi_s8200srv of_gets8200srv()
    {
        PBString ls_log = new PBString("n_mwi_dddwmgr::of_Gets8200srv");

        if ((bool)!ib_s8200srv)
        {
            this.of_reloads8200srv();
            ib_s8200srv = new PBBoolean(true);
        }

        return (c__ds_mwi_s8200srv)ids_s8200srv;
    }


    /// <summary>
    /// Only stores the value; no loading in this class reads it.
    /// </summary>
    public virtual void of_setdbupdaterunning(PBBoolean ab_dbupdate)
    {
        ib_dbupdate = ab_dbupdate;
    }


    /// <summary>
    /// Passes this method's name as the argument to of_retrieveandcommit and marks the datastore
    /// fully loaded, without sorting.
    /// </summary>
    public virtual PBLong of_reloads8205kfz()
    {
        PBLong ll_numrows = PBLong.DefaultValue;

        ll_numrows = ids_s8205kfz.of_retrieveandcommit(
            new PBString("n_mwi_dddwmgr::of_Reloads8205kfz") /*as any*/);

        ids_s8205kfz.of_setdddwstatus(c__dw.dddw_fullyloaded);

        return ll_numrows;
    }


    // constructor
    public c__n_mwi_dddwmgr()
    {
        // All datastore references start null and all flags start at PBBoolean.DefaultValue, which
        // is the state the IsValid checks and flag checks in the getters test against.
        ids_s1000art = null;
        ids_s1200lie = null;
        ids_s1207lrm = null;
        ids_s1215lta = null;
        ids_s1400kdn = null;
        ids_s1405kdl = null;
        ids_s6650adr = null;
        ids_s6670elb = null;
        ids_s6700mze = null;
        ids_s6700submze = null;
        ids_s6700mastermze = null;
        ids_s6800gsp = null;
        ids_s6810bgs = null;
        ids_s6600afs = null;
        ids_s6140sta = null;
        ids_s6145bst = null;
        ids_s6199pzn = null;
        ids_s6601afm = null;
        ids_s6610hau = null;
        ids_s6611ham = null;
        ids_s8200srv = null;
        ids_x8023tax = null;
        ids_x8028tad = null;
        ids_s6525tna = null;
        ids_x8030cur = null;
        ids_x8031rat = null;
        ids_x8032pac = null;
        ids_x8033zks = null;
        ids_x8400uni = null;
        ids_x9055fib = null;
        ids_x8034eur = null;
        ids_s6031agp = null;
        ids_s6030grt = null;
        ids_s9006arn = null;
        ids_s6770pat = null;
        ids_s1050cha = null;
        ids_s6150vkz = null;
        ids_s6612prf = null;
        ids_s8040prf = null;
        ids_s8041uni = null;
        ids_s8205kfz = null;
        ids_s6601prf = null;
        ids_s6611prf = null;
        ids_s6700prf = null;
        ipo_object = null;
        ib_dbupdate = PBBoolean.DefaultValue;
        ib_s6030grt = PBBoolean.DefaultValue;
        ib_s6140sta = PBBoolean.DefaultValue;
        ib_s6145bst = PBBoolean.DefaultValue;
        ib_s6600afs = PBBoolean.DefaultValue;
        ib_s6601afm = PBBoolean.DefaultValue;
        ib_s6610hau = PBBoolean.DefaultValue;
        ib_s6611ham = PBBoolean.DefaultValue;
        ib_s6700mze = PBBoolean.DefaultValue;
        ib_x8400uni = PBBoolean.DefaultValue;
        ib_s8200srv = PBBoolean.DefaultValue;
        ib_s8205kfz = PBBoolean.DefaultValue;
        ib_x8023tax = PBBoolean.DefaultValue;
        ib_x8028tad = PBBoolean.DefaultValue;
        ib_s6525tna = PBBoolean.DefaultValue;
        ib_x9055fib = PBBoolean.DefaultValue;
        ib_s6650adr = PBBoolean.DefaultValue;
        ib_x8030cur = PBBoolean.DefaultValue;
        ib_x8031rat = PBBoolean.DefaultValue;
        ib_x8032pac = PBBoolean.DefaultValue;
        ib_x8033zks = PBBoolean.DefaultValue;
        ib_x8034eur = PBBoolean.DefaultValue;
        ib_s9006arn = PBBoolean.DefaultValue;
        ib_s6150vkz = PBBoolean.DefaultValue;
        ib_s6612prf = PBBoolean.DefaultValue;
        ib_s8040prf = PBBoolean.DefaultValue;
        ib_s6670elb = PBBoolean.DefaultValue;
        ib_s6810bgs = PBBoolean.DefaultValue;

        // _init runs only after every field has its starting value, so anything it triggers sees
        // these values.
        _init();
    }


	/// <summary>
	/// Only chains to the base create event.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
		base.create();
	}

	/// <summary>
	/// Only chains to the base destroy event.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy()
	{
		base.destroy();
	}
	
    /// <summary>
    /// Returns the base constructor event's result unchanged and registers no datastore itself.
    /// </summary>
    [PBEventToken((PBEventTokens)76)]
	[PBEvent("constructor")]
	public override PBLong constructor()
	{
	  PBBoolean lb_aview = PBBoolean.DefaultValue;
		PBLong l_rc = PBLong.DefaultValue;
		c__tr_sys transobj = null;
		PBLong l_numrows = PBLong.DefaultValue;
	
    
		l_rc = base.constructor();
    
		return l_rc;
	}

    /// <summary>
    /// Runs the base handling first, then forwards ue_logonok to the three s6700 datastores. They
    /// must be set by the time the base event returns, or these calls throw NullReferenceException.
    /// </summary>
    [PBEvent("ue_logonok")]
    public override void ue_logonok()
    {
    PBString ls_log = new PBString("n_mwi_dddwmgr::ue_Logonok");
    
      base.ue_logonok();
    
      ids_s6700mze.ue_logonok();
    
      ids_s6700submze.ue_logonok();
    
      ids_s6700mastermze.ue_logonok();
    }

	/// <summary>
	/// Destroys ids_s6800gsp and ids_s6199pzn through the global object before running the base
	/// destructor, and returns the base result.
	/// </summary>
	[PBEvent("destructor")]
    [PBEventToken((PBEventTokens)168)]
	public override PBLong destructor()
	{
    PBString ls_log = new PBString("n_mwi_dddwmgr::Destructor");
    PBLong ll_numrows = PBLong.DefaultValue, ll_rc = PBLong.DefaultValue;
    
      c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(
       ids_s6800gsp);
    
      c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(
       ids_s6199pzn);
    
      ll_numrows = base.destructor();
    
	  return ll_numrows;
	
	}

/// <summary>
/// Forwards to the datastore's of_parse_1_2113381388, passing the array by ref so the parsed
/// entries land in the caller's array.
/// </summary>
public void of_parse_1_2113381388_1_ds_sys67915298(c__ds_sys this__object, ref PBArray an_sqlattrib)
{
	this__object.of_parse_1_2113381388(ref an_sqlattrib);
}

/// <summary>
/// Loads a new unbounded c__n_cst_sqlattrib array from the argument with AssignFrom and passes that
/// array to the datastore's of_assemble_1_2113381388, returning the string it produces.
/// </summary>
public PBString of_assemble_1_2113381388_1_ds_426656963(c__ds_sys this__object, PBArray an_sqlattrib)
{
	PBArray l_arr1 = new PBUnboundedArray(typeof(c__n_cst_sqlattrib));
	l_arr1.AssignFrom(an_sqlattrib);
	PBString ls_result = this__object.of_assemble_1_2113381388((PBArray) l_arr1);
	return ls_result;
}

    /// <summary>
    /// Converts a PBAny to this class: a value that is not an unbounded any array is cast directly,
    /// which in C# throws InvalidCastException when the value is neither null nor of this class. An
    /// array is loaded into a new instance.
    /// </summary>
    public static explicit operator c__n_mwi_dddwmgr(PBAny v)
    {
        if (!(v.Value is PBUnboundedAnyArray)) return (c__n_mwi_dddwmgr)(v.Value);
        PBUnboundedAnyArray array = (PBUnboundedAnyArray)(v.Value);
        // The new instance runs the full constructor, including _init, before
        // FromUnboundedAnyArray fills it.
        c__n_mwi_dddwmgr temp = new c__n_mwi_dddwmgr();
        // A result above zero returns the filled instance; zero or a negative result returns null.
        if (temp.FromUnboundedAnyArray(array) > 0) return temp; else return null;
    }
}
