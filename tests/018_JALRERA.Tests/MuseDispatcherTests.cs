/*
 * Checks the MUSE dispatcher in two ways. First, directly through of_getfmttyp, which maps an XML
 * root, Type and Notify to a mode number and an import flag. Second, through the service's
 * of_execute for partner 2, where the result depends on the message type, on whether the named
 * partner exists and on the licence check. The partner row is seeded by plain ODBC before the
 * service is created, and the whole test runs inside one service that is disposed at the end.
 */
using System;
using System.Data.Odbc;
using JALRERA.DataChannel.BRIRIRA.NET;
using Sybase.PowerBuilder;
using Xunit;

namespace JALRERA018.Tests
{
    /// <summary>
    /// The MUSE dispatcher n_net_muse (partner 2 of of_execute): each message type to its handler's mode, and through
    /// of_execute a type without a handler, an unknown partner and the licence check, which refuses (no licence rows).
    /// </summary>
    [Collection("018 service")]
    public class MuseDispatcherTests
    {
        [Fact]
        public void EachTypeGoesToItsHandlerATypeWithoutOneAnswersNothingAndAKnownOneMeetsTheLicenceCheck()
        {
            // The row gives of_execute a known partner named MUSE17 and is left as it is when it
            // already exists.
            string connect = "DSN=" + (Environment.GetEnvironmentVariable("JALRERA018_DSN") ?? "JALRERA018") + ";UID=jalrera;PWD=jalrera";
            using (OdbcConnection connection = new OdbcConnection(connect))
            using (OdbcCommand command = new OdbcCommand("INSERT INTO s8200srv (srvid, des) VALUES (1702, 'MUSE17') ON CONFLICT DO NOTHING", connection))
            {
                connection.Open();
                command.ExecuteNonQuery();
            }
            using (n_net_sqdataserviceamor3 service = new n_net_sqdataserviceamor3())
            {
                service.of_setdbtransfer("ODBC");
                service.of_setdbparm("ConnectString='" + connect + "'");
                Assert.Equal(1, service.of_init());
                // root, type, notify: mode and import flag
                foreach (object[] c in new[] { new object[] { "Request", "OffeneBestellungen", "FALSE", 1, false }, new object[] { "Request", "Mitarbeiter", "TRUE", 2, false },
                    new object[] { "Request", "Mitarbeiter", "FALSE", 3, false }, new object[] { "Request", "Wareneingang", "FALSE", 4, false },
                    new object[] { "Request", "WareneingangChecked", "TRUE", 5, true }, new object[] { "Request", "EDIWareneingang", "TRUE", 6, true },
                    new object[] { "Response", "EDIWareneingang", "FALSE", 7, true } })
                {
                    PBLong mode = 0, fmttyp = 0;
                    PBBoolean import = false;
                    string xml = "<" + c[0] + "><Type>" + c[1] + "</Type><Notify>" + c[2] + "</Notify></" + c[0] + ">";
                    // of_getfmttyp returns 1 for each of these messages. Root and Notify change
                    // the mode for the same type: Mitarbeiter gives 2 with TRUE and 3 with FALSE,
                    // and EDIWareneingang gives 6 as Request and 7 as Response.
                    Assert.Equal(1, (int)new c__n_net_muse().of_getfmttyp(xml, ref mode, ref fmttyp, ref import));
                    Assert.Equal((int)c[3], (int)mode);
                    Assert.Equal((bool)c[4], (bool)import);
                }
                string[] xmlout = null;
                int count = 0;
                string error = "", prot = "";
                // A type that no handler takes answers 0 with an empty output array.
                Assert.Equal(0, service.of_execute(2, "MUSE17", "<Request><Type>GetChargendaten</Type></Request>", ref xmlout, ref count, ref error, ref prot));
                Assert.Empty(xmlout);
                // An unknown partner fails with -1 and names the partner in the error text.
                Assert.Equal(-1, service.of_execute(2, "NOPARTNER", "<Request><Type>Wareneingang</Type></Request>", ref xmlout, ref count, ref error, ref prot));
                Assert.Contains("NOPARTNER", error);
                // A known type and partner reach the licence check, which refuses when there are
                // no licence rows: the call returns -1, the error text holds an <Error> element,
                // and there is still no output.
                Assert.Equal(-1, service.of_execute(2, "MUSE17", "<Request><Type>Wareneingang</Type></Request>", ref xmlout, ref count, ref error, ref prot));
                Assert.Contains("<Error>", error);
                Assert.Empty(xmlout);
            }
        }
    }
}
