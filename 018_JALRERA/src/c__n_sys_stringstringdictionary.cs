/*
 * Keeps a string-to-string dictionary in a DataWindow datastore, one row per pair, with the key in
 * column 1 and the value in column 2. The constructor creates the datastore through the
 * application's object manager when ue_useobjectmanager returns true, as it does in this class,
 * and the destructor releases it the same way. Lookup, put, add, remove and has-key all rely on
 * of_getkeyrow, which escapes the key and runs a Find over every row. Column widths start at 20
 * and 200 characters; a longer value makes of_setstringlengths save the rows, rebuild the
 * datastore with wider columns through of_adjustlengths, and reimport them. Pairs can be walked
 * with of_getfirstpair and of_getnextpair, which share the il_curpair cursor, or turned into one
 * separated string and back with of_export and of_import.
 */
using Sybase.PowerBuilder;


[PBGroup(@"n_sys_stringstringdictionary", PBGroupType.Object, "",
@"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null,
@"sqdataserviceamor3")]

internal partial class c__n_sys_stringstringdictionary : c__n_sys
{
 #region "Constructor/Destructor Events - RESERVED, DO NOT USE!!!"

 public c__n_sys_stringstringdictionary()
 {
   this.ids_dict = null;
   this.il_curpair = PBLong.DefaultValue;
   // Default column widths, which must match the char lengths in the datastore's syntax because
   // of_add and of_atkeyput compare value lengths against il_valuelen to decide when to widen.
   this.il_keylen = new PBLong(20);
   this.il_valuelen = new PBLong(200);
   // Separator between keys and values in of_export and of_import, the vertical-tab character
   // U+000B.
   this.is_trenner = new PBString("\u000B");
   this._init();
 }

 [PBEventAttribute("create")]
 public override void create()
 {
   base.create();
 }
 
 [PBEventAttribute("destroy")]
 public override void destroy()
 {
   base.destroy();
 }
 
 [PBEventAttribute("constructor")]
 [PBEventToken(PBEventTokens.pbm_constructor)]
 public override PBLong constructor ()
 {
  if (this.ue_useobjectmanager())
   {
      // The object manager creates the datastore with its DataObject already set, so the
      // destructor must release it through the same manager.
      this.ids_dict = (c__ds_sys) PBSystemFunctions.PBCheckNull(c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(this, "ds_sys", "d_sys_StringStringDictionary"));
   }
   else
   {
      this.ids_dict = (c__ds_sys) this.CreateInstance( "ds_sys" );
      this.ids_dict.DataObject = "d_sys_StringStringDictionary";
   }

   // The ancestor constructor runs only after ids_dict exists.
   base.constructor();

  return new PBLong(0);
 }

 [PBEventAttribute("destructor")]
 [PBEventToken(PBEventTokens.pbm_destructor)]
 public override PBLong destructor ()
 {
  if (this.ue_useobjectmanager())
  {
    // Release must follow the same branch that created the datastore in the constructor.
    c__sqdataserviceamor3.GetCurrentApplication().gobj.of_destroy(this.ids_dict);
  }
  else
  {
    ((IPBSession)Sybase.PowerBuilder.Win.PBSession.CurrentSession).DestroyObject(this.ids_dict);
  }

  base.destructor();

  return new PBLong(0);
 }

 [PBEventAttribute("documentation")]
 public override void documentation()
 {
 }

 #endregion
 
 #region "Embedded Source"
#region "Class Scope Variable Declarations"
protected c__ds_sys ids_dict;

/// <summary>
/// Iteration cursor shared by of_getfirstpair, of_getnextpair and of_addcontentsto.
/// </summary>
protected PBLong il_curpair ;

 protected PBLong il_keylen;
 
 protected PBLong il_valuelen;
 
 protected PBString is_trenner;

#endregion


#region "n_sys_stringstringdictionary()"

 [PBEventAttribute("n_sys_stringstringdictionary")]
 public virtual PBInt n_sys_stringstringdictionary()
 {


   return  c__const.ok;
   
 }
 

#endregion

#region "ue_useobjectmanager()"

