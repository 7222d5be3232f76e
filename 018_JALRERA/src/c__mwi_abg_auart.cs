/*
 * Holds five static PBLong constants, valued 0 through 4, inside a PowerBuilder non-visual object,
 * and callers read them through the class without creating an instance. The other members follow
 * the runtime's object lifecycle: create and destroy raise the constructor and destructor events,
 * and an explicit cast recovers an instance from a PBAny.
 */
using Sybase.PowerBuilder;

[PBGroup("mwi_abg_auart",PBGroupType.UserObject,"","c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl",null,"sqdataserviceamor3")]
internal partial class c__mwi_abg_auart : PBNonVisualObject
{
   /// <summary>
   /// For each constant, the attribute's ordinal, the numeric suffix of the name and the
   /// initializer text all equal the stored value, so a new member must keep all three in step.
   /// </summary>
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "normalauftrag__0",null,"mwi_abg_auart", 0, typeof(PBInt), PBModifier.None,"= 0")]
   [PBConstantAttribute]
   public static PBLong normalauftrag__0 = (PBLong)((PBInt)0);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "ausnahmeauftrag__1",null,"mwi_abg_auart", 1, typeof(PBInt), PBModifier.None,"= 1")]
   [PBConstantAttribute]
   public static PBLong ausnahmeauftrag__1 = (PBLong)((PBInt)1);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "expressauftrag__2",null,"mwi_abg_auart", 2, typeof(PBInt), PBModifier.None,"= 2")]
   [PBConstantAttribute]
   public static PBLong expressauftrag__2 = (PBLong)((PBInt)2);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "direktauftrag__3",null,"mwi_abg_auart", 3, typeof(PBInt), PBModifier.None,"= 3")]
   [PBConstantAttribute]
   public static PBLong direktauftrag__3 = (PBLong)((PBInt)3);
   [PBVariableAttribute(VariableTypeKind.CONSTANT, "sonderanforderung__4",null,"mwi_abg_auart", 4, typeof(PBInt), PBModifier.None,"= 4")]
   [PBConstantAttribute]
   public static PBLong sonderanforderung__4 = (PBLong)((PBInt)4);

   [PBEventAttribute("create")]
   public override void create()
   {
      // Base setup runs before the constructor event, so its handlers see an object that is
      // already created.
      base.create();
      this.TriggerEvent("constructor");
   }

   [PBEventAttribute("destroy")]
   public override void destroy()
   {
      this.TriggerEvent("destructor");
      base.destroy();
   }

   public c__mwi_abg_auart()
   {
      _init();
   }

   public static explicit operator c__mwi_abg_auart(PBAny v)
   {
      PBUnboundedAnyArray pba;
      c__mwi_abg_auart    temp;
      #pragma warning disable 162
      if ((v.Value is PBUnboundedAnyArray))
      {
         pba = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
         temp = new c__mwi_abg_auart();
         // Only a positive result from FromUnboundedAnyArray counts as success; zero or a negative
         // value makes the cast yield null rather than a partly filled object.
         if (temp.FromUnboundedAnyArray(pba) > 0)
         {
            return temp;
         }
         return null;
      }
      return (c__mwi_abg_auart)v.Value;
      #pragma warning restore 162
   }
}
