namespace sqdataserviceamor3;

/// <summary>
/// Const values get compiled into callers, so renumbering needs rebuilding them.
/// </summary>
public class mwi_newsmsgtype
{
    //Type 1 ist Genehmigungswflow (Wenn Typ = 2 dann SecurPharm)
    public const long genehmigungswfl_1 = 1;
    public const long securpharm_2 = 2;
}