 [PBEventAttribute("ue_useobjectmanager")]
 public virtual PBBoolean ue_useobjectmanager()
 {


   // Returning true sends both creation and destruction of the datastore through gobj.
   return new PBBoolean( true);
   
 }
 

#endregion

#region "of_removekey()"

 public virtual PBInt of_removekey ([PBReadOnlyAttribute] PBString as_key)
 {
  PBInt ol_return=default(PBInt);

  PBLong ll_row=default(PBLong);

  
  ol_return = c__const.error;

  ll_row = this.of_getkeyrow(as_key);
  
  // Find returns 0 when no row matches, so only a found key reaches DeleteRow, whose result
  // becomes the return value.
  if (ll_row>0) //Key does exist
  {
   ol_return = this.ids_dict.DeleteRow(ll_row);
  }
  
  return ol_return;
  
 }

#endregion

#region "of_lookup()"

 public virtual PBInt of_lookup ([PBReadOnlyAttribute] PBString as_key, ref PBString as_value)
 {
  PBInt ol_return=default(PBInt);

  PBLong ll_row=default(PBLong);


  ll_row = this.of_getkeyrow(as_key);
  
  if (ll_row>0)
  {
   // On a missing key as_value is left unchanged and error is returned.
   as_value = ids_dict.GetItemString(ll_row, 2);
   ol_return = c__const.ok;
  }
  else
  {
   ol_return = c__const.error;
  }
  
  return ol_return;
  
 }

#endregion

#region "of_clear()"

 public virtual PBInt of_clear()
 {
  PBInt ol_return=default(PBInt);

  // Reset removes all rows but keeps the current column widths.
  ol_return = this.ids_dict.Reset() ;

  return ol_return;
  
 }

#endregion

#region "of_haskey()"

 public virtual PBBoolean of_haskey ([PBReadOnlyAttribute] PBString as_key)
 {
  PBBoolean ob_return=default(PBBoolean);


  ob_return = this.of_getkeyrow(as_key) > 0 ;

  return ob_return;
  
 }

#endregion

#region "of_atkeyput()"

 public virtual PBInt of_atkeyput ([PBReadOnlyAttribute] PBString as_key, [PBReadOnlyAttribute] PBString as_value)
 {
  PBInt ol_return=default(PBInt);


  // Passing false means this overload only updates existing keys and never adds one.
  ol_return = this.of_atkeyput(as_key, as_value, false );

  return ol_return;
  
 }

#endregion

#region "of_getkeyrow()"

 public virtual PBLong of_getkeyrow ([PBReadOnlyAttribute] PBString as_key)
 {
  PBLong ll_return=default(PBLong);



  // The tilde is PowerBuilder's escape character, so it is doubled before quotes are escaped;
  // otherwise the tildes added for quotes would be doubled too.
  PBString ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(as_key, "~", "~~");
  ls_key = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_key, "'", "~'");
  // Example: the key O'Neil becomes the expression #1 = 'O~'Neil'. The search covers rows 1 to
  // RowCount, and the first matching row is returned.
  ll_return = this.ids_dict.Find("#1 = '" + ls_key + "'", 1, this.ids_dict.RowCount() );

  return ll_return;
  
 }

#endregion

#region "of_getfirstpair()"

 public virtual PBInt of_getfirstpair (ref PBString as_key, ref PBString as_value)
 {
  PBInt ol_return=default(PBInt);


  // Restarts the cursor so that of_getnextpair continues from row 2.
  this.il_curpair = 1;
  ol_return = this.of_pairat(1, ref as_key, ref as_value);

  return ol_return;
  
 }

#endregion

#region "of_getnextpair()"

 public virtual PBInt of_getnextpair (ref PBString as_key, ref PBString as_value)
 {
  PBInt ol_return=default(PBInt);


  // The cursor moves before reading, so after the last row this returns error and the cursor stays
  // past the end.
  this.il_curpair++;
  ol_return = this.of_pairat(this.il_curpair, ref as_key, ref as_value);

  return ol_return;
  
 }

#endregion

#region "of_count()"

 public virtual PBLong of_count()
 {
  PBLong ll_return=default(PBLong);


  ll_return = this.ids_dict.RowCount();

  return ll_return;
  
 }

#endregion

