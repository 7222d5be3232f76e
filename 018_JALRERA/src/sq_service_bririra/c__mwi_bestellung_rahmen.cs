/*
 * Declares five named integer constants of a PowerBuilder enumerated datatype as static PBLong
 * fields, valued 0 through 4. It also supplies the create and destroy lifecycle and an explicit
 * conversion from PBAny. The conversion unwraps an instance already held in the PBAny, or builds a
 * new one from an unbounded any-array and keeps it only when that fill reports success.
 */
namespace sq_service_bririra {
    using Sybase.PowerBuilder;
    
    [PBGroup("mwi_bestellung_rahmen", PBGroupType.DATATYPE, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins" +
        "\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
    internal partial class c__mwi_bestellung_rahmen : PBNonVisualObject {
        
        /// <summary>
        /// This set starts at 0, unlike the other groups in this namespace, which begin at 1 or 2.
        /// Here 0 is a valid member value.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "bestellung__0", null, "mwi_bestellung_rahmen", 0, typeof(PBInt), PBModifier.CONSTANT, "= 0")]
        [PBConstant()]
        public static PBLong bestellung__0 = (PBLong)new PBInt(0);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "rahmenvertrag__1", null, "mwi_bestellung_rahmen", 1, typeof(PBInt), PBModifier.CONSTANT, "= 1")]
        [PBConstant()]
        public static PBLong rahmenvertrag__1 = (PBLong)new PBInt(1);
        
        /// <summary>
        /// The values are consecutive, so 2 sits between 1 and 3 with no gaps.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "verbrauchsmeldung__2", null, "mwi_bestellung_rahmen", 2, typeof(PBInt), PBModifier.CONSTANT, "= 2")]
        [PBConstant()]
        public static PBLong verbrauchsmeldung__2 = (PBLong)new PBInt(2);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "pharma_groszhandel__3", null, "mwi_bestellung_rahmen", 3, typeof(PBInt), PBModifier.CONSTANT, "= 3")]
        [PBConstant()]
        public static PBLong pharma_groszhandel__3 = (PBLong)new PBInt(3);
        
        /// <summary>
        /// The last member is 4, so the valid range is 0 to 4 inclusive.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "konsignationsbestellung__4", null, "mwi_bestellung_rahmen", 4, typeof(PBInt), PBModifier.CONSTANT, "= 4")]
        [PBConstant()]
        public static PBLong konsignationsbestellung__4 = (PBLong)new PBInt(4);

        
        [PBEvent("create")]
        public override void create() {
            // The base object is created before the constructor event fires, so handlers see it
            // fully set up.
            base.create();
            TriggerEvent(new PBString("constructor"));
        }
        
        [PBEvent("destroy")]
        public override void destroy() {
            // The destructor event runs first, while the object is intact, and base.destroy
            // releases it afterwards.
            TriggerEvent(new PBString("destructor"));
            base.destroy();
        }
        
        public c__mwi_bestellung_rahmen() {
            // The constructor only calls _init; it sets nothing else.
            _init();
        }
        
        public static explicit operator c__mwi_bestellung_rahmen(PBAny v) {
            // An unbounded any-array Value is copied into a new instance via
            // FromUnboundedAnyArray.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray a = ((PBUnboundedAnyArray)(v.Value));
                c__mwi_bestellung_rahmen b = new c__mwi_bestellung_rahmen();
                // A positive result returns the new instance; 0 or a negative result yields null
                // instead of a partly filled object.
                if ((b.FromUnboundedAnyArray(a) > 0)) {
                    return b;
                }
                else {
                    return null;
                }
            }
            else {
                // A non-array Value is cast as is, so null passes through and a different object
                // type throws InvalidCastException.
                return ((c__mwi_bestellung_rahmen)(v.Value));
            }
        }
    }
}
