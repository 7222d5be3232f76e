/*
 * Holds three named integer constants of one PowerBuilder enumerated datatype as static PBLong
 * fields, together with the object lifecycle and a conversion from PBAny. Instances carry no
 * fields of their own. create and destroy wrap the base lifecycle around the constructor and
 * destructor events. The explicit operator either unwraps an existing instance or rebuilds one
 * from an unbounded any-array.
 */
namespace sq_service_bririra {
    using Sybase.PowerBuilder;
    
    [PBGroup("mwi_abg_stalog", PBGroupType.DATATYPE, "", "c:\\valvivex zentenor\\work\\new" +
        "\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachann" +
        "el\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\pab_dotnet.pbl", null, "sqdataserviceamor3")]
    internal partial class c__mwi_abg_stalog : PBNonVisualObject {
        
        /// <summary>
        /// Each constant is declared to the runtime as a PBInt whose ordinal argument equals its
        /// value, here 1, and the C# field stores it widened to PBLong. The three values run 1, 2,
        /// 3 with no gaps.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "angelegt__1", null, "mwi_abg_stalog", 1, typeof(PBInt), PBModifier.CONSTANT, "= 1")]
        [PBConstant()]
        public static PBLong angelegt__1 = (PBLong)new PBInt(1);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "uebermittelt__2", null, "mwi_abg_stalog", 2, typeof(PBInt), PBModifier.CONSTANT, "= 2")]
        [PBConstant()]
        public static PBLong uebermittelt__2 = (PBLong)new PBInt(2);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "rueckgemeldet__3", null, "mwi_abg_stalog", 3, typeof(PBInt), PBModifier.CONSTANT, "= 3")]
        [PBConstant()]
        public static PBLong rueckgemeldet__3 = (PBLong)new PBInt(3);
        
        [PBEvent("create")]
        public override void create() {
            // Base creation runs first, so handlers of the constructor event see a fully created
            // object.
            base.create();
            TriggerEvent(new PBString("constructor"));
        }
        
        [PBEvent("destroy")]
        public override void destroy() {
            // The destructor event fires before base teardown, while the object is still usable.
            TriggerEvent(new PBString("destructor"));
            base.destroy();
        }
        
        public c__mwi_abg_stalog() {
            _init();
        }
        
        public static explicit operator c__mwi_abg_stalog(PBAny v) {
            // Returns null instead of throwing when FromUnboundedAnyArray returns 0 or less. Any
            // other value is cast directly, which gives null for a null Value and throws
            // InvalidCastException for an object of another type.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray a = ((PBUnboundedAnyArray)(v.Value));
                c__mwi_abg_stalog b = new c__mwi_abg_stalog();
                if ((b.FromUnboundedAnyArray(a) > 0)) {
                    return b;
                }
                else {
                    return null;
                }
            }
            else {
                return ((c__mwi_abg_stalog)(v.Value));
            }
        }
    }
}
