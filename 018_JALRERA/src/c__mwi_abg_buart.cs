/*
 * Groups sixteen static PBLong constants, numbered 0 through 15, in a PowerBuilder non-visual
 * object so other code can compare or store these codes by name. The lifecycle methods wrap the
 * object's own constructor and destructor events around base creation and teardown. An explicit
 * operator converts a PBAny back into this type and accepts either a stored instance or an
 * unbounded Any array that is loaded into a new one.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_abg_buart",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class c__mwi_abg_buart : PBNonVisualObject
{
   /// <summary>
   /// Each value is written as a PBInt literal and cast to PBLong; every value here fits both
   /// types, so the cast never changes a code, and 15 stays 15.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "kommission__0",null,"mwi_abg_buart", 0, typeof(PBInt), PBModifier.None,"= 0")]
   [PBConstantAttribute]
   public static PBLong kommission__0 = (PBLong)((PBInt)0);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "inventurkorrektur__1",null,"mwi_abg_buart", 1, typeof(PBInt), PBModifier.None,"= 1")]
   [PBConstantAttribute]
   public static PBLong inventurkorrektur__1 = (PBLong)((PBInt)1);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "lagerumbuchung__2",null,"mwi_abg_buart", 2, typeof(PBInt), PBModifier.None,"= 2")]
   [PBConstantAttribute]
   public static PBLong lagerumbuchung__2 = (PBLong)((PBInt)2);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "verkauf_mitarbeiter__3",null,"mwi_abg_buart", 3, typeof(PBInt), PBModifier.None,"= 3")]
   [PBConstantAttribute]
   public static PBLong verkauf_mitarbeiter__3 = (PBLong)((PBInt)3);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "verkauf_kunde__4",null,"mwi_abg_buart", 4, typeof(PBInt), PBModifier.None,"= 4")]
   [PBConstantAttribute]
   public static PBLong verkauf_kunde__4 = (PBLong)((PBInt)4);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "eigenherstellung_rohstoff__5",null,"mwi_abg_buart", 5, typeof(PBInt), PBModifier.None,"= 5")]
   [PBConstantAttribute]
   public static PBLong eigenherstellung_rohstoff__5 = (PBLong)((PBInt)5);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "eigenherstellung_produkt__6",null,"mwi_abg_buart", 6, typeof(PBInt), PBModifier.None,"= 6")]
   [PBConstantAttribute]
   public static PBLong eigenherstellung_produkt__6 = (PBLong)((PBInt)6);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "wertbuchung__7",null,"mwi_abg_buart", 7, typeof(PBInt), PBModifier.None,"= 7")]
   [PBConstantAttribute]
   public static PBLong wertbuchung__7 = (PBLong)((PBInt)7);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "umbuchung__8",null,"mwi_abg_buart", 8, typeof(PBInt), PBModifier.None,"= 8")]
   [PBConstantAttribute]
   public static PBLong umbuchung__8 = (PBLong)((PBInt)8);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "nachbuchung__9",null,"mwi_abg_buart", 9, typeof(PBInt), PBModifier.None,"= 9")]
   [PBConstantAttribute]
   public static PBLong nachbuchung__9 = (PBLong)((PBInt)9);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "eigenherstellung_autom__10",null,"mwi_abg_buart", 10, typeof(PBInt), PBModifier.None,"= 10")]
   [PBConstantAttribute]
   public static PBLong eigenherstellung_autom__10 = (PBLong)((PBInt)10);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "auftrag__11",null,"mwi_abg_buart", 11, typeof(PBInt), PBModifier.None,"= 11")]
   [PBConstantAttribute]
   public static PBLong auftrag__11 = (PBLong)((PBInt)11);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "transportmittel__12",null,"mwi_abg_buart", 12, typeof(PBInt), PBModifier.None,"= 12")]
   [PBConstantAttribute]
   public static PBLong transportmittel__12 = (PBLong)((PBInt)12);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "mwa_korrektur__13",null,"mwi_abg_buart", 13, typeof(PBInt), PBModifier.None,"= 13")]
   [PBConstantAttribute]
   public static PBLong mwa_korrektur__13 = (PBLong)((PBInt)13);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "verfallstation__14",null,"mwi_abg_buart", 14, typeof(PBInt), PBModifier.None,"= 14")]
   [PBConstantAttribute]
   public static PBLong verfallstation__14 = (PBLong)((PBInt)14);
   /// <summary>
   /// This is the highest code in the set, and the values run from 0 with no gaps, so a stored
   /// value outside 0..15 matches none of these constants.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "kontencode__15",null,"mwi_abg_buart", 15, typeof(PBInt), PBModifier.None,"= 15")]
   [PBConstantAttribute]
   public static PBLong kontencode__15 = (PBLong)((PBInt)15);

   [PBEventAttribute("create")]
   public override void create()
   {
      base.create();
      this.TriggerEvent("constructor");
   }

   [PBEventAttribute("destroy")]
   public override void destroy()
   {
      // The destructor event fires while the base object is still intact, and base teardown runs
      // only afterwards, which is the reverse of the order used in create.
      this.TriggerEvent("destructor");
      base.destroy();
   }

   public c__mwi_abg_buart()
   {
      // Every construction path runs _init, including the instance the explicit operator creates.
      _init();
   }

   public static explicit operator c__mwi_abg_buart(PBAny v)
   {
      PBUnboundedAnyArray pba;
      c__mwi_abg_buart    temp;
      #pragma warning disable 162
      // Separates the two shapes a PBAny can hold: an unbounded Any array, which must be loaded
      // into a fresh object, or any other value, which is cast directly.
      if ((v.Value is PBUnboundedAnyArray))
      {
         pba = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
         temp = new c__mwi_abg_buart();
         if (temp.FromUnboundedAnyArray(pba) > 0)
         {
            return temp;
         }
         return null;
      }
      // If the Any holds an instance of this class, that instance is returned as it is, and a null
      // value yields null; any other type makes the cast throw instead of returning null.
      return (c__mwi_abg_buart)v.Value;
      #pragma warning restore 162
   }
}
