/*
 * Runs licence checks for one application family by building on the base licence manager: it
 * supplies its own licence data object, column-name mapping and licence window class, and adds its
 * own rules to the inherited entry, insert and start-date checks. of_mayenterapp gates entry in
 * two steps: the base check must pass, then every report header layout listed in
 * d_mwi_ReportHeaders must pass of_checkheader. of_checkheader requires a company text object in
 * the header band and rejects other objects that overlap it unless they look the same. ids_help is
 * shared by those two methods, and of_mayenterapp destroys it when it is done. The flags
 * ib_openlicencewindow and ib_isversionsupdate are set through their setters and decide whether
 * the inherited notification events run and whether customer-string changes are applied without
 * asking.
 */
#pragma warning disable CS1591, RS0016
namespace JALRERA.DataChannel.BRIRIRA.NET
{
    using Sybase.PowerBuilder;
    using Sybase.PowerBuilder.WinWebDataWindowCommon;
    using System;
    using System.ComponentModel;
    using System.Text;
    using System.Windows.Forms;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// Registers the class with the PowerBuilder runtime as a user object derived from
    /// c__n_sys_licencemgr, so the base licence workflow calls the overridden events and functions
    /// below.
    /// </summary>
    [PBGroup(@"n_mwi_licencemgr", PBGroupType.USEROBJECT, @"", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, @"sqdataserviceamor3")]
    internal 
    class c__n_mwi_licencemgr : c__n_sys_licencemgr
    {
        
        /// <summary>
        /// ANSI-marshalled native export that rewrites the buffer in place; the StringBuilder acts
        /// as both input and output, so its content after the call is the result.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("bririra2.dll", EntryPoint = "Decode", CharSet =System.Runtime.InteropServices.CharSet.Ansi)]
        public static extern void __PBExternal_decode (System.Text.StringBuilder txt) ;
        
        [System.Runtime.InteropServices.DllImport("bririra2.dll", EntryPoint = "Encode", CharSet =System.Runtime.InteropServices.CharSet.Ansi)]
        public static extern void __PBExternal_encode (System.Text.StringBuilder txt) ;
        
        /// <summary>
        /// Helper datastore shared by of_mayenterapp and of_checkheader; of_checkheader creates it
        /// on demand when it is not valid and swaps its DataObject on every call.
        /// </summary>
        protected c__ds_sys ids_help;
        
        /// <summary>
        /// Name of the object of_checkheader is currently comparing against the company text, set
        /// at each step of its loop and left at the last object visited.
        /// </summary>
        protected PBString is_object;
        
        /// <summary>
        /// When false, the ue_* licence-problem events skip the inherited handling; the constructor
        /// sets it to true.
        /// </summary>
        protected PBBoolean ib_openlicencewindow;
        
        /// <summary>
        /// Set through of_setisversionsupdate; switches the licence file lookup and the
        /// customer-string import to their no-prompt paths.
        /// </summary>
        protected PBBoolean ib_isversionsupdate;
        
        /// <summary>
        /// Passes the text through the Decode export of bririra2.dll in place, with ANSI marshalling.
        /// A null string is passed as null and left unchanged. A missing DLL or entry point becomes
        /// a PowerBuilder runtime error.
        /// </summary>
        public virtual void decode (ref PBString txt)
        {
            System.Text.StringBuilder pb_arg0;
            try
            {
                // A null PowerBuilder string is marshalled as a null buffer, and the result is not
                // copied back, so txt stays null.
                if ((txt.Null))
                {
                    pb_arg0 = null;
                }
                else
                {
                    // The buffer starts with exactly txt.Length characters of capacity and holds
                    // the current text, which the native code transforms in place.
                    pb_arg0 = new System.Text.StringBuilder(txt.Length);
                    pb_arg0.Append(txt.Value);
                }
                __PBExternal_decode(pb_arg0);
                // Only a non-null buffer is written back to the caller's ref argument.
                if ((pb_arg0 != null))
                    txt = pb_arg0.ToString() ;
            }
            catch (System.DllNotFoundException e)
            {
                PBRuntimeError.Throw(RuntimeErrorCode.DLLNOTFOUND, "bririra2.dll") ;
            }
            catch (System.EntryPointNotFoundException e)
            {
                PBRuntimeError.Throw(RuntimeErrorCode.DLLENTRYPOINTNOTFOUND, "Decode;Ansi") ;
            }
        }
        
        /// <summary>
        /// Same marshalling as decode, but through the Encode export; a null txt stays null, and a
        /// failed load reports Encode;Ansi as the missing entry point.
        /// </summary>
        public virtual void encode (ref PBString txt)
        {
            System.Text.StringBuilder pb_arg0;
            try
            {
                if ((txt.Null))
                {
                    pb_arg0 = null;
                }
                else
                {
                    pb_arg0 = new System.Text.StringBuilder(txt.Length);
                    pb_arg0.Append(txt.Value);
                }
                __PBExternal_encode(pb_arg0);
                if ((pb_arg0 != null))
                    txt = pb_arg0.ToString() ;
            }
            catch (System.DllNotFoundException e)
            {
                PBRuntimeError.Throw(RuntimeErrorCode.DLLNOTFOUND, "bririra2.dll") ;
            }
            catch (System.EntryPointNotFoundException e)
            {
                PBRuntimeError.Throw(RuntimeErrorCode.DLLENTRYPOINTNOTFOUND, "Encode;Ansi") ;
            }
        }
        
