/*
 * Seeds a client, an article and their link row through ODBC, brings up the data service, and runs
 * the Warenabgangslieferschein handler on a request holding one consumption note. It then saves
 * that note and reads back the stored issue line joined to its package. The handler runs inside
 * the service's session, which is set before the call and restored in a finally block. The "018
 * service" collection keeps xUnit from running this test in parallel with the other service tests.
 */
using System.Data.Odbc;
using JALRERA.DataChannel.BRIRIRA.NET;
using Sybase.PowerBuilder;
using Xunit;

namespace JALRERA018.Tests
{
    /// <summary>The Warenabgangslieferschein request behind its licence check (GALDENO).</summary>
    [Collection("018 service")]
    public class WarenabgangslieferscheinTests
    {
        /// <summary>
        /// The DSN name comes from JALRERA018_DSN and falls back to JALRERA018 when that variable
        /// is unset.
        /// </summary>
        private static readonly string ConnectString =
            "DSN=" + (System.Environment.GetEnvironmentVariable("JALRERA018_DSN") ?? "JALRERA018") + ";UID=jalrera;PWD=jalrera";

        /// <summary>
        /// Opens a fresh connection on each call and returns the first column of the first row, or
        /// null if there is none.
        /// </summary>
        private static object Sql(string sql)
        {
            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            using (OdbcCommand command = new OdbcCommand(sql, connection))
            {
                connection.Open();
                return command.ExecuteScalar();
            }
        }

        [Fact]
        public void TheHandlerSavesEachConsumptionNoteAsAnIssueLineOfANewPackage()
        {
            // Deleting first lets reruns start from the same rows: client 1602 (mat T16W, named by
            // the request's Lieferstelle) and article 1602 (named by interne_Artikelnummer).
            Sql("DELETE FROM s8860apo WHERE abg = 'T16V1'; DELETE FROM s6700mze WHERE mze = 1602; DELETE FROM s1000art WHERE art = 1602; DELETE FROM s1005arm WHERE art = 1602; " +
                "INSERT INTO s6700mze (mze, mat, bez) VALUES (1602, 'T16W', 'Klinikum T16W'); INSERT INTO s1000art (art, artnum) VALUES (1602, 'T16W'); INSERT INTO s1005arm (art, mze) VALUES (1602, 1602)");
            using (n_net_sqdataserviceamor3 service = new n_net_sqdataserviceamor3())
            {
                service.of_setdbtransfer("ODBC");
                service.of_setdbparm("ConnectString='" + ConnectString + "'");
                Assert.Equal(1, service.of_init());
                // The finally block restores the previous session even when an assertion throws.
                c__sqdataserviceamor3.InitSession(service.__nvo__.Session);
                try
                {
                    c__n_net_galdeno_waab handler = (c__n_net_galdeno_waab)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(null, new PBString("n_net_galdeno_waab"));
                    PBString lieferstelle = new PBString("");
                    Assert.Equal(1, (int)handler.of_parsewaablieferschein(new PBString("<Request><Type>Warenabgangslieferschein</Type><ID><Key>Lieferstelle</Key><Value>T16W</Value></ID>" +
                        "<Data><Warenabgangslieferschein><VerbrauchID>T16V1</VerbrauchID><Episode_Fallnummer>F9</Episode_Fallnummer><interne_Artikelnummer>1602</interne_Artikelnummer>" +
                        "<MengeGE>4</MengeGE><Chargennummer>CH9</Chargennummer></Warenabgangslieferschein></Data></Request>"), ref lieferstelle));
                    Assert.Equal(1, (int)handler.of_save());
                }
                finally { c__sqdataserviceamor3.RestoreOldSession(); }
            }
            // The expected text traces the note: mze 1602, art 1602, MengeGE 4 stored as 4.0000,
            // CH9, F9, then the package's fmtid, expected to be 153.
            Assert.Equal("1602 1602 4.0000 CH9 F9 153", Sql("SELECT a.mze || ' ' || a.art || ' ' || a.menge || ' ' || a.chades || ' ' || a.fallnr || ' ' || p.fmtid " +
                                                           "FROM s8860apo a JOIN s8800pak p ON p.paket = a.paket WHERE a.abg = 'T16V1'"));
        }
    }
}
