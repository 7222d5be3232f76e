[Sybase.PowerBuilder.PBGroupAttribute("mwi_musexml", (Sybase.PowerBuilder.PBGroupType)2, "", "c:\\valvivex zentenor\\work\\new\\svn\\zentenor 24.0\\service\\sq.bririra\\sq.service.bririra\\sq.service.plugins\\sq.datachannel\\sq.datachannel.addon\\sq.datachannel.bririra.pb\\src\\pbl\\muse.pbl", null, "sqdataserviceamor3")]
partial class c__mwi_musexml : Sybase.PowerBuilder.PBNonVisualObject 
{

    /// <summary>
    /// Runs as the object's create event: the base class is set up first, and only then is the
    /// "constructor" event raised, so any handler for that event sees an object whose inherited
    /// part is already in place. The event name is passed as a PBString, and its spelling must
    /// match the event name exactly for the handler to be found.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("create")]
    public override void create()
    {
        // Must stay ahead of the TriggerEvent call below. Moving it after the event would let
        // constructor handlers run before the inherited state exists.
        base.create();

        // Raised through TriggerEvent rather than called directly, so the handler is looked up by
        // name at run time. The create method returns only after that handler has finished.
        this.TriggerEvent(new Sybase.PowerBuilder.PBString("constructor"));
    }

    /// <summary>
    /// Runs as the object's destroy event and is the mirror of create. The "destructor" event is
    /// raised first, and only then is the base class torn down.
    /// </summary>
    [Sybase.PowerBuilder.PBEventAttribute("destroy")]
    public override void destroy()
    {

        // Coming before base.destroy, this lets destructor handlers still read inherited members.
        // Swapping the two lines would make handlers run against an object that has already been
        // dismantled.
        this.TriggerEvent(new Sybase.PowerBuilder.PBString("destructor"));

        // Last step, so nothing in this method touches the object after the base teardown.
        base.destroy();
    }

    /// <summary>
    /// Parameterless constructor. The explicit conversion below also uses it to get an empty
    /// instance before filling it from an array.
    /// </summary>
    public c__mwi_musexml()
    {
        // Every new instance, including the temporary one built during conversion, goes through
        // _init before the constructor returns.
        _init();
    }

    /// <summary>
    /// Converts a PowerBuilder any-value into this type, in one of two ways. If the wrapped value
    /// is an unbounded any-array, a fresh instance is filled from the array's entries, and the
    /// result counts as a success only when FromUnboundedAnyArray returns a number greater than
    /// zero. Otherwise the wrapped value is cast directly. A null Value then gives null, and a
    /// value of an unrelated type makes the cast throw InvalidCastException. So a caller can get
    /// null back either because the array could not be loaded or because the any held nothing.
    /// </summary>
    public static explicit operator c__mwi_musexml(Sybase.PowerBuilder.PBAny v)
    {
        // The type test happens first, so an array is never passed to the plain cast on the else
        // branch. That cast would fail, because an array object is not an instance of this class.
        if(v.Value is Sybase.PowerBuilder.PBUnboundedAnyArray)
        {
            // The array is taken from v.Value unchanged. Its entries are read by
            // FromUnboundedAnyArray, which runs on the new instance.
            Sybase.PowerBuilder.PBUnboundedAnyArray anyArray = (Sybase.PowerBuilder.PBUnboundedAnyArray)v.Value;
            // A new object is created for each conversion. The result is therefore never the same
            // reference as anything held inside v, even when the load succeeds.
            var pBlob = new c__mwi_musexml();                
            // Only a strictly positive result is treated as success. For example, a return of 0 or
            // -1 drops the half-filled instance and leads to the null on the next branch, while 1
            // or higher returns the filled object.
            if(pBlob.FromUnboundedAnyArray(anyArray) > 0)
            {
                 return pBlob;
            } 
            // Reached when the load returned zero or less. The instance built above is discarded,
            // and the caller receives null, not a partly populated object, so callers must check
            // for null before use.
            return null;
        }
        else
            return (c__mwi_musexml)v.Value;
    }

