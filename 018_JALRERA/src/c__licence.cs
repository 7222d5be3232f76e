/*
 * Holds shared licence constants and the PowerBuilder lifecycle for a non-visual object. The
 * static fields are PowerBuilder shared constants: sentinel values for client, version, start
 * count, master count and date, a master package code, and a set of module code strings. The
 * create and destroy overrides fire the object's constructor and destructor events around the base
 * lifecycle. An explicit conversion turns a PBAny into an instance, either by rebuilding one from
 * an unbounded any array or by casting the wrapped value.
 */
using Sybase.PowerBuilder;

[PBGroup("licence", PBGroupType.NON_VISUAL_OBJECT, "", @"c:\valvivex zentenor\work\new\svn\zentenor 24.0\service\sq.bririra\sq.service.bririra\sq.service.plugins\sq.datachannel\sq.datachannel.addon\sq.datachannel.bririra.pb\src\pbl\pab_dotnet.pbl", null, "sqdataserviceamor3")]
internal class c__licence : PBNonVisualObject {
  /// <summary>
  /// Each attribute repeats the name, group, default value and PowerBuilder type of its field. The
  /// attribute default and the C# initializer carry the same value, so a change to one needs the
  /// same change to the other.
  /// </summary>
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "ignoreclient", null, "licence", "*", typeof(PBString), PBModifier.NONE, "= '*'"), PBConstant]
  public static PBString ignoreclient = new PBString( "*" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "ignoreversion", null, "licence", 0, typeof(PBInt), PBModifier.NONE, "= 0"), PBConstant]
  public static PBInt ignoreversion = new PBInt( 0 );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "nostartslimit", null, "licence", 9999, typeof(PBInt), PBModifier.NONE, "= 9999"), PBConstant]
  public static PBLong nostartslimit = new PBInt( 9999 );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "nomasterlimit", null, "licence", 0, typeof(PBInt), PBModifier.NONE, "= 0"), PBConstant]
  public static PBLong nomasterlimit = new PBInt( 0 );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "nodatelimit", null, "licence", "1991-11-11", typeof(PBDate), PBModifier.NONE, "= 1991-11-11"), PBConstant]
  public static PBDate nodatelimit = new PBDate( "1991-11-11" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "masterpackage", null, "licence", "MST", typeof(PBString), PBModifier.NONE, "= 'MST'"), PBConstant]
  public static PBString masterpackage = new PBString( "MST" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "prevdate", null, "licence", "*", typeof(PBString), PBModifier.NONE, "= '*'"), PBConstant]
  public static PBString prevdate = new PBString( "*" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_anabmeldung", null, "licence", "ANABMELD", typeof(PBString), PBModifier.NONE, @"= ""ANABMELD"""), PBConstant]
  public static PBString mod_anabmeldung = new PBString( "ANABMELD" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_bewerber", null, "licence", "BEWERBER", typeof(PBString), PBModifier.NONE, @"= ""BEWERBER"""), PBConstant]
  public static PBString mod_bewerber = new PBString( "BEWERBER" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_bilanzierung", null, "licence", "BILANZ", typeof(PBString), PBModifier.NONE, @"= ""BILANZ"""), PBConstant]
  public static PBString mod_bilanzierung = new PBString( "BILANZ" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_bruttoerfassung", null, "licence", "BRUTTO", typeof(PBString), PBModifier.NONE, @"= ""BRUTTO"""), PBConstant]
  public static PBString mod_bruttoerfassung = new PBString( "BRUTTO" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_dienstpostenplan", null, "licence", "DPPLAN", typeof(PBString), PBModifier.NONE, @"= ""DPPLAN"""), PBConstant]
  public static PBString mod_dienstpostenplan = new PBString( "DPPLAN" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_material", null, "licence", "MATERIAL", typeof(PBString), PBModifier.NONE, @"= ""MATERIAL"""), PBConstant]
  public static PBString mod_material = new PBString( "MATERIAL" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_reisekosten", null, "licence", "REISEKOST", typeof(PBString), PBModifier.NONE, @"= ""REISEKOST"""), PBConstant]
  public static PBString mod_reisekosten = new PBString( "REISEKOST" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_schluessel", null, "licence", "SCHLUESSEL", typeof(PBString), PBModifier.NONE, @"= ""SCHLUESSEL"""), PBConstant]
  public static PBString mod_schluessel = new PBString( "SCHLUESSEL" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_seminar", null, "licence", "SEMINAR", typeof(PBString), PBModifier.NONE, @"= ""SEMINAR"""), PBConstant]
  public static PBString mod_seminar = new PBString( "SEMINAR" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_sollzeit", null, "licence", "SOLLZEIT", typeof(PBString), PBModifier.NONE, @"= ""SOLLZEIT"""), PBConstant]
  public static PBString mod_sollzeit = new PBString( "SOLLZEIT" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_stellenbeschreibung", null, "licence", "STBESCHR", typeof(PBString), PBModifier.NONE, @"= ""STBESCHR"""), PBConstant]
  public static PBString mod_stellenbeschreibung = new PBString( "STBESCHR" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_stellenplan", null, "licence", "STPLAN", typeof(PBString), PBModifier.NONE, @"= ""STPLAN"""), PBConstant]
  public static PBString mod_stellenplan = new PBString( "STPLAN" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_stellenprofil", null, "licence", "STPROFIL", typeof(PBString), PBModifier.NONE, @"= ""STPROFIL"""), PBConstant]
  public static PBString mod_stellenprofil = new PBString( "STPROFIL" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_stundenerfassung", null, "licence", "STDERF", typeof(PBString), PBModifier.NONE, @"= ""STDERF"""), PBConstant]
  public static PBString mod_stundenerfassung = new PBString( "STDERF" );
  [PBVariable(VariableTypeKind.SHAREDVARIABLE, "mod_urlaubsplanung", null, "licence", "URLPLAN", typeof(PBString), PBModifier.NONE, @"= ""URLPLAN"""), PBConstant]
  public static PBString mod_urlaubsplanung = new PBString( "URLPLAN" );
  [PBEvent("create")]
  public override void create() {
    base.create();
    TriggerEvent(new PBString("constructor"));
  }
  [PBEvent("destroy")]
  public override void destroy() {
    // The destructor event fires before base teardown, the reverse of create, so its handlers
    // still see a live object.
    TriggerEvent(new PBString("destructor"));
    base.destroy();
  }
  public c__licence() {
    // Every construction path runs _init, including the fresh instance built by the conversion
    // operator below.
    _init();
  }
  public static explicit operator c__licence( PBAny v ) {
	// A PBAny that wraps an unbounded any array is treated as serialized field data rather than as
	// an existing object.
	if ( v.Value is PBUnboundedAnyArray ) {
		PBUnboundedAnyArray array = (PBUnboundedAnyArray)v.Value;
		
		c__licence result = new c__licence();
		// Only a positive result from FromUnboundedAnyArray returns the new instance; zero or a
		// negative result returns null, so callers must check for null.
		if ( result.FromUnboundedAnyArray( array ) > 0 ) {
			return result;
		}
		else {
			return null;
		}
	}
	else {
	// Any other wrapped value is cast directly: a null Value gives null, and a value of another
	// type makes the cast throw InvalidCastException.
	return (c__licence)v.Value;
	}
  }
}
