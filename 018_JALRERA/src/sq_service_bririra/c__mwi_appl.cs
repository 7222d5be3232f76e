/*
 * Defines five named integer constants, valued 1 through 5, of a PowerBuilder enumerated datatype
 * as static PBLong fields, plus the lifecycle events and a conversion from PBAny. Because the
 * fields are static, reading them needs no instance. Instances come either from the constructor or
 * from the PBAny conversion, which can restore one from an unbounded any-array.
 */
namespace sq_service_bririra {
    using Sybase.PowerBuilder;
    
    [PBGroup("mwi_appl", PBGroupType.DATATYPE, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins" +
        "\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
    internal partial class c__mwi_appl : PBNonVisualObject {
        
        /// <summary>
        /// The attribute records the type as PBInt with initializer text "= 1" and ordinal 1, and
        /// the field holds the same 1 widened to PBLong, so both views report the same number.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "zentenor", null, "mwi_appl", 1, typeof(PBInt), PBModifier.CONSTANT, "= 1")]
        [PBConstant()]
        public static PBLong zentenor = (PBLong)new PBInt(1);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "zentenor_ass", null, "mwi_appl", 2, typeof(PBInt), PBModifier.CONSTANT, "= 2")]
        [PBConstant()]
        public static PBLong zentenor_ass = (PBLong)new PBInt(2);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "zentenor_comm", null, "mwi_appl", 3, typeof(PBInt), PBModifier.CONSTANT, "= 3")]
        [PBConstant()]
        public static PBLong zentenor_comm = (PBLong)new PBInt(3);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "muse_schrank", null, "mwi_appl", 4, typeof(PBInt), PBModifier.CONSTANT, "= 4")]
        [PBConstant()]
        public static PBLong muse_schrank = (PBLong)new PBInt(4);
        
        /// <summary>
        /// This is the last of five consecutive values. As with the others, the ordinal, the
        /// initializer text and the assigned value all repeat 5, so editing one of them without the
        /// others makes them disagree.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "zentenor_cle", null, "mwi_appl", 5, typeof(PBInt), PBModifier.CONSTANT, "= 5")]
        [PBConstant()]
        public static PBLong zentenor_cle = (PBLong)new PBInt(5);

        
        [PBEvent("create")]
        public override void create() {
            // The base object is created before the constructor event is triggered, so event
            // handlers run against an initialized object.
            base.create();
            TriggerEvent(new PBString("constructor"));
        }
        
        [PBEvent("destroy")]
        public override void destroy() {
            // The order here is the reverse of create: handlers run first, then the base releases
            // the object.
            TriggerEvent(new PBString("destructor"));
            base.destroy();
        }
        
        public c__mwi_appl() {
            // The constructor itself does nothing but delegate to _init.
            _init();
        }
        
        public static explicit operator c__mwi_appl(PBAny v) {
            // For a PBAny whose Value is an unbounded any-array, a new instance is filled from it
            // and returned only when FromUnboundedAnyArray yields a value above 0. A result of 0
            // gives null.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray a = ((PBUnboundedAnyArray)(v.Value));
                c__mwi_appl b = new c__mwi_appl();
                if ((b.FromUnboundedAnyArray(a) > 0)) {
                    return b;
                }
                else {
                    return null;
                }
            }
            else {
                // A non-array Value is returned by a plain reference cast, so a wrong type fails
                // here with an exception rather than producing null.
                return ((c__mwi_appl)(v.Value));
            }
        }
    }
}
