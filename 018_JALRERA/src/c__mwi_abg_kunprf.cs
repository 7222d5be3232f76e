/*
 * Declares a PowerBuilder non-visual object whose only data is five static PBLong constants,
 * valued 0 to 4 and used as named codes. Creation, destruction, construction and conversion from
 * PBAny follow the same lifecycle and conversion pattern as the other code classes in this group.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_abg_kunprf",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class c__mwi_abg_kunprf : PBNonVisualObject
{
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "hausanforderungsstelle__0",null,"mwi_abg_kunprf", 0, typeof(PBInt), PBModifier.None,"= 0")]
   [PBConstantAttribute]
   public static PBLong hausanforderungsstelle__0 = (PBLong)((PBInt)0);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "hausmitarbeiter__1",null,"mwi_abg_kunprf", 1, typeof(PBInt), PBModifier.None,"= 1")]
   [PBConstantAttribute]
   public static PBLong hausmitarbeiter__1 = (PBLong)((PBInt)1);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "kunde__2",null,"mwi_abg_kunprf", 2, typeof(PBInt), PBModifier.None,"= 2")]
   [PBConstantAttribute]
   public static PBLong kunde__2 = (PBLong)((PBInt)2);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "rezept_patient__3",null,"mwi_abg_kunprf", 3, typeof(PBInt), PBModifier.None,"= 3")]
   [PBConstantAttribute]
   public static PBLong rezept_patient__3 = (PBLong)((PBInt)3);
   /// <summary>
   /// This is the top of the range; the codes are consecutive from 0, so any stored value below 0
   /// or above 4 has no named constant here.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "btmrezept__4",null,"mwi_abg_kunprf", 4, typeof(PBInt), PBModifier.None,"= 4")]
   [PBConstantAttribute]
   public static PBLong btmrezept__4 = (PBLong)((PBInt)4);

   [PBEventAttribute("create")]
   public override void create()
   {
      base.create();
      // Raising the constructor event after base.create keeps the PowerBuilder order: ancestor
      // setup first, then the object's own constructor handlers.
      this.TriggerEvent("constructor");
   }

   [PBEventAttribute("destroy")]
   public override void destroy()
   {
      this.TriggerEvent("destructor");
      base.destroy();
   }

   public c__mwi_abg_kunprf()
   {
      _init();
   }

   public static explicit operator c__mwi_abg_kunprf(PBAny v)
   {
      PBUnboundedAnyArray pba;
      c__mwi_abg_kunprf   temp;
      #pragma warning disable 162
      if ((v.Value is PBUnboundedAnyArray))
      {
         pba = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
         // A new instance is created for every conversion, so the result shares no object identity
         // with the array; if loading fails, that instance is dropped and null is returned.
         temp = new c__mwi_abg_kunprf();
         if (temp.FromUnboundedAnyArray(pba) > 0)
         {
            return temp;
         }
         return null;
      }
      return (c__mwi_abg_kunprf)v.Value;
      #pragma warning restore 162
   }
}