#region "of_pairat()"

 public virtual PBInt of_pairat (PBLong al_index, ref PBString as_key, ref PBString as_value)
 {
  PBInt ol_return=default(PBInt);


  // Only the upper bound is checked; when it fails, the ref arguments are left unchanged.
  if (al_index<=this.ids_dict.RowCount())
  {
   as_key   = ids_dict.GetItemString(al_index, 1);
   as_value = ids_dict.GetItemString(al_index, 2);
   ol_return= c__const.ok;
  }
  else
  {
   ol_return= c__const.error;
  }
  
  return ol_return;
  
 }

#endregion

#region "of_setstringlengths()"

 public virtual PBInt of_setstringlengths (PBLong al_keylen, PBLong al_valuelen)
 {
  PBInt ol_return=default(PBInt);

  PBString ls_syntax=default(PBString);


  if (this.ids_dict.RowCount()>0) //As we will have to destroy and recreate the datastore later on
  {
   // Rebuilding the datastore drops its rows, so they are saved first as text.
   ls_syntax = this.ids_dict.Describe("datawindow.data");
  }

  this.ids_dict.Reset();
  
  ol_return = this.of_adjustlengths(al_keylen, al_valuelen);
  
  // The stored limits are updated whatever of_adjustlengths returned.
  this.il_keylen = al_keylen;
  this.il_valuelen = al_valuelen;
  
  if (ls_syntax != "")
  {
   // Reloads the saved rows into the rebuilt datastore with its new widths.
   this.ids_dict.ImportString(ls_syntax);
  }

  return ol_return;
  
 }
#endregion

#region "of_atkeyput()"

 public virtual PBInt of_atkeyput ([PBReadOnlyAttribute] PBString as_key, [PBReadOnlyAttribute] PBString as_value, PBBoolean ab_add)
 {
  PBInt ol_return=default(PBInt);

  PBLong ll_row=default(PBLong);



  ll_row = this.of_getkeyrow(as_key);

  if (ll_row>0) //key does exist
  {
   if (PBSystemFunctions.Len(as_value) > this.il_valuelen)
   {
    // Widens to 110 percent of the new value's length, so a 250-character value over the 200 limit
    // gives a width of 275.
    this.of_setstringlengths(this.il_keylen, (PBLong)((PBDecimal)PBSystemFunctions.Len(as_value) * new PBDecimal(1.1m)));
   }

   ol_return = this.ids_dict.SetItem(ll_row, 2, as_value);
  }
  else
  {
   if (ab_add) //key doesn't exist but we are set to add it
   {
    ol_return = this.of_add(as_key, as_value);
   }
   else
   {
    ol_return = c__const.error;
   }
  }
  
  return ol_return;
  
 }

#endregion

#region "of_addcontentsto()"

 public virtual PBInt of_addcontentsto (c__n_sys_stringstringdictionary an_dict)
 {


   // Without overwrite, keys already in an_dict keep their values.
   return this.of_addcontentsto(an_dict, false);
   
 }
 
#endregion

#region "of_display()"

 public virtual Sybase.PowerBuilder.Win.PBWindow of_display(PBString as_title, PBString as_d_, PBBoolean ab_modal)
 {
  PBString ls_object=default(PBString);

  Sybase.PowerBuilder.Win.PBWindow lw__return=default(Sybase.PowerBuilder.Win.PBWindow);



  ls_object = "w_sys_ShowDS";
  if (ab_modal) 
  {
   ls_object += "_modal";
  }
  // Opens w_sys_ShowDS, or its _modal variant, under the application frame, passing the datastore,
  // as_d_ and the title.
  lw__return = 
  c__sqdataserviceamor3.GetCurrentApplication().gobj.of_open(ls_object, c__sqdataserviceamor3.GetCurrentApplication().gmgr.of_getappmgr().of_getframe(), new PBAny((PBPowerObject)(c__ds_sys)(object)PBSystemFunctions.PBCheckNull((PBPowerObject) this.ids_dict)), as_d_, as_title);

  return lw__return;
  
 }
 
#endregion

