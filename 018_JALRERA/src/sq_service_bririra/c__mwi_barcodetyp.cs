/*
 * Exposes six named integer constants, valued 1 through 6, of a PowerBuilder enumerated datatype
 * as static PBLong fields. It also provides the lifecycle events and an explicit conversion from
 * PBAny. The constants need no instance. An instance is built only through the constructor or the
 * conversion, which either unwraps an object already held in the PBAny or rebuilds one from an
 * unbounded any-array.
 */
namespace sq_service_bririra {
    using Sybase.PowerBuilder;
    
    [PBGroup("mwi_barcodetyp", PBGroupType.DATATYPE, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins" +
        "\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
    internal partial class c__mwi_barcodetyp : PBNonVisualObject {
        
        /// <summary>
        /// The first member has value 1, so a 0 matches no constant in this set.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "gs1_1", null, "mwi_barcodetyp", 1, typeof(PBInt), PBModifier.CONSTANT, "= 1")]
        [PBConstant()]
        public static PBLong gs1_1 = (PBLong)new PBInt(1);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "hibc_2", null, "mwi_barcodetyp", 2, typeof(PBInt), PBModifier.CONSTANT, "= 2")]
        [PBConstant()]
        public static PBLong hibc_2 = (PBLong)new PBInt(2);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "ppn_3", null, "mwi_barcodetyp", 3, typeof(PBInt), PBModifier.CONSTANT, "= 3")]
        [PBConstant()]
        public static PBLong ppn_3 = (PBLong)new PBInt(3);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "pzn_4", null, "mwi_barcodetyp", 4, typeof(PBInt), PBModifier.CONSTANT, "= 4")]
        [PBConstant()]
        public static PBLong pzn_4 = (PBLong)new PBInt(4);
        
        /// <summary>
        /// The attribute's ordinal 5, its initializer "= 5" and the PBInt 5 stay equal, as in every
        /// entry of this class.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "lieartnumasgs1_5", null, "mwi_barcodetyp", 5, typeof(PBInt), PBModifier.CONSTANT, "= 5")]
        [PBConstant()]
        public static PBLong lieartnumasgs1_5 = (PBLong)new PBInt(5);
        
        /// <summary>
        /// The highest value is 6, making the valid range 1 to 6 with no gaps. A value outside it
        /// matches none of these fields.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "code39_6", null, "mwi_barcodetyp", 6, typeof(PBInt), PBModifier.CONSTANT, "= 6")]
        [PBConstant()]
        public static PBLong code39_6 = (PBLong)new PBInt(6);

        
        [PBEvent("create")]
        public override void create() {
            // Base creation comes before the constructor event so that event code runs on a ready
            // object.
            base.create();
            TriggerEvent(new PBString("constructor"));
        }
        
        [PBEvent("destroy")]
        public override void destroy() {
            // The destructor event is triggered while the base object still exists; base.destroy
            // follows.
            TriggerEvent(new PBString("destructor"));
            base.destroy();
        }
        
        public c__mwi_barcodetyp() {
            _init();
        }
        
        public static explicit operator c__mwi_barcodetyp(PBAny v) {
            // Yields null when the any-array conversion reports 0 or less, so callers of this cast
            // must handle a null result.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray a = ((PBUnboundedAnyArray)(v.Value));
                c__mwi_barcodetyp b = new c__mwi_barcodetyp();
                if ((b.FromUnboundedAnyArray(a) > 0)) {
                    return b;
                }
                else {
                    return null;
                }
            }
            else {
                // For a Value that is not an any-array, the direct cast returns the held instance
                // itself; a foreign type throws InvalidCastException.
                return ((c__mwi_barcodetyp)(v.Value));
            }
        }
    }
}
