/*
 * Declares the named integer constants of one PowerBuilder enumerated datatype as static PBLong
 * fields. Unlike a dense enumeration, the values are sparse: 2 to 5, 10 to 14, 16, 23, 31 to 35,
 * 40, 101 and 201. Any check on an incoming number therefore has to compare against the listed
 * fields rather than a simple range. The class also carries the usual create and destroy events
 * and a conversion from PBAny, which unwraps an instance or rebuilds one from an unbounded
 * any-array.
 */
namespace sq_service_bririra {
    using Sybase.PowerBuilder;
    
    [PBGroup("mwi_belegart", PBGroupType.DATATYPE, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins" +
        "\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\net_imports.pbl", null, "sqdataserviceamor3")]
    internal partial class c__mwi_belegart : PBNonVisualObject {
        
        /// <summary>
        /// The set starts at 2; neither 0 nor 1 has a constant here.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "eingangsrechnung_2", null, "mwi_belegart", 2, typeof(PBInt), PBModifier.CONSTANT, "= 2")]
        [PBConstant()]
        public static PBLong eingangsrechnung_2 = (PBLong)new PBInt(2);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "lieferschein_3", null, "mwi_belegart", 3, typeof(PBInt), PBModifier.CONSTANT, "= 3")]
        [PBConstant()]
        public static PBLong lieferschein_3 = (PBLong)new PBInt(3);
        
        /// <summary>
        /// Values 4 and 5 continue the run that starts at 2, giving four consecutive members from 2
        /// to 5.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "eigenherst_produkt_4", null, "mwi_belegart", 4, typeof(PBInt), PBModifier.CONSTANT, "= 4")]
        [PBConstant()]
        public static PBLong eigenherst_produkt_4 = (PBLong)new PBInt(4);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "eigenherst_rohstoff_5", null, "mwi_belegart", 5, typeof(PBInt), PBModifier.CONSTANT, "= 5")]
        [PBConstant()]
        public static PBLong eigenherst_rohstoff_5 = (PBLong)new PBInt(5);
        
        /// <summary>
        /// The values jump from 5 to 10, so 6 through 9 have no constant.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_bewertet_10", null, "mwi_belegart", 10, typeof(PBInt), PBModifier.CONSTANT, "= 10")]
        [PBConstant()]
        public static PBLong abgang_bewertet_10 = (PBLong)new PBInt(10);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_nicht_bewertet_11", null, "mwi_belegart", 11, typeof(PBInt), PBModifier.CONSTANT, "= 11")]
        [PBConstant()]
        public static PBLong abgang_nicht_bewertet_11 = (PBLong)new PBInt(11);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_retour_12", null, "mwi_belegart", 12, typeof(PBInt), PBModifier.CONSTANT, "= 12")]
        [PBConstant()]
        public static PBLong abgang_retour_12 = (PBLong)new PBInt(12);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_nachbewertet_13", null, "mwi_belegart", 13, typeof(PBInt), PBModifier.CONSTANT, "= 13")]
        [PBConstant()]
        public static PBLong abgang_nachbewertet_13 = (PBLong)new PBInt(13);
        
        /// <summary>
        /// The run 10 to 14 ends here, and the next member is 16.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_wertbuch_gdp_korrektur_14", null, "mwi_belegart", 14, typeof(PBInt), PBModifier.CONSTANT, "= 14")]
        [PBConstant()]
        public static PBLong abgang_wertbuch_gdp_korrektur_14 = (PBLong)new PBInt(14);
        
        /// <summary>
        /// Because 15 is skipped, a range test from 10 to 16 would accept 15, which has no named
        /// constant.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "abgang_wertbuchung_16", null, "mwi_belegart", 16, typeof(PBInt), PBModifier.CONSTANT, "= 16")]
        [PBConstant()]
        public static PBLong abgang_wertbuchung_16 = (PBLong)new PBInt(16);
        
        /// <summary>
        /// The only member in the twenties is 23; 17 to 22 and 24 to 30 are unused.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "zugang_wertbuchung_23", null, "mwi_belegart", 23, typeof(PBInt), PBModifier.CONSTANT, "= 23")]
        [PBConstant()]
        public static PBLong zugang_wertbuchung_23 = (PBLong)new PBInt(23);
        
        /// <summary>
        /// This starts a consecutive run 31, 32, 33, 34, 35, with each ordinal equal to its value.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "bestellung_31", null, "mwi_belegart", 31, typeof(PBInt), PBModifier.CONSTANT, "= 31")]
        [PBConstant()]
        public static PBLong bestellung_31 = (PBLong)new PBInt(31);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "hitbeleg_32", null, "mwi_belegart", 32, typeof(PBInt), PBModifier.CONSTANT, "= 32")]
        [PBConstant()]
        public static PBLong hitbeleg_32 = (PBLong)new PBInt(32);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "kommissionierung_33", null, "mwi_belegart", 33, typeof(PBInt), PBModifier.CONSTANT, "= 33")]
        [PBConstant()]
        public static PBLong kommissionierung_33 = (PBLong)new PBInt(33);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "stationsanforderung_34", null, "mwi_belegart", 34, typeof(PBInt), PBModifier.CONSTANT, "= 34")]
        [PBConstant()]
        public static PBLong stationsanforderung_34 = (PBLong)new PBInt(34);
        
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "angebot__35", null, "mwi_belegart", 35, typeof(PBInt), PBModifier.CONSTANT, "= 35")]
        [PBConstant()]
        public static PBLong angebot__35 = (PBLong)new PBInt(35);
        
        /// <summary>
        /// The value 40 stands alone between 35 and 101.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "inventur_40", null, "mwi_belegart", 40, typeof(PBInt), PBModifier.CONSTANT, "= 40")]
        [PBConstant()]
        public static PBLong inventur_40 = (PBLong)new PBInt(40);
        
        /// <summary>
        /// This is the first three-digit value. As elsewhere, the attribute's ordinal 101 matches
        /// the assigned PBInt 101.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "schrankverwaltung_101", null, "mwi_belegart", 101, typeof(PBInt), PBModifier.CONSTANT, "= 101")]
        [PBConstant()]
        public static PBLong schrankverwaltung_101 = (PBLong)new PBInt(101);
        
        /// <summary>
        /// At 201 this is the largest member, and it fits in a PBInt before the field widens it to
        /// PBLong.
        /// </summary>
        [PBVariable(VariableTypeKind.GLOBALVARIABLE, "artikelsortiment_201", null, "mwi_belegart", 201, typeof(PBInt), PBModifier.CONSTANT, "= 201")]
        [PBConstant()]
        public static PBLong artikelsortiment_201 = (PBLong)new PBInt(201);

        
        [PBEvent("create")]
        public override void create() {
            // base.create runs before the constructor event so that handlers see a created object.
            base.create();
            TriggerEvent(new PBString("constructor"));
        }
        
        [PBEvent("destroy")]
        public override void destroy() {
            // Handlers of the destructor event run while the base object is still intact, and
            // teardown follows.
            TriggerEvent(new PBString("destructor"));
            base.destroy();
        }
        
        public c__mwi_belegart() {
            // All setup is delegated to _init.
            _init();
        }
        
        public static explicit operator c__mwi_belegart(PBAny v) {
            // An unbounded any-array in the PBAny is turned into a fresh instance through
            // FromUnboundedAnyArray.
            if ((v.Value is PBUnboundedAnyArray)) {
                PBUnboundedAnyArray a = ((PBUnboundedAnyArray)(v.Value));
                c__mwi_belegart b = new c__mwi_belegart();
                // Only a positive result counts as success. For example, a return of 1 hands back
                // b, while 0 or -1 returns null.
                if ((b.FromUnboundedAnyArray(a) > 0)) {
                    return b;
                }
                else {
                    return null;
                }
            }
            else {
                // Any other Value goes through a direct cast: null stays null, and an unrelated
                // type throws InvalidCastException.
                return ((c__mwi_belegart)(v.Value));
            }
        }
    }
}