#region "of_import()"

 public virtual PBLong of_import(PBString as_contents)
 {
  PBLong ll_token=default(PBLong);

  PBString ls_key=default(PBString);

  PBString ls_value=default(PBString);

  c__n_sys_stringsrv lo_srv=default(c__n_sys_stringsrv);

  
  lo_srv = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv();

  // The expected format alternates key and value, as in key1␋value1␋key2␋value2; a␋b␋c␋d gives a=b
  // and c=d and returns 2.
  ls_key = lo_srv.of_gettoken(ref as_contents, this.is_trenner);
  
  while (ls_key != "" || as_contents!="")
  {
   ls_value = lo_srv.of_gettoken(ref as_contents, this.is_trenner);

   // Reverses of_export's escaping, turning {{{ back into {ts.
   ls_value = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_value, "{{{", "{ts");

   // $NULL$ is the marker of_export writes for null values.
   if (ls_value=="$NULL$") 
   {
    ls_value.SetNull();
   }
   
   this.of_add(ls_key, ls_value);
   
   // Counts every pair read, including ones of_add rejects as duplicate or blank.
   ll_token++;
   
   ls_key = lo_srv.of_gettoken(ref as_contents, this.is_trenner);
  }
  
  return ll_token;
  
 }

#endregion

#region "of_export()"

 public virtual PBString of_export()
 {
  PBLong ll_rows=default(PBLong);

  PBLong ii=default(PBLong);

  PBString ls_return=default(PBString);

  PBString ls_temp=default(PBString);



  ll_rows = this.ids_dict.RowCount();

  ii=1;
  
  while (ii<=ll_rows)
  {
   ls_temp = this.ids_dict.GetItemString(ii, 2);

   if (PBSystemFunctions.IsNull(ls_temp)) 
   {
    // Null values are written as $NULL$ so that of_import can restore them as null.
    ls_temp = "$NULL$";
   }

   ls_temp = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getstringsrv().of_globalreplace(ls_temp, "{ts", "{{{");

   // Each pair is followed by a separator, and the one after the last value is trimmed below; a=b
   // and c=null export as a␋b␋c␋$NULL$.
   ls_return += this.ids_dict.GetItemString(ii, 1) + this.is_trenner + ls_temp + this.is_trenner;
   ii += 1;
  }

  ls_return = PBSystemFunctions.Left(ls_return, PBSystemFunctions.Len(ls_return) - PBSystemFunctions.Len(this.is_trenner));
  
  return ls_return;
  
 }

#endregion

#region "of_add()"

 public virtual PBInt of_add ([PBReadOnlyAttribute] PBString as_key, [PBReadOnlyAttribute] PBString as_value)
 {
  PBInt ol_return=default(PBInt);

  PBLong ll_index=default(PBLong);


  if (PBSystemFunctions.Len(as_key)>this.il_keylen)
  {
// An over-long key is reported as an application error, but the method continues and the key width
// is not changed.
c__sqdataserviceamor3.GetCurrentApplication().error.of_apperror(this, "n_sys_StringStringDictionary.of_Add",
  "LZS-E-KEYTOOLONG"+": "+as_key);
  }

  if (PBSystemFunctions.Len(as_value)>this.il_valuelen) 
  {
   // Widening happens before the key checks, so it can rebuild the datastore even when the add is
   // then rejected.
   this.of_setstringlengths(this.il_keylen, (PBLong)((PBDecimal)PBSystemFunctions.Len(as_value) * new PBDecimal(1.1m)));
  }

  // Null or blank keys are rejected.
  if (PBSystemFunctions.IsNull(as_key) || PBSystemFunctions.Trim(as_key)=="" )
  {
   return c__const.error;
  }
  
  if (this.of_haskey(as_key) == false) //key doesn't already exist
  {
   // InsertRow(0) appends the new row after the existing ones.
   ll_index = this.ids_dict.InsertRow(0);
   ids_dict.SetItem(ll_index, 1, as_key);
   ids_dict.SetItem(ll_index, 2, as_value);
   ol_return = c__const.ok;
  }
  else
  {
   ol_return = c__const.error;
  }
  
  return ol_return;
  
 }

#endregion

