/*
 * Defines a PowerBuilder non-visual object that carries 154 numeric constants, valued 1 through
 * 154, as static fields, along with the lifecycle and conversion members the PowerBuilder runtime
 * calls on such an object. Code elsewhere reads the constants straight from the class, so no
 * instance is needed to use them. An instance, when one is made, runs _init from its constructor
 * and raises its constructor and destructor events only through create and destroy. The explicit
 * conversion from PBAny either builds a fresh instance from an unbounded array payload or casts
 * the payload directly.
 */
using Sybase.PowerBuilder;

[PBGroup("mwc_fmtid", PBGroupType.PBOBJECTNONVISUAL, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\mwiwcf_cnst.pbl", null, "sqdataserviceamor3")]
internal partial class c__mwc_fmtid : PBNonVisualObject {

	#region Methods

	/// <summary>
	/// PBEvent ties this override to the PowerBuilder "create" event, so the runtime invokes it
	/// when it creates the object, not the C# constructor.
	/// </summary>
	[PBEvent("create")]
	public override void create()
	{
		// The base class is set up first, so any script in the constructor event already runs
		// against a fully initialised base object.
		base.create();
	
		// The constructor event is raised only from create; merely newing the class from C# does
		// not raise it.
		TriggerEvent("constructor");
	}
	
	/// <summary>
	/// PBEvent ties this override to the PowerBuilder "destroy" event, the counterpart of create.
	/// </summary>
	[PBEvent("destroy")]
	public override void destroy()
	{
		// The destructor event fires before base.destroy, in reverse order to create, so script in
		// that event still sees the base object intact.
		TriggerEvent("destructor");

		// Base teardown runs last, once the destructor script has finished.
		base.destroy();
	}

	#endregion Methods


	/// <summary>
	/// Default Constructor
	/// </summary>
	public c__mwc_fmtid() 
	{
		 // The constructor only runs _init and does not call create, so building an instance in C#
		 // does not raise the constructor event by itself.
		 this._init();
	}
	
	/// <summary>
	/// Casting Operator
	/// </summary>
	public static explicit operator c__mwc_fmtid (PBAny v)
	{
		// If PBAny contains an unbounded array, construct a new object
		// of this type from it.

		if (v.Value is PBUnboundedAnyArray)
		{
			// Reached only when the PBAny payload is an unbounded array, so this cast cannot fail.
			// Any other payload skips this block and is cast directly, which throws
			// InvalidCastException for an incompatible object and gives null for a null payload.
			PBUnboundedAnyArray Value = (PBUnboundedAnyArray)v.Value;
			// A new instance is built, and its constructor runs _init, before the array contents
			// are copied in.
			c__mwc_fmtid ret = new c__mwc_fmtid();
			// FromUnboundedAnyArray fills the new instance from the array and reports its outcome
			// as an int status.
			int result = ret.FromUnboundedAnyArray(Value);
			// Only a strictly positive status counts as success. For example, 1 returns the filled
			// instance, while 0 or -1 falls through to the null below.
			if ( result > 0) 
				return ret;
			// On failure the caller gets null, not a partly filled object, so every caller of this
			// conversion has to handle null.
			return null;
		}

		// Otherwise, do a normal cast (will fail for class-to-class if they don't match)
		return (c__mwc_fmtid)v.Value;
	}
		
	/// <summary>
	/// Every constant uses the same pattern. PBConstantAttribute marks the field as a constant for
	/// the runtime. PBVariableAttribute records the PowerBuilder name, the owning group, the
	/// declared type PBInt, the modifiers and the initializer text. The C# field holds the same
	/// number as a PBLong.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ghx_1", null, "mwc_fmtid", 1, typeof(PBInt), PBModifier.None, "= 1")]
	public static PBLong ghx_1 = (PBLong)(new PBInt(1));
	
	/// <summary>
	/// The PBInt is converted to PBLong through an explicit cast. All values here, 1 through 154,
	/// fit both types, so the stored number equals the declared one, 2 in this case.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "muse_2", null, "mwc_fmtid", 2, typeof(PBInt), PBModifier.None, "= 2")]
	public static PBLong muse_2 = (PBLong)(new PBInt(2));
	
	/// <summary>
	/// These are static field initializers, so C# runs them once, in source order, before the class
	/// is first used, and every instance shares them. No initializer reads another constant, so
	/// their order has no effect on the values.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "muse3_3", null, "mwc_fmtid", 3, typeof(PBInt), PBModifier.None, "= 3")]
	public static PBLong muse3_3 = (PBLong)(new PBInt(3));
	
	/// <summary>
	/// In every entry, the number after the group name in PBVariableAttribute equals the constant's
	/// value, here 4. An edited value that does not update it leaves the metadata and the field out
	/// of step.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ataxx_4", null, "mwc_fmtid", 4, typeof(PBInt), PBModifier.None, "= 4")]
	public static PBLong ataxx_4 = (PBLong)(new PBInt(4));
	
	/// <summary>
	/// The initializer text "= 5" repeats the value as a string. The field initializer, this text,
	/// the fifth attribute argument and the name suffix all hold the same number in every entry.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zenzy_5", null, "mwc_fmtid", 5, typeof(PBInt), PBModifier.None, "= 5")]
	public static PBLong zenzy_5 = (PBLong)(new PBInt(5));
	
	/// <summary>
	/// The values run from 1 to 154 with no gaps and no repeats. A check of 1 ≤ x ≤ 154 therefore
	/// accepts exactly the values defined here, and 0 or 155 match none of them.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "cato_6", null, "mwc_fmtid", 6, typeof(PBInt), PBModifier.None, "= 6")]
	public static PBLong cato_6 = (PBLong)(new PBInt(6));
	
	/// <summary>
	/// Each value appears once only, so a number maps back to exactly one constant name. A lookup
	/// by value can never return two names.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medicforma_7", null, "mwc_fmtid", 7, typeof(PBInt), PBModifier.None, "= 7")]
	public static PBLong medicforma_7 = (PBLong)(new PBInt(7));
	
	/// <summary>
	/// The fields are static but not C# const, so C# code cannot write them as plain case labels.
	/// Matching an incoming value against them takes explicit equality comparisons.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zentenor3excel_8", null, "mwc_fmtid", 8, typeof(PBInt), PBModifier.None, "= 8")]
	public static PBLong zentenor3excel_8 = (PBLong)(new PBInt(8));
	
	/// <summary>
	/// The PowerBuilder names carry their value as a trailing suffix, 9 here. The suffix is part of
	/// the name in both the attribute and the field, not a separate setting.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zentenor3ascii_9", null, "mwc_fmtid", 9, typeof(PBInt), PBModifier.None, "= 9")]
	public static PBLong zentenor3ascii_9 = (PBLong)(new PBInt(9));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "eshop_10", null, "mwc_fmtid", 10, typeof(PBInt), PBModifier.None, "= 10")]
	public static PBLong eshop_10 = (PBLong)(new PBInt(10));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "gpikatalog_11", null, "mwc_fmtid", 11, typeof(PBInt), PBModifier.None, "= 11")]
	public static PBLong gpikatalog_11 = (PBLong)(new PBInt(11));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "fremdkatalog_12", null, "mwc_fmtid", 12, typeof(PBInt), PBModifier.None, "= 12")]
	public static PBLong fremdkatalog_12 = (PBLong)(new PBInt(12));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "datenuebernahme_13", null, "mwc_fmtid", 13, typeof(PBInt), PBModifier.None, "= 13")]
	public static PBLong datenuebernahme_13 = (PBLong)(new PBInt(13));
	
	/// <summary>
	/// Names that share a stem are spread over unrelated values, for example 8, 9, 14, 40 and 113.
	/// Sorting by value therefore does not group related names, and the order of values says
	/// nothing about how names relate.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zentenor_14", null, "mwc_fmtid", 14, typeof(PBInt), PBModifier.None, "= 14")]
	public static PBLong zentenor_14 = (PBLong)(new PBInt(14));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "rink_15", null, "mwc_fmtid", 15, typeof(PBInt), PBModifier.None, "= 15")]
	public static PBLong rink_15 = (PBLong)(new PBInt(15));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "orbis_16", null, "mwc_fmtid", 16, typeof(PBInt), PBModifier.None, "= 16")]
	public static PBLong orbis_16 = (PBLong)(new PBInt(16));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medico_17", null, "mwc_fmtid", 17, typeof(PBInt), PBModifier.None, "= 17")]
	public static PBLong medico_17 = (PBLong)(new PBInt(17));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "axon_18", null, "mwc_fmtid", 18, typeof(PBInt), PBModifier.None, "= 18")]
	public static PBLong axon_18 = (PBLong)(new PBInt(18));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sapbapi_19", null, "mwc_fmtid", 19, typeof(PBInt), PBModifier.None, "= 19")]
	public static PBLong sapbapi_19 = (PBLong)(new PBInt(19));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medisysbmsedv_20", null, "mwc_fmtid", 20, typeof(PBInt), PBModifier.None, "= 20")]
	public static PBLong medisysbmsedv_20 = (PBLong)(new PBInt(20));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "clinicom_21", null, "mwc_fmtid", 21, typeof(PBInt), PBModifier.None, "= 21")]
	public static PBLong clinicom_21 = (PBLong)(new PBInt(21));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "schleupen_22", null, "mwc_fmtid", 22, typeof(PBInt), PBModifier.None, "= 22")]
	public static PBLong schleupen_22 = (PBLong)(new PBInt(22));
	
	/// <summary>
	/// A similar stem recurs at 23, 80, 82 and 114. A search by name prefix finds these scattered
	/// entries, and a numeric range does not.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "isoft_23", null, "mwc_fmtid", 23, typeof(PBInt), PBModifier.None, "= 23")]
	public static PBLong isoft_23 = (PBLong)(new PBInt(23));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "szymaniak_24", null, "mwc_fmtid", 24, typeof(PBInt), PBModifier.None, "= 24")]
	public static PBLong szymaniak_24 = (PBLong)(new PBInt(24));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "gdc_25", null, "mwc_fmtid", 25, typeof(PBInt), PBModifier.None, "= 25")]
	public static PBLong gdc_25 = (PBLong)(new PBInt(25));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "veltanoascii_26", null, "mwc_fmtid", 26, typeof(PBInt), PBModifier.None, "= 26")]
	public static PBLong veltanoascii_26 = (PBLong)(new PBInt(26));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "pharmamall_27", null, "mwc_fmtid", 27, typeof(PBInt), PBModifier.None, "= 27")]
	public static PBLong pharmamall_27 = (PBLong)(new PBInt(27));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "janomed_28", null, "mwc_fmtid", 28, typeof(PBInt), PBModifier.None, "= 28")]
	public static PBLong janomed_28 = (PBLong)(new PBInt(28));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "formulabarcode_29", null, "mwc_fmtid", 29, typeof(PBInt), PBModifier.None, "= 29")]
	public static PBLong formulabarcode_29 = (PBLong)(new PBInt(29));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "pplusp_30", null, "mwc_fmtid", 30, typeof(PBInt), PBModifier.None, "= 30")]
	public static PBLong pplusp_30 = (PBLong)(new PBInt(30));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "wilken_31", null, "mwc_fmtid", 31, typeof(PBInt), PBModifier.None, "= 31")]
	public static PBLong wilken_31 = (PBLong)(new PBInt(31));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ebs_32", null, "mwc_fmtid", 32, typeof(PBInt), PBModifier.None, "= 32")]
	public static PBLong ebs_32 = (PBLong)(new PBInt(32));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "dorletra_33", null, "mwc_fmtid", 33, typeof(PBInt), PBModifier.None, "= 33")]
	public static PBLong dorletra_33 = (PBLong)(new PBInt(33));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medicalcolumbus_34", null, "mwc_fmtid", 34, typeof(PBInt), PBModifier.None, "= 34")]
	public static PBLong medicalcolumbus_34 = (PBLong)(new PBInt(34));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "saptelegramm_35", null, "mwc_fmtid", 35, typeof(PBInt), PBModifier.None, "= 35")]
	public static PBLong saptelegramm_35 = (PBLong)(new PBInt(35));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sqabda_webservice_36", null, "mwc_fmtid", 36, typeof(PBInt), PBModifier.None, "= 36")]
	public static PBLong sqabda_webservice_36 = (PBLong)(new PBInt(36));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medicoxml_37", null, "mwc_fmtid", 37, typeof(PBInt), PBModifier.None, "= 37")]
	public static PBLong medicoxml_37 = (PBLong)(new PBInt(37));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "dexion_38", null, "mwc_fmtid", 38, typeof(PBInt), PBModifier.None, "= 38")]
	public static PBLong dexion_38 = (PBLong)(new PBInt(38));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "opboss_39", null, "mwc_fmtid", 39, typeof(PBInt), PBModifier.None, "= 39")]
	public static PBLong opboss_39 = (PBLong)(new PBInt(39));
	
	/// <summary>
	/// Value 40 shares a stem with 8, 9, 14 and 113, yet it sits between unrelated entries. Its
	/// place in the list follows its number, not its name.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zentenor1_40", null, "mwc_fmtid", 40, typeof(PBInt), PBModifier.None, "= 40")]
	public static PBLong zentenor1_40 = (PBLong)(new PBInt(40));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sapecono_41", null, "mwc_fmtid", 41, typeof(PBInt), PBModifier.None, "= 41")]
	public static PBLong sapecono_41 = (PBLong)(new PBInt(41));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "megasoftware_42", null, "mwc_fmtid", 42, typeof(PBInt), PBModifier.None, "= 42")]
	public static PBLong megasoftware_42 = (PBLong)(new PBInt(42));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "bosstelegramm_43", null, "mwc_fmtid", 43, typeof(PBInt), PBModifier.None, "= 43")]
	public static PBLong bosstelegramm_43 = (PBLong)(new PBInt(43));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mc_nachmapping_44", null, "mwc_fmtid", 44, typeof(PBInt), PBModifier.None, "= 44")]
	public static PBLong mc_nachmapping_44 = (PBLong)(new PBInt(44));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_mm_ascii_45", null, "mwc_fmtid", 45, typeof(PBInt), PBModifier.None, "= 45")]
	public static PBLong sap_mm_ascii_45 = (PBLong)(new PBInt(45));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_business_info_warehouse_46", null, "mwc_fmtid", 46, typeof(PBInt), PBModifier.None, "= 46")]
	public static PBLong sap_business_info_warehouse_46 = (PBLong)(new PBInt(46));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "cymed_47", null, "mwc_fmtid", 47, typeof(PBInt), PBModifier.None, "= 47")]
	public static PBLong cymed_47 = (PBLong)(new PBInt(47));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "andernach_thiel_48", null, "mwc_fmtid", 48, typeof(PBInt), PBModifier.None, "= 48")]
	public static PBLong andernach_thiel_48 = (PBLong)(new PBInt(48));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "dcw_49", null, "mwc_fmtid", 49, typeof(PBInt), PBModifier.None, "= 49")]
	public static PBLong dcw_49 = (PBLong)(new PBInt(49));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "paisy_50", null, "mwc_fmtid", 50, typeof(PBInt), PBModifier.None, "= 50")]
	public static PBLong paisy_50 = (PBLong)(new PBInt(50));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "logapersonalsystem_51", null, "mwc_fmtid", 51, typeof(PBInt), PBModifier.None, "= 51")]
	public static PBLong logapersonalsystem_51 = (PBLong)(new PBInt(51));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "vianova_parametrix_52", null, "mwc_fmtid", 52, typeof(PBInt), PBModifier.None, "= 52")]
	public static PBLong vianova_parametrix_52 = (PBLong)(new PBInt(52));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "svw_53", null, "mwc_fmtid", 53, typeof(PBInt), PBModifier.None, "= 53")]
	public static PBLong svw_53 = (PBLong)(new PBInt(53));
	
	/// <summary>
	/// The PowerBuilder name contains a percent sign, which is not allowed in a C# identifier. The
	/// field name writes it as _u0025_, and the attribute keeps the real name "svw_1ch%_54".
	/// Lookups that go through the PowerBuilder name must use the attribute string, not the field
	/// name.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "svw_1ch%_54", null, "mwc_fmtid", 54, typeof(PBInt), PBModifier.None, "= 54")]
	public static PBLong svw_1ch_u0025__54 = (PBLong)(new PBInt(54));
	
	/// <summary>
	/// The values next to 54 (53, 55, 56, 57) share one name prefix and form a consecutive run.
	/// Each still has its own distinct value.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "svw_cs10_55", null, "mwc_fmtid", 55, typeof(PBInt), PBModifier.None, "= 55")]
	public static PBLong svw_cs10_55 = (PBLong)(new PBInt(55));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "svw_cs9_56", null, "mwc_fmtid", 56, typeof(PBInt), PBModifier.None, "= 56")]
	public static PBLong svw_cs9_56 = (PBLong)(new PBInt(56));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "svw_barman_57", null, "mwc_fmtid", 57, typeof(PBInt), PBModifier.None, "= 57")]
	public static PBLong svw_barman_57 = (PBLong)(new PBInt(57));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_fi_ascii_58", null, "mwc_fmtid", 58, typeof(PBInt), PBModifier.None, "= 58")]
	public static PBLong sap_fi_ascii_58 = (PBLong)(new PBInt(58));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_sd_hl7_59", null, "mwc_fmtid", 59, typeof(PBInt), PBModifier.None, "= 59")]
	public static PBLong sap_sd_hl7_59 = (PBLong)(new PBInt(59));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "cliniclog_60", null, "mwc_fmtid", 60, typeof(PBInt), PBModifier.None, "= 60")]
	public static PBLong cliniclog_60 = (PBLong)(new PBInt(60));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "elog_61", null, "mwc_fmtid", 61, typeof(PBInt), PBModifier.None, "= 61")]
	public static PBLong elog_61 = (PBLong)(new PBInt(61));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "all4one_62", null, "mwc_fmtid", 62, typeof(PBInt), PBModifier.None, "= 62")]
	public static PBLong all4one_62 = (PBLong)(new PBInt(62));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "dsdlohn_63", null, "mwc_fmtid", 63, typeof(PBInt), PBModifier.None, "= 63")]
	public static PBLong dsdlohn_63 = (PBLong)(new PBInt(63));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "gsg_clearing_sytem_64", null, "mwc_fmtid", 64, typeof(PBInt), PBModifier.None, "= 64")]
	public static PBLong gsg_clearing_sytem_64 = (PBLong)(new PBInt(64));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "pharmamallxml_65", null, "mwc_fmtid", 65, typeof(PBInt), PBModifier.None, "= 65")]
	public static PBLong pharmamallxml_65 = (PBLong)(new PBInt(65));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "cypro_66", null, "mwc_fmtid", 66, typeof(PBInt), PBModifier.None, "= 66")]
	public static PBLong cypro_66 = (PBLong)(new PBInt(66));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "kht_67", null, "mwc_fmtid", 67, typeof(PBInt), PBModifier.None, "= 67")]
	public static PBLong kht_67 = (PBLong)(new PBInt(67));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "amorstationskommunikation_68", null, "mwc_fmtid", 68, typeof(PBInt), PBModifier.None, "= 68")]
	public static PBLong amorstationskommunikation_68 = (PBLong)(new PBInt(68));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "saphrpersonal_69", null, "mwc_fmtid", 69, typeof(PBInt), PBModifier.None, "= 69")]
	public static PBLong saphrpersonal_69 = (PBLong)(new PBInt(69));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "fdklinika_70", null, "mwc_fmtid", 70, typeof(PBInt), PBModifier.None, "= 70")]
	public static PBLong fdklinika_70 = (PBLong)(new PBInt(70));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "hbs_71", null, "mwc_fmtid", 71, typeof(PBInt), PBModifier.None, "= 71")]
	public static PBLong hbs_71 = (PBLong)(new PBInt(71));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "synthes_esims_72", null, "mwc_fmtid", 72, typeof(PBInt), PBModifier.None, "= 72")]
	public static PBLong synthes_esims_72 = (PBLong)(new PBInt(72));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "baxter_73", null, "mwc_fmtid", 73, typeof(PBInt), PBModifier.None, "= 73")]
	public static PBLong baxter_73 = (PBLong)(new PBInt(73));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "diamant_74", null, "mwc_fmtid", 74, typeof(PBInt), PBModifier.None, "= 74")]
	public static PBLong diamant_74 = (PBLong)(new PBInt(74));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "denso_barcode_75", null, "mwc_fmtid", 75, typeof(PBInt), PBModifier.None, "= 75")]
	public static PBLong denso_barcode_75 = (PBLong)(new PBInt(75));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "datev_76", null, "mwc_fmtid", 76, typeof(PBInt), PBModifier.None, "= 76")]
	public static PBLong datev_76 = (PBLong)(new PBInt(76));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "steribase_77", null, "mwc_fmtid", 77, typeof(PBInt), PBModifier.None, "= 77")]
	public static PBLong steribase_77 = (PBLong)(new PBInt(77));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "agkamed_78", null, "mwc_fmtid", 78, typeof(PBInt), PBModifier.None, "= 78")]
	public static PBLong agkamed_78 = (PBLong)(new PBInt(78));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "kidicap_79", null, "mwc_fmtid", 79, typeof(PBInt), PBModifier.None, "= 79")]
	public static PBLong kidicap_79 = (PBLong)(new PBInt(79));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "isoftxml_80", null, "mwc_fmtid", 80, typeof(PBInt), PBModifier.None, "= 80")]
	public static PBLong isoftxml_80 = (PBLong)(new PBInt(80));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mobidik_81", null, "mwc_fmtid", 81, typeof(PBInt), PBModifier.None, "= 81")]
	public static PBLong mobidik_81 = (PBLong)(new PBInt(81));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "isoftop_82", null, "mwc_fmtid", 82, typeof(PBInt), PBModifier.None, "= 82")]
	public static PBLong isoftop_82 = (PBLong)(new PBInt(82));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "hospigate_83", null, "mwc_fmtid", 83, typeof(PBInt), PBModifier.None, "= 83")]
	public static PBLong hospigate_83 = (PBLong)(new PBInt(83));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sage_84", null, "mwc_fmtid", 84, typeof(PBInt), PBModifier.None, "= 84")]
	public static PBLong sage_84 = (PBLong)(new PBInt(84));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ops_kollektor_85", null, "mwc_fmtid", 85, typeof(PBInt), PBModifier.None, "= 85")]
	public static PBLong ops_kollektor_85 = (PBLong)(new PBInt(85));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "wiltsche_86", null, "mwc_fmtid", 86, typeof(PBInt), PBModifier.None, "= 86")]
	public static PBLong wiltsche_86 = (PBLong)(new PBInt(86));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "systema_87", null, "mwc_fmtid", 87, typeof(PBInt), PBModifier.None, "= 87")]
	public static PBLong systema_87 = (PBLong)(new PBInt(87));
	
	/// <summary>
	/// From value 88 on, some names end in a double underscore before the number. The attribute
	/// carries the same double underscore, so it belongs to the PowerBuilder name and is not an
	/// escape like the one at 54.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "all4one_cominterface__88", null, "mwc_fmtid", 88, typeof(PBInt), PBModifier.None, "= 88")]
	public static PBLong all4one_cominterface__88 = (PBLong)(new PBInt(88));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "bestellung_seidel_89", null, "mwc_fmtid", 89, typeof(PBInt), PBModifier.None, "= 89")]
	public static PBLong bestellung_seidel_89 = (PBLong)(new PBInt(89));
	
	/// <summary>
	/// Value 90 extends the name of value 1 with an extra word. The two are separate constants with
	/// different values, and neither is an alias of the other.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ghx_europe_90", null, "mwc_fmtid", 90, typeof(PBInt), PBModifier.None, "= 90")]
	public static PBLong ghx_europe_90 = (PBLong)(new PBInt(90));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "e_s__91", null, "mwc_fmtid", 91, typeof(PBInt), PBModifier.None, "= 91")]
	public static PBLong e_s__91 = (PBLong)(new PBInt(91));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "maxxplan_92", null, "mwc_fmtid", 92, typeof(PBInt), PBModifier.None, "= 92")]
	public static PBLong maxxplan_92 = (PBLong)(new PBInt(92));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "godpers_93", null, "mwc_fmtid", 93, typeof(PBInt), PBModifier.None, "= 93")]
	public static PBLong godpers_93 = (PBLong)(new PBInt(93));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ameli_94", null, "mwc_fmtid", 94, typeof(PBInt), PBModifier.None, "= 94")]
	public static PBLong ameli_94 = (PBLong)(new PBInt(94));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "abdaadas_portal__95", null, "mwc_fmtid", 95, typeof(PBInt), PBModifier.None, "= 95")]
	public static PBLong abdaadas_portal__95 = (PBLong)(new PBInt(95));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ccopm__96", null, "mwc_fmtid", 96, typeof(PBInt), PBModifier.None, "= 96")]
	public static PBLong ccopm__96 = (PBLong)(new PBInt(96));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "curamedic_97", null, "mwc_fmtid", 97, typeof(PBInt), PBModifier.None, "= 97")]
	public static PBLong curamedic_97 = (PBLong)(new PBInt(97));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "imedone_98", null, "mwc_fmtid", 98, typeof(PBInt), PBModifier.None, "= 98")]
	public static PBLong imedone_98 = (PBLong)(new PBInt(98));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mucrdi_99", null, "mwc_fmtid", 99, typeof(PBInt), PBModifier.None, "= 99")]
	public static PBLong mucrdi_99 = (PBLong)(new PBInt(99));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "meierhoferop_100", null, "mwc_fmtid", 100, typeof(PBInt), PBModifier.None, "= 100")]
	public static PBLong meierhoferop_100 = (PBLong)(new PBInt(100));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "saprfc_101", null, "mwc_fmtid", 101, typeof(PBInt), PBModifier.None, "= 101")]
	public static PBLong saprfc_101 = (PBLong)(new PBInt(101));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "vmax_102", null, "mwc_fmtid", 102, typeof(PBInt), PBModifier.None, "= 102")]
	public static PBLong vmax_102 = (PBLong)(new PBInt(102));
	
	/// <summary>
	/// Value 103 extends the name used at 87 and adds the double-underscore suffix. Sharing a stem
	/// does not make the two values interchangeable.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "systema_yambs__103", null, "mwc_fmtid", 103, typeof(PBInt), PBModifier.None, "= 103")]
	public static PBLong systema_yambs__103 = (PBLong)(new PBInt(103));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "nexus_finance__104", null, "mwc_fmtid", 104, typeof(PBInt), PBModifier.None, "= 104")]
	public static PBLong nexus_finance__104 = (PBLong)(new PBInt(104));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mellera__105", null, "mwc_fmtid", 105, typeof(PBInt), PBModifier.None, "= 105")]
	public static PBLong mellera__105 = (PBLong)(new PBInt(105));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "oci__106", null, "mwc_fmtid", 106, typeof(PBInt), PBModifier.None, "= 106")]
	public static PBLong oci__106 = (PBLong)(new PBInt(106));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "gfk__107", null, "mwc_fmtid", 107, typeof(PBInt), PBModifier.None, "= 107")]
	public static PBLong gfk__107 = (PBLong)(new PBInt(107));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "amondis__108", null, "mwc_fmtid", 108, typeof(PBInt), PBModifier.None, "= 108")]
	public static PBLong amondis__108 = (PBLong)(new PBInt(108));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "enventa__109", null, "mwc_fmtid", 109, typeof(PBInt), PBModifier.None, "= 109")]
	public static PBLong enventa__109 = (PBLong)(new PBInt(109));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "carddas__110", null, "mwc_fmtid", 110, typeof(PBInt), PBModifier.None, "= 110")]
	public static PBLong carddas__110 = (PBLong)(new PBInt(110));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "aidklinik__111", null, "mwc_fmtid", 111, typeof(PBInt), PBModifier.None, "= 111")]
	public static PBLong aidklinik__111 = (PBLong)(new PBInt(111));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "dafu__112", null, "mwc_fmtid", 112, typeof(PBInt), PBModifier.None, "= 112")]
	public static PBLong dafu__112 = (PBLong)(new PBInt(112));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zentenor_html__113", null, "mwc_fmtid", 113, typeof(PBInt), PBModifier.None, "= 113")]
	public static PBLong zentenor_html__113 = (PBLong)(new PBInt(113));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "isoftar__114", null, "mwc_fmtid", 114, typeof(PBInt), PBModifier.None, "= 114")]
	public static PBLong isoftar__114 = (PBLong)(new PBInt(114));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "kis__115", null, "mwc_fmtid", 115, typeof(PBInt), PBModifier.None, "= 115")]
	public static PBLong kis__115 = (PBLong)(new PBInt(115));
	
	/// <summary>
	/// Value 116 uses a single underscore before its number, while its neighbours 115 and 117 use
	/// two. The suffix style is not uniform, so code that builds or parses these names by pattern
	/// has to allow both forms.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "drk_116", null, "mwc_fmtid", 116, typeof(PBInt), PBModifier.None, "= 116")]
	public static PBLong drk_116 = (PBLong)(new PBInt(116));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_grn__117", null, "mwc_fmtid", 117, typeof(PBInt), PBModifier.None, "= 117")]
	public static PBLong sap_grn__117 = (PBLong)(new PBInt(117));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "artikelzusammenfuehrung__118", null, "mwc_fmtid", 118, typeof(PBInt), PBModifier.None, "= 118")]
	public static PBLong artikelzusammenfuehrung__118 = (PBLong)(new PBInt(118));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "solraro__119", null, "mwc_fmtid", 119, typeof(PBInt), PBModifier.None, "= 119")]
	public static PBLong solraro__119 = (PBLong)(new PBInt(119));
	
	/// <summary>
	/// Value 120 reuses the stem of 107 inside a longer name. Each value is checked on its own, and
	/// no rule in this class links one to the other.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "artkat_gfk__120", null, "mwc_fmtid", 120, typeof(PBInt), PBModifier.None, "= 120")]
	public static PBLong artkat_gfk__120 = (PBLong)(new PBInt(120));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "habel__121", null, "mwc_fmtid", 121, typeof(PBInt), PBModifier.None, "= 121")]
	public static PBLong habel__121 = (PBLong)(new PBInt(121));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "medimat__122", null, "mwc_fmtid", 122, typeof(PBInt), PBModifier.None, "= 122")]
	public static PBLong medimat__122 = (PBLong)(new PBInt(122));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "amorfinancials__123", null, "mwc_fmtid", 123, typeof(PBInt), PBModifier.None, "= 123")]
	public static PBLong amorfinancials__123 = (PBLong)(new PBInt(123));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "lauertaxewebservice__124", null, "mwc_fmtid", 124, typeof(PBInt), PBModifier.None, "= 124")]
	public static PBLong lauertaxewebservice__124 = (PBLong)(new PBInt(124));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "xflowrechnungsleser__125", null, "mwc_fmtid", 125, typeof(PBInt), PBModifier.None, "= 125")]
	public static PBLong xflowrechnungsleser__125 = (PBLong)(new PBInt(125));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "kls__126", null, "mwc_fmtid", 126, typeof(PBInt), PBModifier.None, "= 126")]
	public static PBLong kls__126 = (PBLong)(new PBInt(126));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ims_health__127", null, "mwc_fmtid", 127, typeof(PBInt), PBModifier.None, "= 127")]
	public static PBLong ims_health__127 = (PBLong)(new PBInt(127));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "tangro_rechnungsleser__128", null, "mwc_fmtid", 128, typeof(PBInt), PBModifier.None, "= 128")]
	public static PBLong tangro_rechnungsleser__128 = (PBLong)(new PBInt(128));
	
	/// <summary>
	/// Value 129 shares a leading word with 74 and a trailing word with 125, 128 and 132. As at
	/// 110, the shared words carry no numeric relation.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "diamant_rechnungsleser__129", null, "mwc_fmtid", 129, typeof(PBInt), PBModifier.None, "= 129")]
	public static PBLong diamant_rechnungsleser__129 = (PBLong)(new PBInt(129));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "msv3__130", null, "mwc_fmtid", 130, typeof(PBInt), PBModifier.None, "= 130")]
	public static PBLong msv3__130 = (PBLong)(new PBInt(130));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mc_stammdaten__131", null, "mwc_fmtid", 131, typeof(PBInt), PBModifier.None, "= 131")]
	public static PBLong mc_stammdaten__131 = (PBLong)(new PBInt(131));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "amondis_rechnungsleser__132", null, "mwc_fmtid", 132, typeof(PBInt), PBModifier.None, "= 132")]
	public static PBLong amondis_rechnungsleser__132 = (PBLong)(new PBInt(132));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "patidok__133", null, "mwc_fmtid", 133, typeof(PBInt), PBModifier.None, "= 133")]
	public static PBLong patidok__133 = (PBLong)(new PBInt(133));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "swisslog__134", null, "mwc_fmtid", 134, typeof(PBInt), PBModifier.None, "= 134")]
	public static PBLong swisslog__134 = (PBLong)(new PBInt(134));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "cardworks__135", null, "mwc_fmtid", 135, typeof(PBInt), PBModifier.None, "= 135")]
	public static PBLong cardworks__135 = (PBLong)(new PBInt(135));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "doku_hl7dft__136", null, "mwc_fmtid", 136, typeof(PBInt), PBModifier.None, "= 136")]
	public static PBLong doku_hl7dft__136 = (PBLong)(new PBInt(136));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "endodok__137", null, "mwc_fmtid", 137, typeof(PBInt), PBModifier.None, "= 137")]
	public static PBLong endodok__137 = (PBLong)(new PBInt(137));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "zehl7dft__138", null, "mwc_fmtid", 138, typeof(PBInt), PBModifier.None, "= 138")]
	public static PBLong zehl7dft__138 = (PBLong)(new PBInt(138));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mymedis__139", null, "mwc_fmtid", 139, typeof(PBInt), PBModifier.None, "= 139")]
	public static PBLong mymedis__139 = (PBLong)(new PBInt(139));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "securpharm__140", null, "mwc_fmtid", 140, typeof(PBInt), PBModifier.None, "= 140")]
	public static PBLong securpharm__140 = (PBLong)(new PBInt(140));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ishmed__141", null, "mwc_fmtid", 141, typeof(PBInt), PBModifier.None, "= 141")]
	public static PBLong ishmed__141 = (PBLong)(new PBInt(141));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "kardwin__142", null, "mwc_fmtid", 142, typeof(PBInt), PBModifier.None, "= 142")]
	public static PBLong kardwin__142 = (PBLong)(new PBInt(142));
	
	/// <summary>
	/// The PowerBuilder name and the field name match letter for letter here. The spelling of the
	/// name has no effect on the value 143.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "marabu_rechnunsleser__143", null, "mwc_fmtid", 143, typeof(PBInt), PBModifier.None, "= 143")]
	public static PBLong marabu_rechnunsleser__143 = (PBLong)(new PBInt(143));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "pws_personalsystem__144", null, "mwc_fmtid", 144, typeof(PBInt), PBModifier.None, "= 144")]
	public static PBLong pws_personalsystem__144 = (PBLong)(new PBInt(144));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "autostore__145", null, "mwc_fmtid", 145, typeof(PBInt), PBModifier.None, "= 145")]
	public static PBLong autostore__145 = (PBLong)(new PBInt(145));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ixlano__146", null, "mwc_fmtid", 146, typeof(PBInt), PBModifier.None, "= 146")]
	public static PBLong ixlano__146 = (PBLong)(new PBInt(146));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "barcodedecoder__147", null, "mwc_fmtid", 147, typeof(PBInt), PBModifier.None, "= 147")]
	public static PBLong barcodedecoder__147 = (PBLong)(new PBInt(147));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "torvorix__148", null, "mwc_fmtid", 148, typeof(PBInt), PBModifier.None, "= 148")]
	public static PBLong torvorix__148 = (PBLong)(new PBInt(148));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "sap_sana_ar__149", null, "mwc_fmtid", 149, typeof(PBInt), PBModifier.None, "= 149")]
	public static PBLong sap_sana_ar__149 = (PBLong)(new PBInt(149));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "ides__150", null, "mwc_fmtid", 150, typeof(PBInt), PBModifier.None, "= 150")]
	public static PBLong ides__150 = (PBLong)(new PBInt(150));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "clinicpartner__151", null, "mwc_fmtid", 151, typeof(PBInt), PBModifier.None, "= 151")]
	public static PBLong clinicpartner__151 = (PBLong)(new PBInt(151));
	
	/// <summary>
	/// Value 152 has a digit inside the name as well as in its suffix. Only the trailing number
	/// after the last underscore matches the value.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "rowa_wwks2__152", null, "mwc_fmtid", 152, typeof(PBInt), PBModifier.None, "= 152")]
	public static PBLong rowa_wwks2__152 = (PBLong)(new PBInt(152));
	
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "galdeno__153", null, "mwc_fmtid", 153, typeof(PBInt), PBModifier.None, "= 153")]
	public static PBLong galdeno__153 = (PBLong)(new PBInt(153));
	
	/// <summary>
	/// This is the highest value, 154, and the next unused value is 155. Any new value must stay
	/// within the PBInt range named in the attribute, a 16-bit signed PowerBuilder int with a
	/// maximum of 32767, or the declared type will not match.
	/// </summary>
	[PBConstantAttribute()]
	[PBVariableAttribute(VariableTypeKind.Constant, "mediconnect__154", null, "mwc_fmtid", 154, typeof(PBInt), PBModifier.None, "= 154")]
	public static PBLong mediconnect__154 = (PBLong)(new PBInt(154));
}
