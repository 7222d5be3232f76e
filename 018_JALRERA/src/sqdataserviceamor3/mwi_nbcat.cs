/*
 * Defines named long constants, numbered 1 to 20 plus 23 and 33, so callers can refer to each code
 * by name rather than by its raw number.
 */
namespace sqdataserviceamor3;

public class mwi_nbcat
{
    /// <summary>
    /// As public const fields, these values are copied into referencing assemblies at build time,
    /// so changing one requires rebuilding those callers.
    /// </summary>
    public const long dubu_pfl = 1;
    public const long patzuo_pfl = 2;
    public const long arztzuo_pfl = 3;
    public const long chazuo_pfl = 4;
    public const long lagerorte = 5;
    public const long abgbelnr_leer = 6;
    public const long reznr_leer = 7;
    public const long verfalldat_pfl = 8;
    public const long begrschl_negmenge = 9;
    public const long prjnr_pfl = 10;
    public const long invtarnr_pfl = 11;
    public const long belart_notvalid = 12;
    public const long art_notin_sort = 13;
    public const long charart_nb = 14;
    public const long konpreis_nio = 15;
    public const long lie_notfound = 16;
    public const long art_notunique = 17;
    public const long afs_notvalid = 18;
    public const long cur_notfound = 19;
    public const long uni_notfound = 20;
    /// <summary>
    /// Codes 21, 22 and 24 to 32 have no constant here; the double-underscore suffix repeats the
    /// value.
    /// </summary>
    public const long taxnosteuersatz__23 = 23;
    public const long koc_fehlt__33 = 33;
}
