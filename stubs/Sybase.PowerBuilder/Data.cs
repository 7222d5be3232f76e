// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the transaction
// object over ADO.NET (every DBMS that 018 names connects through System.Data.Odbc, i.e. unixODBC under
// Mono), embedded SQL (PBSQL: CONNECT, DISCONNECT, COMMIT, ROLLBACK, EXECUTE IMMEDIATE) and the dynamic
// SQL areas.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;
using System.Text;
using System.Text.RegularExpressions;

namespace Sybase.PowerBuilder
{
    /// <summary>
    /// A transaction object: the connection settings (DBMS, ServerName, Database, LogID, LogPass, DBParm, AutoCommit)
    /// and the result of the last statement (SQLCode 0 / 100 / -1, SQLDBCode, SQLErrText, SQLNRows) as PowerBuilder sets them.
    /// </summary>
    public class PBTransaction : PBNonVisualObject
    {
        public PBString DBMS = new PBString("");
        public PBString Database = new PBString("");
        public PBString UserID = new PBString("");
        public PBString DBPass = new PBString("");
        public PBString LogID = new PBString("");
        public PBString LogPass = new PBString("");
        public PBString ServerName = new PBString("");
        public PBString DBParm = new PBString("");
        public PBString Lock = new PBString("");
        public PBBoolean AutoCommit = new PBBoolean(false);
        public PBLong SQLCode = new PBLong(0);
        public PBLong SQLNRows = new PBLong(0);
        public PBLong SQLDBCode = new PBLong(0);
        public PBString SQLErrText = new PBString("");
        public PBString SQLReturnData = new PBString("");

        private OdbcConnection connection;
        private OdbcTransaction transaction;

        public bool IsConnected { get { return connection != null && connection.State == ConnectionState.Open; } }

        /// <summary>
        /// The ODBC connect string: ConnectString='...' from DBParm, else built from ServerName (the DSN, or
        /// Database where ServerName is empty), LogID and LogPass.
        /// </summary>
        public string GetConnectString()
        {
            string parm = DBParm.Value ?? "";
            Match m = Regex.Match(parm, @"ConnectString\s*=\s*'([^']*)'", RegexOptions.IgnoreCase);
            if (m.Success) return m.Groups[1].Value;
            string dsn = string.IsNullOrEmpty(ServerName.Value) ? Database.Value : ServerName.Value;
            OdbcConnectionStringBuilder b = new OdbcConnectionStringBuilder();
            if (!string.IsNullOrEmpty(dsn)) b["DSN"] = dsn;
            if (!string.IsNullOrEmpty(Database.Value) && !string.Equals(dsn, Database.Value)) b["Database"] = Database.Value;
            string user = string.IsNullOrEmpty(LogID.Value) ? UserID.Value : LogID.Value;
            string pass = string.IsNullOrEmpty(LogPass.Value) ? DBPass.Value : LogPass.Value;
            if (!string.IsNullOrEmpty(user)) b["UID"] = user;
            if (!string.IsNullOrEmpty(pass)) b["PWD"] = pass;
            return b.ConnectionString;
        }

        internal void SetResult(int code, int dbCode, string text, int rows)
        {
            SQLCode = new PBLong(code);
            SQLDBCode = new PBLong(dbCode);
            SQLErrText = new PBString(text ?? "");
            SQLNRows = new PBLong(rows);
        }

        internal void SetError(Exception e)
        {
            OdbcException oe = e as OdbcException;
            int dbCode = oe != null && oe.Errors.Count > 0 ? oe.Errors[0].NativeError : -1;
            SetResult(-1, dbCode == 0 ? -1 : dbCode, e.Message, 0);
        }

        internal bool CheckConnected()
        {
            if (IsConnected) return true;
            SetResult(-1, -1, "Transaction not connected", 0);
            return false;
        }

        internal void Connect()
        {
            try
            {
                if (IsConnected) Disconnect();
                connection = new OdbcConnection(GetConnectString());
                connection.Open();
                if (!AutoCommit.Value) transaction = connection.BeginTransaction();
                SetResult(0, 0, "", 0);
            }
            catch (Exception e)
            {
                if (connection != null) connection.Dispose();
                connection = null;
                transaction = null;
                SetError(e);
            }
        }

        internal void Disconnect()
        {
            try
            {
                if (transaction != null) transaction.Commit();
                if (connection != null) connection.Close();
                SetResult(0, 0, "", 0);
            }
            catch (Exception e)
            {
                SetError(e);
            }
            finally
            {
                transaction = null;
                if (connection != null) connection.Dispose();
                connection = null;
            }
        }

