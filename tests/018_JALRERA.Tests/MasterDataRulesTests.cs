/*
 * Runs master-data rules against a live ODBC test database through the PowerBuilder data service.
 * Each test opens a fresh n_net_sqdataserviceamor3 through InService and binds its session, so the
 * generated c__ classes reach that service's application objects. The old session is restored
 * before the service is disposed. Execute and Matching use their own plain ODBC connections: the
 * first seeds rows before the service starts, and the second runs a produced WHERE clause over an
 * inline value list. The tests assert on the decoder's fields, on which values a range clause
 * keeps, on logged text and on the Barcode handler's XML answer.
 */
using System;
using System.Data.Odbc;
using JALRERA.DataChannel.BRIRIRA.NET;
using Sybase.PowerBuilder;
using Xunit;

// The tests of this assembly share the PowerBuilder session of the data service, so they run one after the other;
// each disposes its service, so that the next one's of_init connects and loads its caches (clients) anew.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace JALRERA018.Tests
{
    /// <summary>Rules of the master-data requests, run in the data service's session.</summary>
    [Collection("018 service")]
    public class MasterDataRulesTests
    {
        /// <summary>
        /// The DSN can be switched through JALRERA018_DSN, and the same string is handed to the
        /// service in InService, so seeding, checking and the service all see one database.
        /// </summary>
        private static readonly string ConnectString =
            "DSN=" + (Environment.GetEnvironmentVariable("JALRERA018_DSN") ?? "JALRERA018") + ";UID=jalrera;PWD=jalrera";

        /// <summary>
        /// Runs the statements in the given order on one connection, each as its own command, so a
        /// failing statement throws and the statements after it are not run.
        /// </summary>
        private static void Execute(params string[] sql)
        {
            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            {
                connection.Open();
                foreach (string s in sql) using (OdbcCommand command = new OdbcCommand(s, connection)) command.ExecuteNonQuery();
            }
        }

        /// <summary>Runs the action in the session of the data service, started on the test database.</summary>
        private static void InService(Action action)
        {
            // Disposing the service at the end of this using is what lets the next test's of_init
            // connect and load its caches again.
            using (n_net_sqdataserviceamor3 service = new n_net_sqdataserviceamor3())
            {
                service.of_setdbtransfer("ODBC");
                service.of_setdbparm("ConnectString='" + ConnectString + "'");
                // of_init must return 1, otherwise the test fails here before any session is
                // bound.
                Assert.Equal(1, service.of_init());
                // GetCurrentApplication inside the action reads the session bound here. The
                // finally restores the previous session even when an assertion in the action
                // throws, and it does so before the service is disposed.
                c__sqdataserviceamor3.InitSession(service.__nvo__.Session);
                try { action(); } finally { c__sqdataserviceamor3.RestoreOldSession(); }
            }
        }

        /// <summary>A GS1 code as the Barcode request decodes it: FNC1 "€", GTIN, expiry with day 00, batch ended by GS, serial.</summary>
        [Fact]
        public void Gs1DecoderReadsTheElementStringAndChecksTheGtin()
        {
            InService(() =>
            {
                // The decoder is created through the application's object factory by class name,
                // not with new.
                c__n_mwi_barcodedecoder decoder = (c__n_mwi_barcodedecoder)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(null, new PBString("n_mwi_BarcodeDecoder"));
                c__str_mwi_barcode code = new c__str_mwi_barcode();
                Assert.Equal(1, (int)decoder.of_decodebarcode_2_298640876(new PBString("€01041501234567821726110010CH-42\u001d21SN7"), ref code));
                Assert.Equal(1, (int)code.l_typ);
                Assert.Equal("04150123456782", (string)code.s_artikelnr);
                Assert.Equal("CH-42", (string)code.s_chargennr);
                Assert.Equal("SN7", (string)code.s_seriennr);
                // Expiry day 00 is read as the last day of the given month.
                Assert.Equal(new DateTime(2026, 11, 30), (DateTime)code.dtm_verfalldatum);

                // The same ref struct is reused: the bracketed form with a wrong final GTIN digit
                // returns -1 and leaves a message naming the check digit in s_errormsg.
                Assert.Equal(-1, (int)decoder.of_decodebarcode_2_298640876(new PBString("(01)04150123456783(10)X"), ref code));
                Assert.Contains("Prüfziffer", (string)code.s_errormsg);
                // A bare 13-digit code is checked against the GTIN type; changing only the last
                // digit breaks the check digit, so the second call is false.
                Assert.True((bool)decoder.of_isbarcodeconform(c__mwi_s6027bar_typ.gtin__2, new PBString("4006381333931")));
                Assert.False((bool)decoder.of_isbarcodeconform(c__mwi_s6027bar_typ.gtin__2, new PBString("4006381333932")));
            });
        }

        /// <summary>
        /// Returns the values that pass the WHERE clause on column x, comma-joined in ascending
        /// order, using PostgreSQL's string_agg and ::text cast. When no value passes, string_agg
        /// yields NULL, ExecuteScalar gives DBNull and the as cast returns null. Both arguments go
        /// into the SQL text unchanged, so the clause's own quoting is what gets exercised.
        /// </summary>
        private static string Matching(string values, string where)
        {
            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            using (OdbcCommand command = new OdbcCommand("SELECT string_agg(x::text, ',' ORDER BY x) FROM (VALUES " + values + ") v(x) WHERE " + where, connection))
            {
                connection.Open();
                return command.ExecuteScalar() as string;
            }
        }

        /// <summary>Range clauses of the SQL service, run on the database: a name with an apostrophe, negated ranges, values and ranges on long, decimal and real columns.</summary>
        [Fact]
        public void RangeClausesQuoteAnApostropheAndANegatedRangeMatchesWhatLiesOutside()
        {
            InService(() =>
            {
                c__n_sys_sqlsrv sql = c__sqdataserviceamor3.GetCurrentApplication().gsrv.of_getsqlsrv();
                // The apostrophe must come out doubled or the clause would not parse; the
                // where-clause and find-statement builders are both checked on the same input.
                Assert.Equal("O'Brien", Matching("('O''Brien'), ('Otto')", sql.of_whereclausefromrange(new PBString("O'Brien"), new PBString("x"), new PBString("string"))));
                Assert.Equal("O'Brien", Matching("('O''Brien'), ('Otto')", sql.of_findstmtfromrange(new PBString("O'Brien"), new PBString("x"), new PBString("string"))));
                // The trailing true negates the range: 5-10 then keeps only the values outside it,
                // here 3 and 12.
                Assert.Equal("3,12", Matching("(3), (7), (12)", sql.of_whereclausefromrange(new PBString("5-10"), new PBString("x"), new PBString("number"), true)));
                // For strings, 'Dx' counts as inside B-D, so the negated clause keeps only A and
                // E.
                Assert.Equal("A,E", Matching("('A'), ('C'), ('Dx'), ('E')", sql.of_whereclausefromrange(new PBString("B-D"), new PBString("x"), new PBString("string"), true)));
                // With an open lower end, -B covers A, so its negation keeps C; on the next line
                // B- covers B, Bx and C, leaving A.
                Assert.Equal("C", Matching("('A'), ('C')", sql.of_whereclausefromrange(new PBString("-B"), new PBString("x"), new PBString("string"), true)));
                Assert.Equal("A", Matching("('A'), ('B'), ('Bx'), ('C')", sql.of_whereclausefromrange(new PBString("B-"), new PBString("x"), new PBString("string"), true)));
                // With the fn:: prefix on a number column, 5- negated leaves 3, and -5 negated
                // leaves 7 and 12.
                Assert.Equal("3", Matching("(3), (7), (12)", sql.of_whereclausefromrange(new PBString("fn::5-"), new PBString("x"), new PBString("number"), true)));
                Assert.Equal("7,12", Matching("(3), (7), (12)", sql.of_whereclausefromrange(new PBString("-fn::5"), new PBString("x"), new PBString("number"), true)));
                // The same lists are run for the long, decimal and real column types, which
                // of_getwhereclausefromrange takes as a PBInt.
                foreach (PBLong type in new[] { c__dw.@long, c__dw.@decimal, c__dw.real })
                {
                    Assert.Equal("3,12", Matching("(3), (7), (12)", sql.of_getwhereclausefromrange(new PBString("3;12"), new PBString("x"), (PBInt)type, new PBInt(0))));
                    // Semicolons join alternatives: -3 keeps 3, 5-8 keeps 7 and 10- keeps 12, so
                    // all three values pass.
                    Assert.Equal("3,7,12", Matching("(3), (7), (12)", sql.of_getwhereclausefromrange(new PBString("-3;5-8;10-"), new PBString("x"), (PBInt)type, new PBInt(0))));
                }
            });
        }

        /// <summary>
        /// Collects every line written to the common log so a test can search it afterwards.
        /// </summary>
        private sealed class LogLines : JALRERA.Common.Interfaces.ILogOutput
        {
            public readonly System.Collections.Generic.List<string> Lines = new System.Collections.Generic.List<string>();
            public void Write(string s) { Lines.Add(s); }
        }

        /// <summary>A message of the error service's catalog is shown (logged) with its values filled in.</summary>
        [Fact]
        public void AFoundErrorMessageIsLoggedWithItsValues()
        {
            LogLines log = new LogLines();
            // The log output is global, so the finally resets it to null and later tests no longer
            // write into this list.
            JALRERA.Common.Log.SetLogOutput(log);
            try
            {
                InService(() =>
                {
                    c__err_net error = c__sqdataserviceamor3.GetCurrentApplication().error;
                    // definemessage adds the key to the error service's catalog and must return
                    // true; %1 is the slot for the first value.
                    Assert.True((bool)error.definemessage(new PBString("T35-W-NOPRICE"), new PBString("Kein Preis für Artikel %1")));
                    // Raises the warning by its key with 4711 as the first value, which the check
                    // below expects in place of %1.
                    error.of_appwarning(error, new PBString("test"), new PBString("T35-W-NOPRICE"), new PBAny(new PBString("4711")));
                });
            }
            finally { JALRERA.Common.Log.SetLogOutput(null); }
            // Checked after InService has returned, so the line must already have been written
            // while the service's session was bound.
            Assert.Contains(log.Lines, l => l.Contains("Kein Preis für Artikel 4711"));
        }

        /// <summary>The Barcode request behind its licence check: a GS1 code finds the client's article by its GTIN, in detail with its packs.</summary>
        [Fact]
        public void BarcodeHandlerFindsTheArticleOfAGs1Code()
        {
            // Deletes come first so that reruns start from the same rows. The s1200lie, s1207lrm
            // and s6700mze inserts use ON CONFLICT DO NOTHING because those rows may already exist
            // from an earlier run.
            Execute("DELETE FROM s1000art WHERE art = 1519", "DELETE FROM s1005arm WHERE art = 1519", "DELETE FROM s6027bar WHERE art = 1519",
                    "DELETE FROM s6025aun WHERE art = 1519", "DELETE FROM s6026alu WHERE art = 1519",
                    "INSERT INTO s1000art (art, artnum, artbez) VALUES (1519, 'A1519', 'Metformin 500 mg')", "INSERT INTO s1005arm (art, mze) VALUES (1519, 1519)",
                    "INSERT INTO s6027bar (art, typ, barcode, uni, sno) VALUES (1519, 2, '4006381333931', 'PK', 1)",
                    "INSERT INTO s6025aun (art, sno, uni, lagfak) VALUES (1519, 1, 'PK', 30)",
                    "INSERT INTO s6026alu (art, uni, sno, lie, lieartnum) VALUES (1519, 'PK', 1, 1519, 'G-1519')",
                    "INSERT INTO s1200lie (lie, lienr) VALUES (1519, 'L1519') ON CONFLICT DO NOTHING", "INSERT INTO s1207lrm (lie, mze) VALUES (1519, 1519) ON CONFLICT DO NOTHING",
                    "INSERT INTO s6700mze (mze, mat, lag) VALUES (1519, 'T19', 1) ON CONFLICT DO NOTHING");
            InService(() =>
            {
                sqdataserviceamor3.c__n_net_stammdaten_barcode handler = (sqdataserviceamor3.c__n_net_stammdaten_barcode)c__sqdataserviceamor3.GetCurrentApplication().gobj.of_create(null, new PBString("n_net_stammdaten_barcode"));
                // The input begins with the ]C1 symbology prefix, then AI 01 and AI 10 LOT7. The
                // stored 13-digit barcode is found from the 14-digit GTIN, which the answer echoes
                // with its leading zero.
                string answer = (string)handler.of_responsebarcode(1519, new PBString("]C1010400638133393110LOT7"), false);
                Assert.Contains("<GTIN>04006381333931</GTIN><Charge>LOT7</Charge>", answer);
                Assert.Contains("<interne_Artikelnummer>1519</interne_Artikelnummer>", answer);
                // With true, the answer adds pack detail: unit PK with factor 30 from s6025aun,
                // and lieartnum G-1519 from s6026alu.
                answer = (string)handler.of_responsebarcode(1519, new PBString("]C1010400638133393110LOT7"), true);
                Assert.Contains("<Gebinde><Schluessel_Einheit>PK</Schluessel_Einheit><Faktor_Grundeinheit>30</Faktor_Grundeinheit>", answer);
                Assert.Contains("<LieferantenArtikelNummer>G-1519</LieferantenArtikelNummer>", answer);
            });
        }
    }
}