    /// <summary>
    /// These six static node__ strings belong to the class, not to any one instance. Every caller
    /// reads the same objects through the class name, for example c__mwi_musexml.node__beleg,
    /// without constructing anything. In each PBVariableAttribute, the arguments repeat the field
    /// name, the owning name "mwi_musexml", the string value, the type, and the initializer written
    /// as text, such as "= \"Beleg\"". Changing a value therefore means editing both the attribute
    /// text and the PBString initializer so the two stay the same.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__beleg", null, "mwi_musexml", "Beleg", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Beleg\"")] public static Sybase.PowerBuilder.PBString node__beleg = new Sybase.PowerBuilder.PBString("Beleg");  
    /// <summary>
    /// Holds the exact text "Data". The field name is lowercase, but the stored value keeps its
    /// capital first letter, so the value, not the field name, gives the spelling used at run time.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__data", null, "mwi_musexml", "Data", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Data\"")] public static Sybase.PowerBuilder.PBString node__data = new Sybase.PowerBuilder.PBString("Data");  
    /// <summary>
    /// The value is the two capital letters "ID", not "Id" or "id". Code that compares against this
    /// constant will see only that exact casing.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__id", null, "mwi_musexml", "ID", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"ID\"")] public static Sybase.PowerBuilder.PBString node__id = new Sybase.PowerBuilder.PBString("ID");  
    /// <summary>
    /// Holds "Position", the one node__ value whose text differs from its field name only in letter
    /// case.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__position", null, "mwi_musexml", "Position", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Position\"")] public static Sybase.PowerBuilder.PBString node__position = new Sybase.PowerBuilder.PBString("Position");  
    /// <summary>
    /// Holds "Request". It sits beside node__response, the two forming a pair of distinct names.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__request", null, "mwi_musexml", "Request", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Request\"")] public static Sybase.PowerBuilder.PBString node__request = new Sybase.PowerBuilder.PBString("Request");  
    /// <summary>
    /// Holds "Response". Like the other node__ fields, it is created once as the class's static
    /// fields are initialized and then shared by every reader.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "node__response", null, "mwi_musexml", "Response", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Response\"")] public static Sybase.PowerBuilder.PBString node__response = new Sybase.PowerBuilder.PBString("Response");  
    /// <summary>
    /// The element__ fields that start here follow the same pattern as the node__ group: one static
    /// PBString each, with the value repeated in the attribute's initializer text. Field names are
    /// all lowercase, while most values use mixed case, some with capitals in the middle such as
    /// "LieferantenLSNummer" or "HausKurzbezeichnung". The value on each line is the authority for
    /// spelling and case.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__adressknoten", null, "mwi_musexml", "Adressknoten", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Adressknoten\"")] public static Sybase.PowerBuilder.PBString element__adressknoten = new Sybase.PowerBuilder.PBString("Adressknoten");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__anlagebenutzer", null, "mwi_musexml", "Anlagebenutzer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Anlagebenutzer\"")] public static Sybase.PowerBuilder.PBString element__anlagebenutzer = new Sybase.PowerBuilder.PBString("Anlagebenutzer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__artikelbezeichnung", null, "mwi_musexml", "Artikelbezeichnung", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Artikelbezeichnung\"")] public static Sybase.PowerBuilder.PBString element__artikelbezeichnung = new Sybase.PowerBuilder.PBString("Artikelbezeichnung");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__artikelcode", null, "mwi_musexml", "Artikelcode", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Artikelcode\"")] public static Sybase.PowerBuilder.PBString element__artikelcode = new Sybase.PowerBuilder.PBString("Artikelcode");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__artikeltext", null, "mwi_musexml", "Artikeltext", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Artikeltext\"")] public static Sybase.PowerBuilder.PBString element__artikeltext = new Sybase.PowerBuilder.PBString("Artikeltext");  
    /// <summary>
    /// Holds "ArztID", with "ID" in capitals, matching the casing used by node__id.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__arztid", null, "mwi_musexml", "ArztID", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"ArztID\"")] public static Sybase.PowerBuilder.PBString element__arztid = new Sybase.PowerBuilder.PBString("ArztID");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__arztname", null, "mwi_musexml", "Arztname", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Arztname\"")] public static Sybase.PowerBuilder.PBString element__arztname = new Sybase.PowerBuilder.PBString("Arztname");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__arztpflicht", null, "mwi_musexml", "Arztpflicht", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Arztpflicht\"")] public static Sybase.PowerBuilder.PBString element__arztpflicht = new Sybase.PowerBuilder.PBString("Arztpflicht");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__belegdatum", null, "mwi_musexml", "Belegdatum", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Belegdatum\"")] public static Sybase.PowerBuilder.PBString element__belegdatum = new Sybase.PowerBuilder.PBString("Belegdatum");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__bemerkungstext", null, "mwi_musexml", "Bemerkungstext", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Bemerkungstext\"")] public static Sybase.PowerBuilder.PBString element__bemerkungstext = new Sybase.PowerBuilder.PBString("Bemerkungstext");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__bestellnummer", null, "mwi_musexml", "Bestellnummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Bestellnummer\"")] public static Sybase.PowerBuilder.PBString element__bestellnummer = new Sybase.PowerBuilder.PBString("Bestellnummer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__bestelltyp", null, "mwi_musexml", "Bestelltyp", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Bestelltyp\"")] public static Sybase.PowerBuilder.PBString element__bestelltyp = new Sybase.PowerBuilder.PBString("Bestelltyp");  
    /// <summary>
    /// Holds "BezeichnungStation", with a capital S in the middle. Its companion
    /// element__kurzbezeichnungstation likewise capitalises "Station".
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__bezeichnungstation", null, "mwi_musexml", "BezeichnungStation", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"BezeichnungStation\"")] public static Sybase.PowerBuilder.PBString element__bezeichnungstation = new Sybase.PowerBuilder.PBString("BezeichnungStation");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__chargenbez", null, "mwi_musexml", "Chargenbez", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Chargenbez\"")] public static Sybase.PowerBuilder.PBString element__chargenbez = new Sybase.PowerBuilder.PBString("Chargenbez");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__chargenpflicht", null, "mwi_musexml", "Chargenpflicht", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Chargenpflicht\"")] public static Sybase.PowerBuilder.PBString element__chargenpflicht = new Sybase.PowerBuilder.PBString("Chargenpflicht");  
    /// <summary>
    /// The field is named element__seriennummer, but its value is the short string "sernr". This is
    /// one of the entries where the field name and the value are different words, so code that
    /// needs this text should read the field instead of rebuilding the string from its name.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__seriennummer", null, "mwi_musexml", "sernr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"sernr\"")] public static Sybase.PowerBuilder.PBString element__seriennummer = new Sybase.PowerBuilder.PBString("sernr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__erledigt", null, "mwi_musexml", "Erledigt", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Erledigt\"")] public static Sybase.PowerBuilder.PBString element__erledigt = new Sybase.PowerBuilder.PBString("Erledigt");  
    /// <summary>
    /// Holds "externe_Artikelnummer", which starts with a lowercase letter and contains an
    /// underscore. It pairs with element__interne_artikelnummer, which follows the same pattern.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__externe_artikelnummer", null, "mwi_musexml", "externe_Artikelnummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"externe_Artikelnummer\"")] public static Sybase.PowerBuilder.PBString element__externe_artikelnummer = new Sybase.PowerBuilder.PBString("externe_Artikelnummer");  
    /// <summary>
    /// "Faktor_GE" and the next field's "Faktor_GE_NR" are separate strings that differ only by the
    /// "_NR" suffix. The same holds for "Menge"/"MengeNR" and
    /// "Schluessel_Einheit"/"Schluessel_EinheitNR" further down, so the two members of each pair
    /// are not interchangeable.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__faktor_ge", null, "mwi_musexml", "Faktor_GE", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Faktor_GE\"")] public static Sybase.PowerBuilder.PBString element__faktor_ge = new Sybase.PowerBuilder.PBString("Faktor_GE");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__faktor_ge_nr", null, "mwi_musexml", "Faktor_GE_NR", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Faktor_GE_NR\"")] public static Sybase.PowerBuilder.PBString element__faktor_ge_nr = new Sybase.PowerBuilder.PBString("Faktor_GE_NR");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__fallnummer", null, "mwi_musexml", "Fallnummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Fallnummer\"")] public static Sybase.PowerBuilder.PBString element__fallnummer = new Sybase.PowerBuilder.PBString("Fallnummer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__fallzuordnungspflicht", null, "mwi_musexml", "Fallzuordnungspflicht", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Fallzuordnungspflicht\"")] public static Sybase.PowerBuilder.PBString element__fallzuordnungspflicht = new Sybase.PowerBuilder.PBString("Fallzuordnungspflicht");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__freigabebenutzer", null, "mwi_musexml", "Freigabebenutzer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Freigabebenutzer\"")] public static Sybase.PowerBuilder.PBString element__freigabebenutzer = new Sybase.PowerBuilder.PBString("Freigabebenutzer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__fusstext", null, "mwi_musexml", "Fusstext", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Fusstext\"")] public static Sybase.PowerBuilder.PBString element__fusstext = new Sybase.PowerBuilder.PBString("Fusstext");  
    /// <summary>
    /// Holds "GTIN" in capitals. The nearby codes "HIBC" and "PZN" are also stored all in upper
    /// case, unlike most other values here.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__gtin", null, "mwi_musexml", "GTIN", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"GTIN\"")] public static Sybase.PowerBuilder.PBString element__gtin = new Sybase.PowerBuilder.PBString("GTIN");  
    /// <summary>
    /// This and the next two fields spell "Haus" with a capital H, followed by a capitalised second
    /// part: "HausBezeichnung", "HausKurzbezeichnung", "HausNummer".
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__hausbezeichnung", null, "mwi_musexml", "HausBezeichnung", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"HausBezeichnung\"")] public static Sybase.PowerBuilder.PBString element__hausbezeichnung = new Sybase.PowerBuilder.PBString("HausBezeichnung");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__hauskurzbezeichnung", null, "mwi_musexml", "HausKurzbezeichnung", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"HausKurzbezeichnung\"")] public static Sybase.PowerBuilder.PBString element__hauskurzbezeichnung = new Sybase.PowerBuilder.PBString("HausKurzbezeichnung");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__hausnummer", null, "mwi_musexml", "HausNummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"HausNummer\"")] public static Sybase.PowerBuilder.PBString element__hausnummer = new Sybase.PowerBuilder.PBString("HausNummer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__hibc", null, "mwi_musexml", "HIBC", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"HIBC\"")] public static Sybase.PowerBuilder.PBString element__hibc = new Sybase.PowerBuilder.PBString("HIBC");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__interne_artikelnummer", null, "mwi_musexml", "interne_Artikelnummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"interne_Artikelnummer\"")] public static Sybase.PowerBuilder.PBString element__interne_artikelnummer = new Sybase.PowerBuilder.PBString("interne_Artikelnummer");  
    /// <summary>
    /// Holds the short, general-purpose text "Key". The same kind of short value appears in
    /// element__type ("Type"), element__value ("Value") and element__return ("Return").
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__key", null, "mwi_musexml", "Key", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Key\"")] public static Sybase.PowerBuilder.PBString element__key = new Sybase.PowerBuilder.PBString("Key");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__kopftext", null, "mwi_musexml", "Kopftext", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Kopftext\"")] public static Sybase.PowerBuilder.PBString element__kopftext = new Sybase.PowerBuilder.PBString("Kopftext");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__kurzbezeichnungstation", null, "mwi_musexml", "KurzbezeichnungStation", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"KurzbezeichnungStation\"")] public static Sybase.PowerBuilder.PBString element__kurzbezeichnungstation = new Sybase.PowerBuilder.PBString("KurzbezeichnungStation");  
    /// <summary>
    /// This field starts the address group, whose values share the "LiefAdr" ending: "LandLiefAdr",
    /// "OrtLiefAdr", "OrtsteilLiefAdr", "PLZLiefAdr" and "StrasseLiefAdr". In "PLZLiefAdr" the
    /// first three letters are upper case.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__landliefadr", null, "mwi_musexml", "LandLiefAdr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LandLiefAdr\"")] public static Sybase.PowerBuilder.PBString element__landliefadr = new Sybase.PowerBuilder.PBString("LandLiefAdr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__liefartbez", null, "mwi_musexml", "LiefArtBez", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LiefArtBez\"")] public static Sybase.PowerBuilder.PBString element__liefartbez = new Sybase.PowerBuilder.PBString("LiefArtBez");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__liefartnum", null, "mwi_musexml", "LiefArtNum", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LiefArtNum\"")] public static Sybase.PowerBuilder.PBString element__liefartnum = new Sybase.PowerBuilder.PBString("LiefArtNum");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferadresse", null, "mwi_musexml", "Lieferadresse", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Lieferadresse\"")] public static Sybase.PowerBuilder.PBString element__lieferadresse = new Sybase.PowerBuilder.PBString("Lieferadresse");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferantenlsnummer", null, "mwi_musexml", "LieferantenLSNummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LieferantenLSNummer\"")] public static Sybase.PowerBuilder.PBString element__lieferantenlsnummer = new Sybase.PowerBuilder.PBString("LieferantenLSNummer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferantenname", null, "mwi_musexml", "Lieferantenname", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Lieferantenname\"")] public static Sybase.PowerBuilder.PBString element__lieferantenname = new Sybase.PowerBuilder.PBString("Lieferantenname");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferantschluessel", null, "mwi_musexml", "LieferantSchluessel", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LieferantSchluessel\"")] public static Sybase.PowerBuilder.PBString element__lieferantschluessel = new Sybase.PowerBuilder.PBString("LieferantSchluessel");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferscheinid", null, "mwi_musexml", "LieferscheinID", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"LieferscheinID\"")] public static Sybase.PowerBuilder.PBString element__lieferscheinid = new Sybase.PowerBuilder.PBString("LieferscheinID");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__lieferstelle", null, "mwi_musexml", "Lieferstelle", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Lieferstelle\"")] public static Sybase.PowerBuilder.PBString element__lieferstelle = new Sybase.PowerBuilder.PBString("Lieferstelle");  
    /// <summary>
    /// "Menge" and the following "MengeNR" differ only by the capitalised "NR" suffix. The suffix
    /// here has no underscore, unlike "Faktor_GE_NR".
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__menge", null, "mwi_musexml", "Menge", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Menge\"")] public static Sybase.PowerBuilder.PBString element__menge = new Sybase.PowerBuilder.PBString("Menge");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__mengenr", null, "mwi_musexml", "MengeNR", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"MengeNR\"")] public static Sybase.PowerBuilder.PBString element__mengenr = new Sybase.PowerBuilder.PBString("MengeNR");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__notify", null, "mwi_musexml", "Notify", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Notify\"")] public static Sybase.PowerBuilder.PBString element__notify = new Sybase.PowerBuilder.PBString("Notify");  
    /// <summary>
    /// Holds the two-letter value "Nr", with only its first letter capitalised. Its casing differs
    /// from the "NR" suffix used in "MengeNR".
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__nr", null, "mwi_musexml", "Nr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Nr\"")] public static Sybase.PowerBuilder.PBString element__nr = new Sybase.PowerBuilder.PBString("Nr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__ortliefadr", null, "mwi_musexml", "OrtLiefAdr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"OrtLiefAdr\"")] public static Sybase.PowerBuilder.PBString element__ortliefadr = new Sybase.PowerBuilder.PBString("OrtLiefAdr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__ortsteilliefadr", null, "mwi_musexml", "OrtsteilLiefAdr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"OrtsteilLiefAdr\"")] public static Sybase.PowerBuilder.PBString element__ortsteilliefadr = new Sybase.PowerBuilder.PBString("OrtsteilLiefAdr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__plzliefadr", null, "mwi_musexml", "PLZLiefAdr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"PLZLiefAdr\"")] public static Sybase.PowerBuilder.PBString element__plzliefadr = new Sybase.PowerBuilder.PBString("PLZLiefAdr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__positionstext", null, "mwi_musexml", "Positionstext", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Positionstext\"")] public static Sybase.PowerBuilder.PBString element__positionstext = new Sybase.PowerBuilder.PBString("Positionstext");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__pzn", null, "mwi_musexml", "PZN", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"PZN\"")] public static Sybase.PowerBuilder.PBString element__pzn = new Sybase.PowerBuilder.PBString("PZN");  
    /// <summary>
    /// "Ref_Bestellnummer" and the next field's "Ref_Bestellpos" share the "Ref_" prefix with an
    /// underscore. They are two separate values.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__ref_bestellnummer", null, "mwi_musexml", "Ref_Bestellnummer", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Ref_Bestellnummer\"")] public static Sybase.PowerBuilder.PBString element__ref_bestellnummer = new Sybase.PowerBuilder.PBString("Ref_Bestellnummer");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__ref_bestellpos", null, "mwi_musexml", "Ref_Bestellpos", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Ref_Bestellpos\"")] public static Sybase.PowerBuilder.PBString element__ref_bestellpos = new Sybase.PowerBuilder.PBString("Ref_Bestellpos");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__return", null, "mwi_musexml", "Return", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Return\"")] public static Sybase.PowerBuilder.PBString element__return = new Sybase.PowerBuilder.PBString("Return");  
    /// <summary>
    /// "Schluessel_Einheit", "Schluessel_EinheitNR" and "Schluessel_GE" share the "Schluessel_"
    /// prefix. The NR variant has no underscore before "NR".
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__schluessel_einheit", null, "mwi_musexml", "Schluessel_Einheit", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Schluessel_Einheit\"")] public static Sybase.PowerBuilder.PBString element__schluessel_einheit = new Sybase.PowerBuilder.PBString("Schluessel_Einheit");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__schluessel_einheitnr", null, "mwi_musexml", "Schluessel_EinheitNR", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Schluessel_EinheitNR\"")] public static Sybase.PowerBuilder.PBString element__schluessel_einheitnr = new Sybase.PowerBuilder.PBString("Schluessel_EinheitNR");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__schluessel_ge", null, "mwi_musexml", "Schluessel_GE", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Schluessel_GE\"")] public static Sybase.PowerBuilder.PBString element__schluessel_ge = new Sybase.PowerBuilder.PBString("Schluessel_GE");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__strasseliefadr", null, "mwi_musexml", "StrasseLiefAdr", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"StrasseLiefAdr\"")] public static Sybase.PowerBuilder.PBString element__strasseliefadr = new Sybase.PowerBuilder.PBString("StrasseLiefAdr");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__type", null, "mwi_musexml", "Type", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Type\"")] public static Sybase.PowerBuilder.PBString element__type = new Sybase.PowerBuilder.PBString("Type");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__value", null, "mwi_musexml", "Value", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Value\"")] public static Sybase.PowerBuilder.PBString element__value = new Sybase.PowerBuilder.PBString("Value");  
    /// <summary>
    /// "Verfalldatum" and the next field's "Verfalldatumspflicht" are distinct values, the second
    /// being the first with "spflicht" added. A check that only looks at how a string begins would
    /// match both.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__verfalldatum", null, "mwi_musexml", "Verfalldatum", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Verfalldatum\"")] public static Sybase.PowerBuilder.PBString element__verfalldatum = new Sybase.PowerBuilder.PBString("Verfalldatum");  
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "element__verfalldatumspflicht", null, "mwi_musexml", "Verfalldatumspflicht", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"Verfalldatumspflicht\"")] public static Sybase.PowerBuilder.PBString element__verfalldatumspflicht = new Sybase.PowerBuilder.PBString("Verfalldatumspflicht");  
    /// <summary>
    /// The value__ fields hold data values rather than names. "EDIWareneingang" keeps its capital
    /// "EDI" prefix exactly as written.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "value__ediwareneingang", null, "mwi_musexml", "EDIWareneingang", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"EDIWareneingang\"")] public static Sybase.PowerBuilder.PBString value__ediwareneingang = new Sybase.PowerBuilder.PBString("EDIWareneingang");  
    /// <summary>
    /// Holds the lowercase text "false" as a PBString. It is a string, not a boolean, so any
    /// comparison against it is a text comparison that depends on this exact spelling and case.
    /// </summary>
    [Sybase.PowerBuilder.PBConstantAttribute] [Sybase.PowerBuilder.PBVariableAttribute(Sybase.PowerBuilder.VariableTypeKind.Constant, "value__false", null, "mwi_musexml", "false", typeof(Sybase.PowerBuilder.PBString), Sybase.PowerBuilder.PBModifier.None, "= \"false\"")] public static Sybase.PowerBuilder.PBString value__false = new Sybase.PowerBuilder.PBString("false");  
}