        internal void EndTransaction(bool commit)
        {
            if (!CheckConnected()) return;
            try
            {
                if (transaction != null)
                {
                    if (commit) transaction.Commit(); else transaction.Rollback();
                }
                transaction = AutoCommit.Value ? null : connection.BeginTransaction();
                SetResult(0, 0, "", 0);
            }
            catch (Exception e)
            {
                SetError(e);
            }
        }

        /// <summary>A command on this connection, inside the open transaction; :name or ? markers take the values in order.</summary>
        internal OdbcCommand NewCommand(string sql, IList<object> values)
        {
            OdbcCommand cmd = connection.CreateCommand();
            cmd.Transaction = transaction;
            cmd.CommandText = sql;
            if (values != null)
                foreach (object v in values)
                    cmd.Parameters.Add(new OdbcParameter { Value = v ?? DBNull.Value });
            return cmd;
        }

        /// <summary>EXECUTE IMMEDIATE: a statement without a result set; SQLNRows holds the rows it touched.</summary>
        internal void ExecuteImmediate(string sql)
        {
            if (!CheckConnected()) return;
            try
            {
                using (OdbcCommand cmd = NewCommand(sql, null))
                {
                    int rows = cmd.ExecuteNonQuery();
                    SetResult(0, 0, "", rows < 0 ? 0 : rows);
                }
            }
            catch (Exception e)
            {
                SetError(e);
            }
        }

        /// <summary>The event before an embedded SQL statement is sent.</summary>
        public virtual PBLong sqlpreview(PBSQLFunctionValue sqlfunc, PBString sqlsyntax) { return new PBLong(0); }

        /// <summary>A DataWindow syntax for a SELECT (Create builds a DataStore from it); "" and the error where the SELECT fails.</summary>
        public virtual PBString SyntaxFromSQL(PBString sql, PBString presentation, ref PBString error)
        {
            error = new PBString("");
            if (sql.IsNull || string.IsNullOrEmpty(sql.Value.Trim())) { error = new PBString("SyntaxFromSQL: no SELECT"); return new PBString(""); }
            if (IsConnected)
            {
                try
                {
                    using (OdbcCommand cmd = NewCommand("SELECT * FROM (" + sql.Value + ") pb_dw WHERE 1 = 0", null))
                    using (OdbcDataReader reader = cmd.ExecuteReader()) { }
                }
                catch (OdbcException e)
                {
                    error = new PBString(e.Message);
                    return new PBString("");
                }
            }
            return new PBString("release 19;\r\ndatawindow(processing=0 " + (presentation.Value ?? "") + ")\r\ntable(retrieve=\"" + sql.Value.Replace("~", "~~").Replace("\"", "~\"") + "\")\r\n");
        }

        public override PBString ClassName()
        {
            return GetType() == typeof(PBTransaction) ? new PBString("transaction") : base.ClassName();
        }
    }

    /// <summary>SQLDA: the description area of dynamic SQL format 4.</summary>
    public class PBDynamicDescriptionArea : PBNonVisualObject
    {
        public PBInt NumInputs = new PBInt(0);
        public PBInt NumOutputs = new PBInt(0);
    }

    /// <summary>SQLSA: the staging area of dynamic SQL.</summary>
    public class PBDynamicStagingArea : PBNonVisualObject
    {
    }
}

namespace Sybase.PowerBuilder.DB
{
    /// <summary>Embedded SQL statements of PowerScript.</summary>
    public static class PBSQL
    {
        /// <summary>CONNECT USING transaction.</summary>
        public static void Start(object runtime, PBTransaction transaction, bool freeLibraries)
        {
            transaction.Connect();
        }

        public static void Start(object runtime, PBTransaction transaction)
        {
            transaction.Connect();
        }

        /// <summary>DISCONNECT USING transaction (commits first, as PowerBuilder does).</summary>
        public static void Stop(object runtime, PBTransaction transaction)
        {
            transaction.Disconnect();
        }

        public static void Commit(object runtime, PBTransaction transaction)
        {
            transaction.EndTransaction(true);
        }

        public static void Rollback(object runtime, PBTransaction transaction)
        {
            transaction.EndTransaction(false);
        }

        /// <summary>EXECUTE IMMEDIATE :sql USING transaction.</summary>
        public static void ExecuteDynamically1(object runtime, string sql, PBTransaction transaction)
        {
            transaction.ExecuteImmediate(sql);
        }
    }
}
