// ADODB stand-in: Connection (open, Execute, transactions) over System.Data.SqlClient
using System;
using System.Data.Common;
using System.Data.SqlClient;

namespace ADODB
{
    public class Connection
    {
        private SqlConnection _con;
        internal SqlTransaction Tx;

        public string ConnectionString { get; set; } = "";
        /// <summary>
        /// Mode is stored but never read when the connection opens, whereas ADO uses it to set the
        /// connection's access permissions.
        /// </summary>
        public ConnectModeEnum Mode { get; set; }
        public int CommandTimeout { get; set; } = 30;

        public void Open()
        {
            // "Provider=SQLOLEDB; Password=..;Persist Security Info=True;User ID=..;Initial Catalog=..;Data Source=.."
            var src = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
            var dst = new SqlConnectionStringBuilder();
            foreach (string key in src.Keys)
            {
                string k = key.Trim();
                if (k.Equals("Provider", StringComparison.OrdinalIgnoreCase) || k.Equals("Persist Security Info", StringComparison.OrdinalIgnoreCase)) continue;
                dst[k] = src[key];
            }
            var con = new SqlConnection(dst.ConnectionString);
            con.Open();
            _con = con;
        }

        public void Close()
        {
            Live.Close();
            _con = null;
            Tx = null;
        }

        public Recordset Execute(string CommandText)
        {
            using (var cmd = NewCommand(CommandText))
                return Recordset.FromCommand(cmd);
        }

        /// <summary>
        /// Returns nothing and refuses a second transaction, unlike ADO's BeginTrans, which can be
        /// called as a function that returns the nesting level.
        /// </summary>
        public void BeginTrans()
        {
            if (Tx != null) throw new InvalidOperationException("Only one transaction can be active on this connection.");
            Tx = Live.BeginTransaction();
        }

        public void CommitTrans()
        {
            if (Tx == null) throw new InvalidOperationException("No transaction is active.");
            var tx = Tx; Tx = null;
            tx.Commit();
        }

        public void RollbackTrans()
        {
            if (Tx == null) throw new InvalidOperationException("No transaction is active.");
            var tx = Tx; Tx = null;
            // The server may already have ended it after an error; then there is nothing to undo.
            if (tx.Connection != null) tx.Rollback();
        }

        private SqlConnection Live
        {
            get
            {
                if (_con == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
                return _con;
            }
        }

        internal SqlCommand NewCommand(string sql)
        {
            var tx = Tx != null && Tx.Connection != null ? Tx : null;
            return new SqlCommand(sql, Live, tx) { CommandTimeout = CommandTimeout };
        }
    }
}
