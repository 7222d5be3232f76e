using System;
using System.Data.Odbc;
using JALRERA.DataChannel.BRIRIRA.NET;
using Xunit;

namespace JALRERA018.Tests
{
    /// <summary>
    /// The data service as 004 drives it: the application object comes up with n_net_sqdataserviceamor3, of_init
    /// connects its transaction to PostgreSQL through ODBC (the DSN that .ci/run creates) and loads the clients and
    /// the installation row, and the message queue n_net_amq reads a queued message and saves its new status.
    /// </summary>
    [Collection("018 service")]
    public class ServiceDataTests
    {
        private static readonly string ConnectString =
            "DSN=" + (Environment.GetEnvironmentVariable("JALRERA018_DSN") ?? "JALRERA018") + ";UID=jalrera;PWD=jalrera";

        private static void Execute(OdbcConnection connection, string sql)
        {
            using (OdbcCommand command = new OdbcCommand(sql, connection)) command.ExecuteNonQuery();
        }

        /// <summary>One client and one queued message in the schema of 018_JALRERA/db (with its installation row).</summary>
        private static void PrepareDatabase()
        {
            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            {
                connection.Open();
                Execute(connection, "DELETE FROM s6700mze WHERE mze = 1");
                Execute(connection, "DELETE FROM s8600amq WHERE amq = 41");
                Execute(connection, "INSERT INTO s6700mze (mze, mat, bez) VALUES (1, 'HAUS1', 'Klinikum')");
                Execute(connection, "INSERT INTO s8600amq (amq, prio, msg, typ, crd, cruser, status, processingcount) "
                                    + "VALUES (41, 1, '<Message>Bestellung</Message>', 'ORDER', now(), 'test', 0, 0)");
            }
        }

        [Fact]
        public void ServiceComesUpAndTheMessageQueueReadsAndSavesAMessage()
        {
            PrepareDatabase();
            using (n_net_sqdataserviceamor3 service = new n_net_sqdataserviceamor3())
            {
                service.of_setdbtransfer("ODBC");
                service.of_setdbparm("ConnectString='" + ConnectString + "'");
                Assert.Equal(1, service.of_init());
                Assert.Equal(1, service.of_getclientid("HAUS1"));

                n_net_amq queue = service.of_getamq();
                Assert.Equal(1, queue.of_load());
                int id = 0;
                string message = null;
                Assert.True(queue.of_getamqrow(ref id, ref message));
                Assert.Equal(41, id);
                Assert.Equal("<Message>Bestellung</Message>", message);
                Assert.True(queue.of_updatemqstatus(41, 2, "verarbeitet"));
            }

            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            using (OdbcCommand command = new OdbcCommand("SELECT status, statusdesc FROM s8600amq WHERE amq = 41", connection))
            {
                connection.Open();
                using (OdbcDataReader reader = command.ExecuteReader())
                {
                    Assert.True(reader.Read());
                    Assert.Equal(2, Convert.ToInt32(reader.GetValue(0)));
                    Assert.Equal("verarbeitet", reader.GetString(1));
                }
            }
        }

        /// <summary>
        /// The add-on's Reconnect (004): the service is disposed and made again in the same process; the new one's
        /// of_init connects anew, and its queue writes a message with a generated id (through the transaction manager).
        /// </summary>
        [Fact]
        public void AServiceMadeAgainAfterTheFirstIsDisposedConnectsAnewAndQueuesAMessage()
        {
            string mark = Guid.NewGuid().ToString("N");
            for (int pass = 1; pass <= 2; pass++)
                using (n_net_sqdataserviceamor3 service = new n_net_sqdataserviceamor3())
                {
                    service.of_setdbtransfer("ODBC");
                    service.of_setdbparm("ConnectString='" + ConnectString + "'");
                    Assert.Equal(1, service.of_init());
                    if (pass == 2) Assert.Equal(1, service.of_getamq().of_writetomessagequeue("<Message>" + mark + "</Message>"));
                }

            using (OdbcConnection connection = new OdbcConnection(ConnectString))
            using (OdbcCommand command = new OdbcCommand("DELETE FROM s8600amq WHERE msg = '<Message>" + mark + "</Message>'", connection))
            {
                connection.Open();
                Assert.Equal(1, command.ExecuteNonQuery());
            }
        }
    }
}
