// ADODB stand-in: client-side Recordset (all rows read at Open) over System.Data.SqlClient
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace ADODB
{
    public class Recordset
    {
        internal string[] Names = new string[0];
        internal List<object[]> Rows;
        internal int Pos;
        private Fields _fields;
        private readonly Properties _props = new Properties();

        public Connection ActiveConnection { get; set; }
        public CursorLocationEnum CursorLocation { get; set; }
        public CursorTypeEnum CursorType { get; set; }
        public LockTypeEnum LockType { get; set; }
        public Properties Properties { get { return _props; } }

        /// <summary>
        /// Rows are always read in full here and cannot be updated; CursorType, LockType and
        /// CursorLocation are only stored and Options is ignored, whereas ADO uses them to choose
        /// the cursor and locking, such as a keyset cursor with pessimistic locks.
        /// </summary>
        public void Open(object Source, object ActiveConnection = null, CursorTypeEnum CursorType = (CursorTypeEnum)(-1),
            LockTypeEnum LockType = (LockTypeEnum)(-1), int Options = -1)
        {
            if (State == ObjectStateEnum.adStateOpen) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            if ((int)CursorType != -1) this.CursorType = CursorType;
            if ((int)LockType != -1) this.LockType = LockType;
            var con = ActiveConnection as Connection;
            if (con != null) this.ActiveConnection = con;
            SqlCommand cmd;
            var command = Source as Command;
            if (command != null)
            {
                cmd = command.Build();
                if (this.ActiveConnection == null) this.ActiveConnection = command.ActiveConnection;
            }
            else
            {
                if (this.ActiveConnection == null) throw new InvalidOperationException("The connection cannot be used to perform this operation.");
                cmd = this.ActiveConnection.NewCommand(Convert.ToString(Source));
            }
            using (cmd) Read(cmd, this);
        }

        internal static Recordset FromCommand(SqlCommand cmd)
        {
            return Read(cmd, new Recordset());
        }

        // Runs the batch to its end; the first result that has columns becomes the rows.
        private static Recordset Read(SqlCommand cmd, Recordset rs)
        {
            using (var rd = cmd.ExecuteReader())
            {
                do
                {
                    // Result sets after the first one with columns are read and dropped; ADO keeps
                    // them for NextRecordset, which this recordset does not offer.
                    if (rd.FieldCount == 0 || rs.Rows != null) { while (rd.Read()) { } continue; }
                    var names = new string[rd.FieldCount];
                    for (int i = 0; i < names.Length; i++) names[i] = rd.GetName(i);
                    var rows = new List<object[]>();
                    while (rd.Read())
                    {
                        var row = new object[names.Length];
                        rd.GetValues(row);
                        rows.Add(row);
                    }
                    rs.Names = names; rs.Rows = rows; rs.Pos = 0; rs._fields = null;
                } while (rd.NextResult());
            }
            return rs;
        }

        public ObjectStateEnum State { get { return Rows == null ? ObjectStateEnum.adStateClosed : ObjectStateEnum.adStateOpen; } }
        public bool BOF { get { return OpenRows.Count == 0 || Pos < 0; } }
        public bool EOF { get { return OpenRows.Count == 0 || Pos >= Rows.Count; } }
        /// <summary>
        /// Always the number of rows read, whereas ADO gives -1 when the cursor cannot report a
        /// count.
        /// </summary>
        public int RecordCount { get { return OpenRows.Count; } }

        public void MoveFirst()
        {
            if (OpenRows.Count == 0) throw NoCurrent();
            Pos = 0;
        }

        public void MoveNext()
        {
            if (EOF) throw NoCurrent();
            Pos++;
        }

        public void Close()
        {
            if (Rows == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            Rows = null;
            _fields = null;
        }

        public Fields Fields
        {
            get
            {
                if (OpenRows != null && _fields == null) _fields = new Fields(this);
                return _fields;
            }
        }

        // Default member, so VB's rs!Name and rs("Name") reach the field.
        public Field this[object Index] { get { return Fields[Index]; } }

        internal List<object[]> OpenRows
        {
            get
            {
                if (Rows == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
                return Rows;
            }
        }

        internal object Current(int ordinal)
        {
            if (BOF || EOF) throw NoCurrent();
            return Rows[Pos][ordinal];
        }

        private static Exception NoCurrent()
        {
            return new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
        }
    }
}
