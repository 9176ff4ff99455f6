// ADODB stand-in: Command with positional ? parameters, over System.Data.SqlClient
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace ADODB
{
    public class Command
    {
        private readonly Parameters _params = new Parameters();

        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdText;
        public Parameters Parameters { get { return _params; } }

        /// <summary>
        /// Only Type and Value are kept, and Name, Direction and Size are dropped, so every
        /// parameter is an input bound by its position; ADO keeps all five on the Parameter it
        /// returns.
        /// </summary>
        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = 0, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput,
            int Size = 0, object Value = null)
        {
            return new Parameter { Type = Type, Value = Value };
        }

        public Recordset Execute()
        {
            using (var cmd = Build()) return Recordset.FromCommand(cmd);
        }

        // Each ? outside quotes and brackets becomes @p1, @p2, ... bound to the appended parameters in order.
        internal SqlCommand Build()
        {
            if (ActiveConnection == null) throw new InvalidOperationException("The connection cannot be used to perform this operation.");
            var sb = new StringBuilder();
            string text = CommandText ?? "";
            int n = 0;
            char quote = '\0';
            foreach (char c in text)
            {
                if (quote != '\0') { if (c == quote) quote = '\0'; }
                else if (c == '\'' || c == '"') quote = c;
                else if (c == '[') quote = ']';
                else if (c == '?') { sb.Append("@p").Append(++n); continue; }
                sb.Append(c);
            }
            var cmd = ActiveConnection.NewCommand(sb.ToString());
            for (int i = 0; i < _params.List.Count; i++)
            {
                var p = _params.List[i];
                cmd.Parameters.Add(new SqlParameter("@p" + (i + 1), Map(p.Type)) { Value = p.Value ?? DBNull.Value });
            }
            return cmd;
        }

        private static SqlDbType Map(DataTypeEnum t)
        {
            switch (t)
            {
                case DataTypeEnum.adInteger: return SqlDbType.Int;
                case DataTypeEnum.adDouble: return SqlDbType.Float;
                case DataTypeEnum.adDBTimeStamp: return SqlDbType.DateTime;
                case DataTypeEnum.adVarChar: return SqlDbType.VarChar;
                default: return SqlDbType.NVarChar;
            }
        }
    }

    public class Parameters
    {
        internal readonly List<Parameter> List = new List<Parameter>();
        public void Append(object Object) { List.Add((Parameter)Object); }
    }

    public class Parameter
    {
        internal DataTypeEnum Type;
        internal object Value;
    }
}