        /// <summary>
        /// Handler for the object's own named event; it does no work and returns c__const.ok.
        /// </summary>
        [PBEvent(@"n_mwi_licencemgr")]
        public virtual PBInt n_mwi_licencemgr ()
        {
            return (PBInt)c__const.ok;

        }
        
        /// <summary>
        /// Works out the next module number as a string from the one-row result of
        /// d_mwi_nextmoduleid; of_insertlicencerow stores it in the new licence row's mol column.
        /// </summary>
        [PBEvent(@"ue_getnextmoduleid")]
        public virtual PBString ue_getnextmoduleid ()
        {
            PBString pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::ue_GetNextModuleId");
            c__ds_sys lds_sys = null;
            PBLong ll_count = PBLong.DefaultValue;
            PBString ls_prev_id = PBString.DefaultValue;
            PBString ls_null = PBString.DefaultValue;
            lds_sys = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(
            (PBPowerObject)(PBPowerObject)this, 
            new PBString("ds_sys"), 
            (PBAny)new PBString("d_mwi_nextmoduleid"), 
            (PBAny)new PBString(""))));
            // The string argument is only a label passed to of_retrieveandcommit; ll_count is the
            // number of rows retrieved.
            ll_count = lds_sys.of_retrieveandcommit(new PBString("Nächste Modulnummer"));
            // Exactly one row is expected. A null prevId (no module yet) gives "1"; otherwise the
            // result is the previous number plus one, so prevId "41" yields "42".
            if ((bool)((PBBoolean) (ll_count == ((PBLong) (new PBInt(1)))) ) )
            {
                ls_prev_id = lds_sys.GetItemString(new PBInt(1), new PBString("prevId"));
                if ((bool)((PBBoolean) (PBSystemFunctions.IsNull(ls_prev_id)) ) )
                {
                    ls_null = new PBString("1");
                }
                else
                {
                    ls_null = PBSystemFunctions.String((PBAny)(((PBLong)(PBSystemFunctions.Long(ls_prev_id) + new PBInt(1)))));
                }
            }
            else
            {
                // With zero rows, several rows or a failed retrieve, the result is the CPU()
                // counter turned into a string instead of a sequence number.
                ls_null = PBSystemFunctions.String((PBAny)(PBSystemFunctions.CPU()));
            }
            // The datastore is released on every path before returning, because it is created
            // fresh on each call.
            c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(lds_sys);
            pb__ret = ls_null;
            return pb__ret;
        }
        
        /// <summary>
        /// Tests whether two axis-aligned rectangles (x, y, width, height) touch or intersect; they
        /// overlap unless one lies strictly left, right, above or below the other.
        /// </summary>
        public virtual PBBoolean of_objectsoverlap (PBLong al_x, PBLong al_y, PBLong al_w, PBLong al_h, PBLong al_x1, PBLong al_y1, PBLong al_w1, PBLong al_h1)
        {
            PBBoolean pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::of_ObjectsOverlap");
            PBBoolean lb_retval = PBBoolean.DefaultValue;
            // Each condition tests for a gap on one side, and the comparisons are strict, so
            // shared edges count as overlap. With x=0, w=100 and x1=100 the rectangles touch and
            // the result is true; with x1=150 the test 0+100<150 finds a gap and the result stays
            // false.
            if (! (bool)((PBBoolean) (al_x1 + al_w1 < al_x) )
                && ! (bool)((PBBoolean) (al_x + al_w < al_x1) )
                && ! (bool)((PBBoolean) (al_y1 + al_h1 < al_y) )
                && ! (bool)((PBBoolean) (al_y + al_h < al_y1) ) )
            {
                lb_retval = new PBBoolean(true);
            }
            // lb_retval keeps its default false unless all four gap tests fail.
            pb__ret = lb_retval;
            return pb__ret;
        }
        
        /// <summary>
        /// Turns the inherited licence-problem events on or off; see the ue_* overrides that test
        /// ib_openlicencewindow.
        /// </summary>
        public virtual void of_setopenlicencewindow (PBBoolean ab_openlicencewindow)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::of_Setopenlicencewindow");
            ib_openlicencewindow = ab_openlicencewindow;

        }
        
        /// <summary>
        /// Decides whether the application may start and sets as_delta to the application code on
        /// success. When entry is not secured it allows entry at once; otherwise the base check
        /// must pass with delta "sys" and every stored report header layout must pass
        /// of_checkheader.
        /// </summary>
        public override PBBoolean of_mayenterapp (ref PBString as_delta)
        {
            PBBoolean pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::of_MayenterApp");
            PBBoolean lb_retval = PBBoolean.DefaultValue;
            PBLong ll_help_count = PBLong.DefaultValue;
            PBLong ll_i = PBLong.DefaultValue;
            PBLong ll_ret = PBLong.DefaultValue;
            PBArray lstr_headers = new PBUnboundedStringArray();
            if ((bool)((PBBoolean) (ue_appentrysecured()) ) )
            {
                lb_retval = base.of_mayenterapp(ref as_delta);
                if ((bool)((PBBoolean) (lb_retval) ) )
                {
                    // After a successful base check, any delta other than "sys" denies entry;
                    // "sys" is replaced by the application's own code for the caller.
                    if ((bool)((PBBoolean) (as_delta != new PBString("sys")) ) )
                    {
                        lb_retval = new PBBoolean(false);
                    }
                    else
                    {
                        as_delta = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
                    }
                }
                if ((bool)((PBBoolean) (lb_retval) ) )
                {
                    // Loads the list of report header data objects into the shared ids_help
                    // datastore.
                    ids_help = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(
                    (PBPowerObject)(PBPowerObject)this, 
                    new PBString("ds_sys"), 
                    (PBAny)new PBString("d_mwi_ReportHeaders"), 
                    (PBAny)new PBString(""))));
                    ll_help_count = ids_help.of_retrieveandcommit(new PBString("Report-Header"));
                    if ((bool)((PBBoolean) (ll_help_count > ((PBLong) (new PBInt(0)))) ) )
                    {
                        // Copies the header column of the primary buffer into lstr_headers. The
                        // loop reads names from this array and not from ids_help, because
                        // of_checkheader reassigns ids_help.DataObject on every call.
                        lstr_headers.AssignFrom((PBArray)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("header"), PBBoolean.False].Value)[new PBString("primary"), PBBoolean.True]);
                        ll_i = new PBInt(1);
                        // Empty header names are skipped. The first header that of_checkheader
                        // rejects ends the loop with ll_i still pointing at it, so the message box
                        // below names the layout that failed.
                        while ((bool)((PBBoolean) (ll_i <= ll_help_count) ) )
                        {
                            if ((bool)((PBBoolean) (! c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(
                            (PBString)(lstr_headers[ll_i]))) ) )
                            {
                                ll_ret = of_checkheader((PBString)(lstr_headers[ll_i]));
                                if ((bool)((PBBoolean) (ll_ret != c__const.ok) ) )
                                {
                                    lb_retval = new PBBoolean(false);
                                    break;
                                }
                            }
                            ll_i += new PBInt(1);
                        }
                        if ((bool)((PBBoolean) (! lb_retval) ) )
                        {
                            c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(
                            new PBString("Auswertungsheaderaufbau entspricht nicht der Lizenzvorgabe: %1"), 
                            new PBIconValue(PBIcon.Information), 
                            new PBButtonValue(PBButton.Ok), 
                            new PBInt(1), 
                            (PBAny)((PBString)(lstr_headers[ll_i])));
                        }
                        // A single fixed user name bypasses the header check result and is always
                        // allowed in, though the message box has already been shown.
                        if ((bool)((PBBoolean) (c__sqdataserviceamor3.GetCurrentApplication().gmgr.sec.of_getuser() == new PBString("SQWARTUNG")) ) )
                        {
                            lb_retval = new PBBoolean(true);
                        }
                    }
                    // ids_help is destroyed after the check, so the next of_checkheader call
                    // creates a new one.
                    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(ids_help);
                }
            }
            else
            {
                // When ue_appentrysecured returns false, entry is granted without the base check,
                // and as_delta still receives the application code.
                lb_retval = new PBBoolean(true);
                as_delta = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().ue_getapplicationcode();
            }
            pb__ret = lb_retval;
            return pb__ret;
        }
        
        /// <summary>
        /// Lets the base class insert the licence row, then fills in this manager's extra columns.
        /// It writes to row 1 of ids_licence, so it relies on the base call leaving the new row
        /// there.
        /// </summary>
        public override void of_insertlicencerow ([PBReadOnly()] PBString as_app, PBInt ai_version, [PBReadOnly()] PBString as_client, [PBReadOnly()] PBString as_package)
        {
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::of_InsertLicenceRow");
            PBDateTime ldt_current = PBDateTime.DefaultValue;
            PBString ls_user = PBString.DefaultValue;
            base.of_insertlicencerow(as_app, ai_version, as_client, as_package);
            // The module number comes from ue_getnextmoduleid, which runs its own retrieve each
            // time.
            ids_licence.SetItem(new PBLong(1), new PBString("mol"), ue_getnextmoduleid());
            ldt_current = PBSystemFunctions.DateTime(PBSystemFunctions.Today(), PBSystemFunctions.Now());
            ids_licence.SetItem(new PBLong(1), new PBString("des"), (PBAny)as_package);
            // Creation and change timestamps get the same value taken once from Today() and Now().
            ids_licence.SetItem(new PBLong(1), new PBString("crd"), (PBAny)ldt_current);
            ids_licence.SetItem(new PBLong(1), new PBString("chd"), (PBAny)ldt_current);
            ls_user = c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getsecuritymgr().of_getuser();
            // An empty user name is stored as "*", so cruser always gets a non-empty value.
            if ((bool)((PBBoolean) (ls_user == new PBString("")) ) )
            {
                ls_user = new PBString("*");
            }
            ids_licence.SetItem(new PBLong(1), new PBString("cruser"), (PBAny)ls_user);

        }
        
        /// <summary>
        /// Deletes the licence row of the given package after the user confirms, and returns
        /// c__const.error only when saving fails. A missing row or a "no" answer returns
        /// c__const.ok with nothing changed.
        /// </summary>
        public virtual PBLong of_removelicence ([PBReadOnly()] PBString as_package)
        {
            PBLong pb__ret;
            PBString ls_function = new PBString("n_mwi_licencemgr::of_Removelicence");
            PBLong ll_ret = PBLong.DefaultValue;
            PBLong ll_i = PBLong.DefaultValue;
            ll_ret = c__const.ok;
            // The Find expression is built from the mapped column names set in ue_setcolumnnames,
            // so it matches a row whose app column is 'MWI' and whose package column equals
            // as_package. A result of 0 means no row was found.
            ll_i = ids_licence.Find(is_colapp + new PBString(" = 'MWI' AND ") + is_colpackage + new PBString(" = '") + as_package + new PBString("'"), new PBInt(1), ids_licence.RowCount());
            if ((bool)((PBBoolean) (ll_i > ((PBLong) (new PBInt(0)))) ) )
            {
                if ((bool)((PBBoolean) (((PBLong)(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr().of_messagebox(
                new PBString("MSG_MWI_ASKLICDEL"), 
                new PBIconValue(PBIcon.Question), 
                new PBButtonValue(PBButton.YesNo), 
                new PBInt(2), 
                (PBAny)as_package))) == c__mb.yes) ) )
                {
                    // The deletion is saved at once with of_updateandcommit; only after a
                    // successful save is the current package cleared with of_setpackage("").
                    ids_licence.DeleteRow(ll_i);
                    if ((bool)((PBBoolean) (((PBLong)ids_licence.of_updateandcommit(new PBString("Lizenzdaten"))) == c__const.error) ) )
                    {
                        ll_ret = c__const.error;
                    }
                    else
                    {
                        of_setpackage(new PBString(""));
                    }
                }
            }
            pb__ret = ll_ret;
            return pb__ret;
        }
        
        /// <summary>
        /// Checks that a report layout's header contains the company text object vt_company with
        /// the required look, and that no other object overlapping it looks different. It returns
        /// c__const.ok, or a negative code from -1 to -9 for the rule that failed.
        /// </summary>
        public virtual PBInt of_checkheader ([PBReadOnly()] PBString as_headerdo)
        {
            PBInt pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::of_CheckHeader");
            PBString ls_color = PBString.DefaultValue;
            PBString ls_visible = PBString.DefaultValue;
            PBString ls_font_height = PBString.DefaultValue;
            PBString ls_mode = PBString.DefaultValue;
            PBString ls_x = PBString.DefaultValue;
            PBString ls_y = PBString.DefaultValue;
            PBString ls_width = PBString.DefaultValue;
            PBString ls_height = PBString.DefaultValue;
            PBString ls_header_height = PBString.DefaultValue;
            PBString ls_vt_company = PBString.DefaultValue;
            PBString ls_objects = PBString.DefaultValue;
            PBArray lsa_objects = new PBUnboundedStringArray();
            PBString ls_object = PBString.DefaultValue;
            PBString ls_xtest = PBString.DefaultValue;
            PBString ls_ytest = PBString.DefaultValue;
            PBString ls_pentest = PBString.DefaultValue;
            PBString ls_x2test = PBString.DefaultValue;
            PBString ls_test2 = PBString.DefaultValue;
            PBString ls_test = PBString.DefaultValue;
            PBLong ll_i = PBLong.DefaultValue;
            PBLong ll_upperbound = PBLong.DefaultValue;
            PBLong ll_ret = PBLong.DefaultValue;
            ll_ret = c__const.ok;
            // ids_help may have been destroyed by of_mayenterapp or never created, so a bare
            // ds_sys is created here before use.
            if ((bool)((PBBoolean) (! PBSystemFunctions.IsValid(ids_help)) ) )
            {
                ids_help = (c__ds_sys)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(
                (PBPowerObject)(PBPowerObject)this, 
                new PBString("ds_sys"))));
            }
            // If as_headerdo is not a valid data object, ids_help.Object is not valid and the
            // method returns c__const.ok without checking anything.
            ids_help.DataObject = as_headerdo;
            if ((bool)((PBBoolean) (PBSystemFunctions.IsValid(ids_help.Object)) ) )
            {
                ls_vt_company = ids_help.Describe(new PBString("vt_company.band"));
                // vt_company must sit in the header band; in any other band, or when the object is
                // missing, the result is -9.
                if ((bool)((PBBoolean) (ls_vt_company == new PBString("header")) ) )
                {
                    ls_visible = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)
                                                [new PBString("visible"), PBBoolean.True];
                    // These checks do not stop at the first failure; each later failure overwrites
                    // ll_ret. If visible and colour both fail, the method returns -2 and not -1.
                    if ((bool)((PBBoolean) (
                    ! PBSystemFunctions.IsNumber(ls_visible) | PBSystemFunctions.Long((PBAny)ls_visible) != ((PBLong) (new PBInt(1)))) ) )
                    {
                        ll_ret = new PBInt(-1);
                    }
                    ls_color = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)
                                               [new PBString("color"), PBBoolean.True];
                    if ((bool)((PBBoolean) (
                    ! PBSystemFunctions.IsNumber(ls_color) | PBSystemFunctions.Long((PBAny)ls_color) != ((PBLong) (new PBInt(0)))) ) )
                    {
                        ll_ret = new PBInt(-2);
                    }
                    ls_font_height = (PBString)((PBExtObject)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("font"), PBBoolean.False]
                    .Value)[new PBString("height"), PBBoolean.True];
                    // Font height must be numeric and at most -8; a height of -10 passes, while -7
                    // or 12 gives -3.
                    if ((bool)((PBBoolean) (
                    ! PBSystemFunctions.IsNumber(ls_font_height) | PBSystemFunctions.Long((PBAny)ls_font_height) > ((PBLong) (new PBInt(-8)))) ) )
                    {
                        ll_ret = new PBInt(-3);
                    }
                    ls_mode = (PBString)((PBExtObject)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("background"), PBBoolean.False]
                    .Value)[new PBString("mode"), PBBoolean.True];
                    if ((bool)((PBBoolean) (
                    ! PBSystemFunctions.IsNumber(ls_mode) | PBSystemFunctions.Long((PBAny)ls_mode) != ((PBLong) (new PBInt(1)))) ) )
                    {
                        ll_ret = new PBInt(-4);
                    }
                    ls_x = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("x"), PBBoolean.True];
                    ls_y = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("y"), PBBoolean.True];
                    ls_width = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("width"), PBBoolean.True];
                    ls_height = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("vt_company"), PBBoolean.False].Value)[new PBString("height"), PBBoolean.True];
                    ls_header_height = (PBString)((PBExtObject)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("datawindow"), PBBoolean.False].Value)[new PBString("header"), PBBoolean.False]
                    .Value)[new PBString("height"), PBBoolean.True];
                    // All geometry values must be numeric (else -5). The company text must also
                    // fit inside the header band: with y=20, height=60 and a header height of 70,
                    // 80 > 70 gives -6.
                    if ((bool)((PBBoolean) (
                    ! PBSystemFunctions.IsNumber(ls_x) | ! PBSystemFunctions.IsNumber(ls_y)
                    | ! PBSystemFunctions.IsNumber(ls_width) | ! PBSystemFunctions.IsNumber(ls_height)
                    | ! PBSystemFunctions.IsNumber(ls_header_height)) ) )
                    {
                        ll_ret = new PBInt(-5);
                    }
                    else
                    {
                        if ((bool)((PBBoolean) (
                        PBSystemFunctions.Long((PBAny)ls_y) + PBSystemFunctions.Long((PBAny)ls_height) > PBSystemFunctions.Long((PBAny)ls_header_height)) ) )
                        {
                            ll_ret = new PBInt(-6);
                        }
                    }
                    // The datawindow's objects attribute is a tab-separated list of object names,
                    // split into lsa_objects.
                    ls_objects = (PBString)((PBExtObject)((PBExtObject)ids_help.Object)[new PBString("datawindow"), PBBoolean.False].Value)
                    [new PBString("objects"), PBBoolean.True];
                    of_parsetoarray_3_345252223_3_877135576(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv(), ls_objects, new PBString("\t"), ref lsa_objects);
                    ll_upperbound = PBSystemFunctions.UpperBound(lsa_objects);
                    for (ll_i = new PBInt(1); (bool)((PBBoolean) (ll_i <= ll_upperbound) ); ll_i += new PBInt(1))
                    {
                        ls_object = (PBString)(lsa_objects[ll_i]);
                        if ((bool)((PBBoolean) (ls_object != new PBString("vt_company")) ) )
                        {
                            is_object = ls_object;
                            // Objects with a numeric x are treated as rectangles (x, y, width,
                            // height). Line objects with a numeric x1 use y1 as y, pen width as
                            // height and x2 minus x1 as width. Objects with neither are skipped.
                            // ls_test ends up holding the x or x1 value.
                            ls_test = ids_help.Describe(ls_object + new PBString(".x"));
                            if ((bool)((PBBoolean) (
                            PBSystemFunctions.IsNumber(ls_test)) ) )
                            {
                                ls_xtest = ids_help.Describe(ls_object + new PBString(".y"));
                                ls_pentest = ids_help.Describe(ls_object + new PBString(".height"));
                                ls_x2test = ids_help.Describe(ls_object + new PBString(".width"));
                            }
                            else
                            {
                                ls_test = ids_help.Describe(ls_object + new PBString(".x1"));
                                if ((bool)((PBBoolean) (
                                PBSystemFunctions.IsNumber(ls_test)) ) )
                                {
                                    ls_xtest = ids_help.Describe(ls_object + new PBString(".y1"));
                                    ls_pentest = ids_help.Describe(ls_object + new PBString(".pen.width"));
                                    ls_x2test = ids_help.Describe(ls_object + new PBString(".x2"));
                                    if ((bool)((PBBoolean) (
                                    PBSystemFunctions.IsNumber(ls_x2test)) ) )
                                    {
                                        // Width of a line is its horizontal extent: x1=100 and
                                        // x2=400 give 300.
                                        ls_x2test = PBSystemFunctions.String((PBAny)(PBSystemFunctions.Long((PBAny)(ls_x2test)) - PBSystemFunctions.Long((PBAny)(ls_test))));
                                    }
                                    else
                                    {
                                        // A line without a numeric x2 cannot be measured, so
                                        // checking stops at once with -7.
                                        ll_ret = new PBInt(-7);
                                        break;
                                    }
                                }
                                else
                                {
                                    continue;
                                }
                            }
                            // Only objects whose box touches the company text's box are inspected
                            // further.
                            if ((bool)((PBBoolean) (of_objectsoverlap(PBSystemFunctions.Long((PBAny)ls_x), PBSystemFunctions.Long((PBAny)ls_y), PBSystemFunctions.Long((PBAny)
                                                 ls_width), PBSystemFunctions.Long((PBAny)ls_height), PBSystemFunctions.Long((PBAny)ls_test), 
                                                 PBSystemFunctions.Long((PBAny)ls_xtest), PBSystemFunctions.Long((PBAny)ls_x2test), PBSystemFunctions.Long((PBAny)ls_pentest))) ) )
                            {
                                // Describe with several attributes returns their values separated
                                // by newlines. The expected value means a text object with colour
                                // 0 and background mode 1, the same colour and mode required of
                                // vt_company; anything else gives -8.
                                ls_test2 = ls_object + new PBString(".type ") + ls_object + new PBString(".color ")
                                           + ls_object + new PBString(".background.mode");
                                ls_test2 = ids_help.Describe(ls_test2);
                                if ((bool)((PBBoolean) (ls_test2 != 
                                new PBString("text\n0\n1")) ) )
                                {
                                    ll_ret = new PBInt(-8);
                                }
                            }
                        }
                    }
                }
                else
                {
                    ll_ret = new PBInt(-9);
                }
            }
            pb__ret = (PBInt)ll_ret;
            return pb__ret;
        }
        
        /// <summary>
        /// For the DATUEB package it enforces a six-month window from the licence row's CHD change
        /// date; every other package uses the base rule.
        /// </summary>
        public override PBInt of_checkstartdate ([PBReadOnly()] PBString as_packageid)
        {
            PBInt pb__ret;
            PBString ls_function = new PBString("n_mwi_licencemgr::of_Checkstartdate");
            PBLong ll_i = PBLong.DefaultValue;
            PBLong ll_ret = PBLong.DefaultValue;
            ll_ret = c__const.ok;
            if ((bool)((PBBoolean) (as_packageid == new PBString("DATUEB")) ) )
            {
                ll_i = ids_licence.Find(is_colapp + new PBString(" = 'MWI' AND ") + is_colpackage + new PBString(" = '") + as_packageid + new PBString("'"), new PBInt(1), ids_licence.RowCount());
                if ((bool)((PBBoolean) (ll_i > ((PBLong) (new PBInt(0)))) ) )
                {
                    // The row fails when CHD plus six months lies before today. A row changed
                    // seven months ago returns c__const.error, one changed five months ago passes.
                    // A package without a row also returns c__const.ok.
                    if ((bool)((PBBoolean) (((PBDate)(c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getdatetimesrv().of_relativemonth(
                    PBSystemFunctions.Date((PBAny)(ids_licence.GetItemDateTime(ll_i, new PBString("CHD")))), new PBInt(6)))) < PBSystemFunctions.Today()) ) )
                    {
                        ll_ret = c__const.error;
                    }
                }
            }
            else
            {
                ll_ret = (PBLong)(base.of_checkstartdate(as_packageid));
            }
            pb__ret = (PBInt)ll_ret;
            return pb__ret;
        }
        
        /// <summary>
        /// Marks whether a version update is running; read by ue_getlicencefilename and
        /// ue_importcustomerstringisdifferent.
        /// </summary>
        public virtual void of_setisversionsupdate (PBBoolean ab_versionsupdate)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::of_Setisversionsupdate");
            ib_isversionsupdate = ab_versionsupdate;

        }
        
        /// <summary>
        /// Returns the customer string held in the desxl column of row 1 of the datastore from
        /// of_gets6800gsp. That is the column ue_importcustomerstringisdifferent writes. If the
        /// datastore is invalid or the value is empty, it falls back to the mwi_texte text
        /// globalesystemparameternichterfasst.
        /// </summary>
        [PBEvent(@"ue_getcustomerspecificstring")]
        public override PBString ue_getcustomerspecificstring ()
        {
            PBString pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::ue_GetcustomerspecificString");
            PBDataStore lnv_dddwgsp = null;
            PBString ls_return = PBString.DefaultValue;
            c__n_mwi_dddwmgr mgr_dddw = null;
            PBString ls_desxl = PBString.DefaultValue;
            mgr_dddw = (c__n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
            lnv_dddwgsp = mgr_dddw.of_gets6800gsp();
            if ((bool)((PBBoolean) (PBSystemFunctions.IsValid(lnv_dddwgsp)) ) )
            {
                ls_return = lnv_dddwgsp.GetItemString(new PBInt(1), new PBString("desxl"));
                if ((bool)((PBBoolean) (c__sqdataserviceamor3.GetCurrentApplication().gsrv.str.of_isempty(ls_return)) ) )
                {
                    ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.globalesystemparameternichterfasst;
                }
            }
            else
            {
                ls_return = c__sqdataserviceamor3.GetCurrentApplication().mwi_texte.globalesystemparameternichterfasst;
            }
            pb__ret = ls_return;
            return pb__ret;
        }
        
        /// <summary>
        /// Sets the instance fields before _init; ib_openlicencewindow starts true, so the
        /// inherited licence-problem events run until of_setopenlicencewindow(false) is called.
        /// </summary>
        public c__n_mwi_licencemgr ()
        {
            ids_help = null;
            is_object = PBString.DefaultValue;
            ib_openlicencewindow = new PBBoolean(true);
            ib_isversionsupdate = PBBoolean.DefaultValue;
            this._init();
        }
        
        [PBEvent(@"create")]
        public override void create ()
        {
            base.create();
        }
        
        [PBEvent(@"destroy")]
        public override void destroy ()
        {
            base.destroy();
        }
        
        /// <summary>
        /// Names the data object the base class uses for its licence datastore.
        /// </summary>
        [PBEvent(@"ue_getlicencedataobject")]
        public override PBString ue_getlicencedataobject ()
        {
            PBString pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::ue_GetLicenceDataObject");
            PBString ls_return = PBString.DefaultValue;
            pb__ret = new PBString("d_mwi_licence");
            return pb__ret;
        }
        
        /// <summary>
        /// Maps the base class's logical column fields to the column names of d_mwi_licence.
        /// of_removelicence and of_checkstartdate build their Find expressions from is_colapp and
        /// is_colpackage.
        /// </summary>
        [PBEvent(@"ue_setcolumnnames")]
        public override void ue_setcolumnnames ()
        {
            PBString ls_function = new PBString("n_mwi_LicenceMgr::ue_SetColumnNames");
            is_colapp = new PBString("paket");
            is_colversion = new PBString("dummy");
            is_colclient = new PBString("cli");
            is_colpackage = new PBString("mod");
            is_collicence = new PBString("liz");
            is_colkunde = new PBString("kunde");

        }
        
        [PBEvent(@"documentation")]
        public override void documentation ()
        {
            base.documentation();
        }
        
        /// <summary>
        /// Names the window class the base class opens to show licence information.
        /// </summary>
        [PBEvent(@"ue_getlicencewndclass")]
        public override PBString ue_getlicencewndclass ()
        {
            PBString pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::ue_GetLicenceWndClass");
            PBString ls_return = PBString.DefaultValue;
            pb__ret = new PBString("w_mwi_LicenceInfo");
            return pb__ret;
        }
        
        /// <summary>
        /// Returns false, meaning entry checks are skipped in of_mayenterapp, only while the
        /// assistant is running and the system-parameter datastore has no rows or a single row with
        /// an empty DES. Every other case returns true.
        /// </summary>
        [PBEvent(@"ue_appentrysecured")]
        public override PBBoolean ue_appentrysecured ()
        {
            PBBoolean pb__ret;
            PBString ls_function = new PBString("n_Mwi_LicenceMgr::ue_AppEntrySecured");
            PBBoolean lb_retval = PBBoolean.DefaultValue;
            PBDataStore lnv_dddwgsp = null;
            c__n_mwi_dddwmgr mgr_dddw = null;
            PBBoolean lb_prompt = PBBoolean.DefaultValue;
            mgr_dddw = (c__n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
            lnv_dddwgsp = mgr_dddw.of_gets6800gsp();
            if ((bool)((PBBoolean) (lnv_dddwgsp.RowCount() == ((PBLong) (new PBInt(0))) & c__sqdataserviceamor3.GetCurrentApplication().message.of_assistentrunning()) ) )
            {
                lb_retval = new PBBoolean(false);
            }
            else
            {
                if ((bool)((PBBoolean) (lnv_dddwgsp.RowCount() == ((PBLong) (new PBInt(1)))
                          & c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_isempty(lnv_dddwgsp.GetItemString(new PBInt(1), new PBString("DES")))
                          & c__sqdataserviceamor3.GetCurrentApplication().message.of_assistentrunning()) ) )
                {
                    lb_retval = new PBBoolean(false);
                }
                else
                {
                    lb_retval = new PBBoolean(true);
                }
            }
            pb__ret = lb_retval;
            return pb__ret;
        }
        
        /// <summary>
        /// This and the four events below pass to the base handler only while ib_openlicencewindow
        /// is true; otherwise the licence problem is ignored without any window or message.
        /// </summary>
        [PBEvent(@"ue_nopackagelicence")]
        public override void ue_nopackagelicence ([PBReadOnly()] PBString as_packageid)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Nopackagelicence");
            if ((bool)((PBBoolean) (ib_openlicencewindow) ) )
            {
                base.ue_nopackagelicence(as_packageid);
            }

        }
        
        [PBEvent(@"ue_maxdatepassed")]
        public override void ue_maxdatepassed ([PBReadOnly()] PBString as_packageid, PBDate adt_maxdate)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Maxdatepassed");
            if ((bool)((PBBoolean) (ib_openlicencewindow) ) )
            {
                base.ue_maxdatepassed(as_packageid, adt_maxdate);
            }

        }
        
        [PBEvent(@"ue_maxstartspassed")]
        public override void ue_maxstartspassed ([PBReadOnly()] PBString as_packageid)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Maxstartspassed");
            if ((bool)((PBBoolean) (ib_openlicencewindow) ) )
            {
                base.ue_maxstartspassed(as_packageid);
            }

        }
        
        [PBEvent(@"ue_noprogramlicence")]
        public override void ue_noprogramlicence ()
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Noprogramlicence");
            if ((bool)((PBBoolean) (ib_openlicencewindow) ) )
            {
                base.ue_noprogramlicence();
            }

        }
        
        [PBEvent(@"ue_maxcountreached")]
        public override void ue_maxcountreached (PBString as_package, PBLong al_count)
        {
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Maxcountreached");
            if ((bool)((PBBoolean) (ib_openlicencewindow) ) )
            {
                base.ue_maxcountreached(as_package, al_count);
            }

        }
        
        /// <summary>
        /// Outside a version update the base class resolves the licence file name.
        /// </summary>
        [PBEvent(@"ue_getlicencefilename")]
        public override PBLong ue_getlicencefilename (ref PBString as_filename)
        {
            PBLong pb__ret;
            PBString ls_function = new PBString("n_mwi_licencemgr::ue_Getlicencefilename");
            PBLong ll_ret = PBLong.DefaultValue;
            PBString ls_path = PBString.DefaultValue;
            PBArray sda_dir = new PBUnboundedArray(typeof(c__n_cst_dirattrib));
            PBLong ll_i = PBLong.DefaultValue;
            ll_ret = c__const.ok;
            if ((bool)((PBBoolean) (! ib_isversionsupdate) ) )
            {
                ll_ret = base.ue_getlicencefilename(ref as_filename);
            }
            else
            {
                if ((bool)((PBBoolean) (PBSystemFunctions.UpperBound(sda_dir) == ((PBLong) (new PBInt(1)))) ) )
                {
                    as_filename = ls_path + new PBString("\\") + ((c__n_cst_dirattrib)(sda_dir[new PBInt(1)])).is_filename;
                }
                else
                {
                    if ((bool)((PBBoolean) (PBSystemFunctions.UpperBound(sda_dir) > ((PBLong) (new PBInt(1)))) ) )
                    {
                        ll_ret = base.ue_getlicencefilename(ref as_filename);
                    }
                    else
                    {
                        ll_ret = c__const.error;
                    }
                }
            }
            pb__ret = ll_ret;
            return pb__ret;
        }
        
        /// <summary>
        /// Runs the base constructor first, then enables deleting unused licences; the event always
        /// returns 0.
        /// </summary>
        [PBEventToken(PBEventTokens.BASECONS)]
        [PBEvent(@"constructor")]
        public override PBLong constructor ()
        {
            PBLong pb__ret;
            PBString ls_function = new PBString("n_mwi_licencemgr::Constructor");
            PBLong ll_ret = PBLong.DefaultValue;
            ll_ret = base.constructor();
            this.of_setdelunusedlicence(new PBBoolean(true));
            pb__ret = new PBLong(0);
            return pb__ret;
        }
        
        /// <summary>
        /// Handles a customer string in the licence that differs from the stored one. Normally the
        /// user must confirm the change, and a "no" leaves the stored string untouched and returns
        /// c__const.error. During a version update the licence's string is written without asking.
        /// </summary>
        [PBEvent(@"ue_importcustomerstringisdifferent")]
        public override PBLong ue_importcustomerstringisdifferent ([PBReadOnly()] PBString as_lizcuststring, [PBReadOnly()] PBString as_custstring)
        {
            PBLong pb__ret;
            PBLong ll_ret = PBLong.DefaultValue;
            c__ds_mwi_s6800gsp lds_gsp = null;
            c__n_mwi_dddwmgr mgr = null;
            c__n_mwi_messagemgr mgr_messagemgr = null;
            PBLong ll_row = PBLong.DefaultValue;
            mgr = (c__n_mwi_dddwmgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getdddwmgr()));
            mgr_messagemgr = (c__n_mwi_messagemgr)(PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getmessagemgr()));
            lds_gsp = mgr.of_gets6800gsp();
            ll_ret = c__const.error;
            if ((bool)((PBBoolean) (! ib_isversionsupdate) ) )
            {
                if ((bool)((PBBoolean) (((PBLong)(mgr_messagemgr.of_messagebox(
                new PBString("MSG_MWI_LIZSTRUNGGSPCHANGE"), 
                new PBIconValue(PBIcon.Question), 
                new PBButtonValue(PBButton.YesNo), 
                new PBInt(2), 
                (PBAny)as_lizcuststring, 
                (PBAny)as_custstring))) == c__mb.yes) ) )
                {
                    // The licence's customer string replaces DESXL in row 1 and is saved at once,
                    // so ue_getcustomerspecificstring returns the new value afterwards.
                    lds_gsp.SetItem(new PBLong(1), new PBString("DESXL"), (PBAny)as_lizcuststring);
                    lds_gsp.of_updateandcommit(new PBString("Änderung Kundestring"));
                    ll_ret = c__const.ok;
                }
            }
            else
            {
                lds_gsp.SetItem(new PBLong(1), new PBString("DESXL"), (PBAny)as_lizcuststring);
                lds_gsp.of_updateandcommit(new PBString("Änderung Kundestring"));
                ll_ret = c__const.ok;
            }
            pb__ret = ll_ret;
            return pb__ret;
        }
        
        /// <summary>
        /// Forwards to the string service's parse function, splitting as_source at each
        /// as_delimiter into as_array and returning that function's result; of_checkheader uses it
        /// with a tab delimiter.
        /// </summary>
        public PBLong of_parsetoarray_3_345252223_3_877135576 (c__pfc_n_cst_string this__object, PBString as_source, PBString as_delimiter, ref PBArray as_array)
        {
            PBLong ret = this__object.of_parsetoarray_3_345252223(as_source, as_delimiter, ref as_array);
            return ret;
        }
        
        /// <summary>
        /// Converts a PowerBuilder Any to this type. An unbounded Any array is unpacked into a new
        /// instance through FromUnboundedAnyArray, giving null when that returns zero or less. Any
        /// other content is cast directly, which throws InvalidCastException when it is not this
        /// type.
        /// </summary>
        public static explicit operator c__n_mwi_licencemgr (PBAny v)
        {
            if (v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray) 
            {
                PBUnboundedAnyArray array = (PBUnboundedAnyArray) v.Value;
                c__n_mwi_licencemgr item = new c__n_mwi_licencemgr();
                if (item.FromUnboundedAnyArray(array) > 0)
                return item;
                else
                return null;
            }
            else 
            {
                return (c__n_mwi_licencemgr)((PBAny)v).Value;
            }
        }
    }
}
#pragma warning restore CS1591, RS0016
