/*
 * Provides the text rows datastore built on c__ds_sys_textobjects: it supplies the dataobject
 * name, adds one adaptor registration, and removes the text rows for an id. of_deletetextforid
 * first calls the inherited of_findtextbyid to fill the primary buffer, then either moves those
 * rows to the delete buffer or drops them. The status of row 1 makes that choice for every row.
 * The PBAny conversion either rebuilds an instance from an unbounded any array or casts the
 * wrapped value.
 */
using Sybase.PowerBuilder;
using Sybase.PowerBuilder.Interop;


[PBGroupAttribute("ds_mwi_textobjects", PBGroupType.Datastore, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\net_imports.pbl", null, "sqdataserviceamor3")]
internal class c__ds_mwi_textobjects :  c__ds_sys_textobjects
{
    [ PBEvent("ds_mwi_textobjects") ]
    public virtual PBInt ds_mwi_textobjects()
    {
        return (PBInt)c__const.ok;

    }
    [ PBFunction("of_deletetextforid", new string[] {"string"}, PBModifier.None, PBFunctionType.Integer) ]
    public virtual PBLong of_deletetextforid([ PBReadOnly]PBString as_arcid)
    {


        //************************************************************************;
        // ;
        //  Description :   Deletes all text rows for ARCID.              
        //                  Texts of inserted cus are not deleted.        ;
        // ;
        //************************************************************************;

        PBString ls_text_funktion =("ds_mwi_textobjects::of_Deletetextforid");
        PBLong ll_retcode;
        PBLong ll_anzahl;
        PBLong ll_counter;
        PBLong ll_try;
        PBInt li_return;
        PBString errListString;

        // FIND Text
        li_return = of_findtextbyid(as_arcid);

        // Only a find result of ok touches the buffer. Any other result is turned into ok, so an
        // id with no texts still counts as success.
        if((PBLong)li_return == c__const.ok)
        {
            // Column 0 asks for the whole row's status. NotModified marks a retrieved, unchanged
            // row, and those rows must produce deletes. Any other status, DataModified included,
            // sends every row down the discard branch.
            if(GetItemStatus(1,0, new PBDWBufferValue(PBDWBuffer.Primary))==new PBDWItemStatusValue(PBDWItemStatus.NotModified))
            {
                // The source and target are this same datastore. Rows moved to the Delete buffer
                // become DELETE statements on a later Update, which this method does not call.
                this.RowsMove(1,this.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary), (IPBDataStore)(c__ds_mwi_textobjects)PBSystemFunctions.PBCheckNull(this), 1, new PBDWBufferValue(PBDWBuffer.Delete));
            }
            else
            {
                // Discarded rows leave no entry in the delete buffer, so no later Update removes
                // them from the database.
                RowsDiscard(1, this.RowCount(), new PBDWBufferValue(PBDWBuffer.Primary));
            }
        }
        else
        {
            li_return=(PBInt)c__const.ok;
        }

        // li_return is ok on both paths. The results of RowsMove and RowsDiscard are not checked.
        return (PBLong)li_return;

    }
    [ PBEvent("create") ]
    public override void create()
    {
        base.create();
    }
    [ PBEvent("destroy") ]
    public override void destroy()
    {
        base.destroy();

    }
    [ PBEvent("ue_getdataobject") ]
    public override PBString ue_getdataobject()
    {

        //*****************************************************
        //
        //  Event     :  ue_GetDataObject
        //  Purpose   :  Return the dataobject
        //
        //*****************************************************

        PBString ls_text_funktion =("ds_Mwi_TextObjects::ue_GetDataObject");

        return new PBString("d_mwi_texte");
    
    }
    [ PBEvent("ue_registeradaptors") ]
    public override PBLong ue_registeradaptors()
    {

        PBString ls_text_funktion =("ds_Sys_TextObjects::ue_RegisterAdaptors");
        PBLong ll_return;

        // The base registrations run first and their result is ignored. Success is always reported
        // after the timestamp adaptor is added.
        ll_return = base.ue_registeradaptors();
        this.in_adplist.of_registeradaptor(c__adaptor.ds_timestamp,  new PBString("n_mwi_dstimestampadaptor"));
        return c__const.ok;

    }
    public c__ds_mwi_textobjects()
    {
        _init();
    }
    public static explicit operator c__ds_mwi_textobjects(PBAny v)
    {
        if(v.Value is PBUnboundedAnyArray)
        {
            PBUnboundedAnyArray lpba=(PBUnboundedAnyArray)v.Value;
            c__ds_mwi_textobjects lpds_new = new c__ds_mwi_textobjects();

            // A load result of 0 or less makes the conversion yield null instead of a half-filled
            // datastore.
            if (lpds_new.FromUnboundedAnyArray(lpba) > 0)
            {
                return lpds_new;
            }
            else
            {
                return null;
            }
        }
        else
        {
            // This is a plain C# cast, so a value of another type throws InvalidCastException.
            return (c__ds_mwi_textobjects)v.Value;
        }
    }
}
