/*
 * Builds an XML document in memory and returns it as text. of_init must run first: it picks the
 * output encoding and creates the memory stream and the XmlWriter that every write method uses.
 * Callers then open the document, write elements (null values become empty elements) and close it
 * with of_writeenddocument. of_savetostring then reads the buffered bytes back as a string. The
 * destructor releases the stream and the writer.
 */
using System;
using Sybase.PowerBuilder;

[PBGroup("n_net_xmlwrite", PBGroupType.OBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__n_net_xmlwrite : c__n_sys
{
    [PBEvent("n_net_xmlwrite")]
    public virtual PBInt n_net_xmlwrite()
    {
        return c__const.ok;
    }
    /// <summary>
    /// Byte buffer that receives the writer's output; of_savetostring reads it back from the start.
    /// </summary>
    protected System.IO.MemoryStream in_memorystream;
    /// <summary>
    /// Writer over in_memorystream; it stays null until of_init runs, so any write before of_init
    /// fails.
    /// </summary>
    protected System.Xml.XmlWriter in_xmlwriter;
    public virtual void of_writeendelement()
    {
        in_xmlwriter.WriteEndElement();
    }
    public virtual void of_writestartelement([PBReadOnly] PBString as_name)
    {
        in_xmlwriter.WriteStartElement(as_name);
    }
    public virtual void of_writestartdocument()
    {
        in_xmlwriter.WriteStartDocument();
    }
    /// <summary>
    /// Call this last: flushing pushes the writer's buffered output into in_memorystream before
    /// of_savetostring reads it. Closing the writer leaves the stream open, because the settings
    /// keep CloseOutput at its default of false.
    /// </summary>
    public virtual void of_writeenddocument()
    {
        in_xmlwriter.WriteEndDocument();
        in_xmlwriter.Flush();
        in_xmlwriter.Close();
    }
    public virtual void of_writeattributestring([PBReadOnly] PBString as_name, [PBReadOnly] PBString as_value)
    {
        in_xmlwriter.WriteAttributeString(as_name, as_value);
    }
    public virtual void of_init([PBReadOnly] PBEncodingValue ae_encoding)
    {
        System.Xml.XmlWriterSettings l_settings = null;
        l_settings = new System.Xml.XmlWriterSettings();
        // ANSI is mapped to ASCII, and any value other than the three tested ones falls back to
        // UTF-8.
        PBEncodingValue _switch_expr_0 = ae_encoding;
        if (_switch_expr_0 == new PBEncodingValue(PBEncoding.ANSI))
        {
            l_settings.Encoding = System.Text.Encoding.ASCII;
        }
        else if (_switch_expr_0 == new PBEncodingValue(PBEncoding.UTF16LE))
        {
            l_settings.Encoding = System.Text.Encoding.Unicode;
        }
        else if (_switch_expr_0 == new PBEncodingValue(PBEncoding.UTF16BE))
        {
            l_settings.Encoding = System.Text.Encoding.BigEndianUnicode;
        }
        else
        {
            l_settings.Encoding = System.Text.Encoding.UTF8;
        }
        in_memorystream = new System.IO.MemoryStream();
        // Each call replaces the stream and the writer, so calling it again starts a new document.
        in_xmlwriter = System.Xml.XmlWriter.Create(in_memorystream, l_settings);
        PBSession.CurrentSession.DestroyObject(l_settings);
    }
    public virtual void of_writeelementdouble([PBReadOnly] PBString as_name, [PBReadOnly] PBDouble ad_value, [PBReadOnly] PBString as_format)
    {
        PBString ls_value = default;
        // Null gives an empty element; otherwise the PowerBuilder format string decides the text,
        // which then goes through of_writeelementstring like any other string.
        if (PBSystemFunctions.IsNull(ad_value))
        {
            ls_value = new PBString("");
        }
        else
        {
            ls_value = PBSystemFunctions.String(ad_value, as_format);
        }
        of_writeelementstring(as_name, ls_value);
    }
    public virtual PBString of_savetostring([PBReadOnly] PBEncodingValue ae_encoding)
    {
        PBString ls_value = default;
        System.IO.StreamReader l_streamreader = null;
        // Pass the same encoding that was given to of_init so the bytes decode correctly. The
        // reader's default byte-order-mark detection also consumes the mark the writer puts at the
        // start.
        PBEncodingValue _switch_expr_0 = ae_encoding;
        if (_switch_expr_0 == new PBEncodingValue(PBEncoding.ANSI))
        {
            l_streamreader = new System.IO.StreamReader(in_memorystream, System.Text.Encoding.ASCII);
        }
        else if (_switch_expr_0 == new PBEncodingValue(PBEncoding.UTF16LE))
        {
            l_streamreader = new System.IO.StreamReader(in_memorystream, System.Text.Encoding.Unicode);
        }
        else if (_switch_expr_0 == new PBEncodingValue(PBEncoding.UTF16BE))
        {
            l_streamreader = new System.IO.StreamReader(in_memorystream, System.Text.Encoding.BigEndianUnicode);
        }
        else
        {
            l_streamreader = new System.IO.StreamReader(in_memorystream, System.Text.Encoding.UTF8);
        }
        // Rewinds the stream, because writing left the position at the end and ReadToEnd would
        // otherwise return nothing.
        in_memorystream.Position = new PBInt(0);
        ls_value = l_streamreader.ReadToEnd();
        // Closing the reader also closes in_memorystream, so the text can be read only once for
        // each of_init.
        l_streamreader.Close();
        l_streamreader.Dispose();
        PBSession.CurrentSession.DestroyObject(l_streamreader);
        return ls_value;
    }
    public virtual void of_writeelementdatetime([PBReadOnly] PBString as_name, [PBReadOnly] PBDateTime adtm_value, [PBReadOnly] PBString as_format)
    {
        PBString ls_value = default;
        if (PBSystemFunctions.IsNull(adtm_value))
        {
            ls_value = new PBString("");
        }
        else
        {
            ls_value = PBSystemFunctions.String(adtm_value, as_format);
        }
        of_writeelementstring(as_name, ls_value);
    }
    /// <summary>
    /// Default format keeps only the date part of the value.
    /// </summary>
    public virtual void of_writeelementdatetime([PBReadOnly] PBString as_name, [PBReadOnly] PBDateTime adtm_value)
    {
        of_writeelementdatetime(as_name, adtm_value, new PBString("yyyy-mm-dd"));
    }
    public virtual void of_writeelementlong([PBReadOnly] PBString as_name, [PBReadOnly] PBLong al_value)
    {
        if (PBSystemFunctions.IsNull(al_value))
        {
            of_writeelementstring(as_name, new PBString(""));
        }
        else
        {
            of_writestartelement(as_name);
            // Writes the number in XmlWriter's own invariant form, not through of_prepareforxml.
            in_xmlwriter.WriteValue((int)al_value);
            of_writeendelement();
        }
    }
    public virtual void of_writeelementstring([PBReadOnly] PBString as_name, [PBReadOnly] PBString as_value)
    {
        PBString ls_content = default;
        // Null is written as an empty element. Other text first goes through the application's
        // string service with its flag set to false, and then WriteValue escapes it.
        if (PBSystemFunctions.IsNull(as_value))
        {
            ls_content = new PBString("");
        }
        else
        {
            ls_content = ((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gsrv.str.of_prepareforxml(as_value, new PBBoolean(false));
        }
        of_writestartelement(as_name);
        in_xmlwriter.WriteValue(ls_content);
        of_writeendelement();
    }
    /// <summary>
    /// Writes all array values inside one element, placing a CDATA section holding as_cdata between
    /// values but not after the last. For example, {1,2,3} with "," gives
    /// &lt;n&gt;1&lt;![CDATA[,]]&gt;2&lt;![CDATA[,]]&gt;3&lt;/n&gt;; an empty array gives an empty
    /// element.
    /// </summary>
    public virtual void of_writeelementlong_3_1746598010([PBReadOnly] PBString as_name, [PBArray(typeof(PBLong))] [PBReadOnly] PBArray al_arrvalue, [PBReadOnly] PBString as_cdata)
    {
        PBLong ll_upperbound = default;
        PBLong ll_index = default;
        of_writestartelement(as_name);
        ll_upperbound = PBSystemFunctions.UpperBound(al_arrvalue);
        for (ll_index = new PBInt(1); ll_index <= ll_upperbound; ll_index += 1)
        {
            // PowerBuilder arrays start at 1, hence the loop from 1 to UpperBound.
            in_xmlwriter.WriteValue((int)(PBLong)al_arrvalue[ll_index]);
            if (ll_index != ll_upperbound)
            {
                in_xmlwriter.WriteCData(as_cdata);
            }
        }
        of_writeendelement();
    }
    /// <summary>
    /// Same layout as the long-array version, but each string first passes through
    /// of_prepareforxml, the same preparation of_writeelementstring applies.
    /// </summary>
    public virtual void of_writeelementstring_3_345252223([PBReadOnly] PBString as_name, [PBReadOnly] [PBArray(typeof(PBString))] PBArray as_arrvalue, [PBReadOnly] PBString as_cdata)
    {
        PBLong ll_upperbound = default;
        PBLong ll_index = default;
        c__n_mwi_stringsrv ln_stringsrv = default;
        // Fetches the string service once before the loop instead of once per element.
        ln_stringsrv = (c__n_mwi_stringsrv)PBSystemFunctions.PBCheckNull(((c__sqdataserviceamor3)PBApplication.GetCurrentApplication()).gsrv.str);
        of_writestartelement(as_name);
        ll_upperbound = PBSystemFunctions.UpperBound(as_arrvalue);
        for (ll_index = new PBInt(1); ll_index <= ll_upperbound; ll_index += 1)
        {
            in_xmlwriter.WriteValue(ln_stringsrv.of_prepareforxml((PBString)as_arrvalue[ll_index], new PBBoolean(false)));
            if (ll_index != ll_upperbound)
            {
                in_xmlwriter.WriteCData(as_cdata);
            }
        }
        of_writeendelement();
    }
    public virtual void of_writeelementboolean([PBReadOnly] PBString as_name, [PBReadOnly] PBBoolean ab_value)
    {
        PBString ls_value = default;
        // Null becomes an empty element; otherwise the literal text true or false is written.
        if (PBSystemFunctions.IsNull(ab_value))
        {
            ls_value = new PBString("");
        }
        else if (ab_value)
        {
            ls_value = new PBString("true");
        }
        else
        {
            ls_value = new PBString("false");
        }
        of_writeelementstring(as_name, ls_value);
    }
    public virtual void of_writeelementdouble([PBReadOnly] PBString as_name, [PBReadOnly] PBDouble ad_value)
    {
        if (PBSystemFunctions.IsNull(ad_value))
        {
            of_writeelementstring(as_name, new PBString(""));
        }
        else
        {
            of_writestartelement(as_name);
            // Without a format string the double is written through XmlWriter's invariant
            // conversion; for example, 1.5 becomes 1.5 whatever the locale.
            in_xmlwriter.WriteValue((double)ad_value);
            of_writeendelement();
        }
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
    [PBEvent("destructor", PBEventTokens.nResume)]
    public override PBLong destructor()
    {
        PBLong __pbret = default;
        // Releases both objects created by of_init; they are still null if of_init never ran.
        PBSession.CurrentSession.DestroyObject(in_memorystream);
        PBSession.CurrentSession.DestroyObject(in_xmlwriter);
        base.destructor();
        return new PBLong(0);
    }
    public c__n_net_xmlwrite() : base()
    {
        in_memorystream = null;
        in_xmlwriter = null;
        _init();
    }
    /// <summary>
    /// A PBAny holding an unbounded any array becomes a new instance filled from that array, or
    /// null if filling reports no success; any other content is cast directly.
    /// </summary>
    public static explicit operator c__n_net_xmlwrite(PBAny v)
    {
        PBUnboundedAnyArray arr;
        c__n_net_xmlwrite ret;
        if (v.Value is PBUnboundedAnyArray)
        {
            arr = (PBUnboundedAnyArray)v.Value;
            ret = new c__n_net_xmlwrite();
            if (ret.FromUnboundedAnyArray(arr) > 0)
            {
                return ret;
            }
            else
            {
                return null;
            }
        }
        else
        {
            return (c__n_net_xmlwrite)v.Value;
        }
    }
}