#region "of_adjustlengths()"

 public virtual PBInt of_adjustlengths (PBLong al_keylen, PBLong al_valuelen)
 {
  PBString ls_type = "(type=";
  
  PBInt ol_return=default(PBInt);

  PBLong ll_start=default(PBLong);

  PBLong ll_length=default(PBLong);

  PBString ls_synt=default(PBString);

  
  ol_return = c__const.ok;

  // Reads the full DataWindow syntax through the Object property so that the column types can be
  // edited as text.
  ls_synt = (PBString)((PBExtObject)((PBExtObject) ids_dict.Object)["datawindow", PBBoolean.False].Value)["syntax", PBBoolean.True] ;

  //1.-----------------------------------------------------
  
  ll_start = PBSystemFunctions.Pos(ls_synt, ls_type);
  // The first "(type=" belongs to the key column; ll_start now points just past it, at the type
  // text.
  ll_start += PBSystemFunctions.Len(ls_type);
  
  // The type text runs up to the next space, e.g. char(20) in "(type=char(20) ...".
  ll_length = PBSystemFunctions.Pos(ls_synt, " ", ll_start) - ll_start;

  ls_synt = PBSystemFunctions.Replace(ls_synt, ll_start, ll_length, "char(" + PBSystemFunctions.String(al_keylen) + ")");

  if (ls_synt == "")
  {
   return  c__const.error;
  }

  //2.-----------------------------------------------------
  
  ll_start = PBSystemFunctions.Pos(ls_synt, ls_type, ll_start);
  // Searching on from the first match finds the second column, the value.
  ll_start += PBSystemFunctions.Len(ls_type);

  ll_length = PBSystemFunctions.Pos(ls_synt, " ", ll_start) - ll_start;

  ls_synt = PBSystemFunctions.Replace(ls_synt, ll_start, ll_length, "char(" + PBSystemFunctions.String(al_valuelen) + ")");
  
  if (ls_synt == "")
  {
   return c__const.error;
  }
  // Create replaces the datastore's definition and discards its rows, so callers must keep their
  // own copy.
  ol_return = this.ids_dict.Create(ls_synt);

  return ol_return;
  
 }

#endregion

#region "of_addcontentsto()"

 public virtual PBInt of_addcontentsto (c__n_sys_stringstringdictionary an_dict, PBBoolean ab_overwrite)
 {
  PBInt ll_pair=default(PBInt);

  PBString ls_key=default(PBString);

  PBString ls_value=default(PBString);

  
  // Uses this dictionary's shared cursor, so other iteration on it during the copy would change
  // which pairs are visited.
  ll_pair = this.of_getfirstpair(ref ls_key, ref ls_value);
  
  while (ll_pair == c__const.ok)
  {
   if (ab_overwrite) 
   {
    // Overwrite puts each value, adding keys that are missing; the other branch uses of_add, which
    // leaves existing keys unchanged.
    an_dict.of_atkeyput(ls_key, ls_value, true);
   }
   else
   {
    an_dict.of_add(ls_key, ls_value);
   }
   
   ll_pair = this.of_getnextpair(ref ls_key, ref ls_value);
  }
  
  // Returns ok whatever the individual puts or adds returned.
  return c__const.ok;
  
 }

#endregion

#region "cast"
///<summary>
///<para>
///PowerScript to C# Cast Operator. Use this operator to cast from System.Object or Sybase.PowerBuilder.PBAny to c__n_sys_stringstringdictionary.
///</para>
///</summary>
///<param name="v">Value to Cast</param>
///<returns></returns>
public static explicit operator c__n_sys_stringstringdictionary(PBAny v)
{
 if (v.Value is PBUnboundedAnyArray)
 {
  PBUnboundedAnyArray arr = (PBUnboundedAnyArray) v.Value;
  c__n_sys_stringstringdictionary obj = new c__n_sys_stringstringdictionary();
  // A new instance is filled from the array, and null is returned when FromUnboundedAnyArray does
  // not return a positive value.
  if (obj.FromUnboundedAnyArray(arr) > 0)
  {
   return obj;
  }
  else
  {
   return null;
  }
 }
 else
 {
     // Any other value is cast directly.
     return (c__n_sys_stringstringdictionary) v.Value;
 }
}
#endregion



 #endregion
 }
