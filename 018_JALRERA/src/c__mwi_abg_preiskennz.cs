/*
 * Provides fourteen named PBLong constants, valued 0 through 13, on a PowerBuilder non-visual
 * object, and the rest of the program reads them statically. Creation and destruction run the base
 * lifecycle around the object's own constructor and destructor events. An explicit conversion
 * either rebuilds an instance from an Any array or casts the instance held in a PBAny, and returns
 * null when an array cannot be loaded.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_abg_preiskennz",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class c__mwi_abg_preiskennz : PBNonVisualObject
{
   /// <summary>
   /// The attribute's initializer text "= 0" records the field's initializer and must match it, as
   /// it does for every member below.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "keinpreis__0",null,"mwi_abg_preiskennz", 0, typeof(PBInt), PBModifier.None,"= 0")]
   [PBConstantAttribute]
   public static PBLong keinpreis__0 = (PBLong)((PBInt)0);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "kundenkondition__1",null,"mwi_abg_preiskennz", 1, typeof(PBInt), PBModifier.None,"= 1")]
   [PBConstantAttribute]
   public static PBLong kundenkondition__1 = (PBLong)((PBInt)1);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "preisliste__2",null,"mwi_abg_preiskennz", 2, typeof(PBInt), PBModifier.None,"= 2")]
   [PBConstantAttribute]
   public static PBLong preisliste__2 = (PBLong)((PBInt)2);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "fvk_artikel__3",null,"mwi_abg_preiskennz", 3, typeof(PBInt), PBModifier.None,"= 3")]
   [PBConstantAttribute]
   public static PBLong fvk_artikel__3 = (PBLong)((PBInt)3);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "apoekpreis_artikel__4",null,"mwi_abg_preiskennz", 4, typeof(PBInt), PBModifier.None,"= 4")]
   [PBConstantAttribute]
   public static PBLong apoekpreis_artikel__4 = (PBLong)((PBInt)4);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "apovkpreis_artikel__5",null,"mwi_abg_preiskennz", 5, typeof(PBInt), PBModifier.None,"= 5")]
   [PBConstantAttribute]
   public static PBLong apovkpreis_artikel__5 = (PBLong)((PBInt)5);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "apoekpreis_abda__6",null,"mwi_abg_preiskennz", 6, typeof(PBInt), PBModifier.None,"= 6")]
   [PBConstantAttribute]
   public static PBLong apoekpreis_abda__6 = (PBLong)((PBInt)6);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "apovkpreis_abda__7",null,"mwi_abg_preiskennz", 7, typeof(PBInt), PBModifier.None,"= 7")]
   [PBConstantAttribute]
   public static PBLong apovkpreis_abda__7 = (PBLong)((PBInt)7);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "epr__8",null,"mwi_abg_preiskennz", 8, typeof(PBInt), PBModifier.None,"= 8")]
   [PBConstantAttribute]
   public static PBLong epr__8 = (PBLong)((PBInt)8);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "gdp__9",null,"mwi_abg_preiskennz", 9, typeof(PBInt), PBModifier.None,"= 9")]
   [PBConstantAttribute]
   public static PBLong gdp__9 = (PBLong)((PBInt)9);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "originalbeleg__10",null,"mwi_abg_preiskennz", 10, typeof(PBInt), PBModifier.None,"= 10")]
   [PBConstantAttribute]
   public static PBLong originalbeleg__10 = (PBLong)((PBInt)10);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "manuell__11",null,"mwi_abg_preiskennz", 11, typeof(PBInt), PBModifier.None,"= 11")]
   [PBConstantAttribute]
   public static PBLong manuell__11 = (PBLong)((PBInt)11);
   /// <summary>
   /// Two names here contain a doubled underscore before their suffix, and the attribute strings
   /// repeat them exactly, so a rename must change the field and its attribute together.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "oeffentlicheapo__artikel__12",null,"mwi_abg_preiskennz", 12, typeof(PBInt), PBModifier.None,"= 12")]
   [PBConstantAttribute]
   public static PBLong oeffentlicheapo__artikel__12 = (PBLong)((PBInt)12);
   /// <summary>
   /// This is the highest value, 13; the codes run without gaps, so the set spans 0..13.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "groszhandelek__artikel__13",null,"mwi_abg_preiskennz", 13, typeof(PBInt), PBModifier.None,"= 13")]
   [PBConstantAttribute]
   public static PBLong groszhandelek__artikel__13 = (PBLong)((PBInt)13);

   [PBEventAttribute("create")]
   public override void create()
   {
      base.create();
      this.TriggerEvent("constructor");
   }

   [PBEventAttribute("destroy")]
   public override void destroy()
   {
      // Destructor handlers run before base.destroy, while the object is still fully usable.
      this.TriggerEvent("destructor");
      base.destroy();
   }

   public c__mwi_abg_preiskennz()
   {
      // Runs _init for each new instance, including the ones made during conversion.
      _init();
   }

   public static explicit operator c__mwi_abg_preiskennz(PBAny v)
   {
      PBUnboundedAnyArray pba;
      c__mwi_abg_preiskennz temp;
      #pragma warning disable 162
      // For example, an Any wrapping an unbounded array whose load returns 1 yields the new
      // object, and one whose load returns 0 yields null; an Any wrapping an existing instance
      // skips this branch.
      if ((v.Value is PBUnboundedAnyArray))
      {
         pba = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
         temp = new c__mwi_abg_preiskennz();
         if (temp.FromUnboundedAnyArray(pba) > 0)
         {
            return temp;
         }
         return null;
      }
      // Values that are not arrays are cast as they are, so an Any holding an unrelated object
      // makes this cast throw instead of returning null.
      return (c__mwi_abg_preiskennz)v.Value;
      #pragma warning restore 162
   }
}
