// Report engine stand-in (a renderer: plain): the data source a report reads its rows from, through SqlClient.
using System.Data;
using System.Data.SqlClient;

namespace GrapeCity.ActiveReports.Data
{
    public class SqlDBDataSource
    {
        public string ConnectionString { get; set; }
        public string SQL { get; set; }

        internal DataTable Read()
        {
            var table = new DataTable();
            using (var connection = new SqlConnection(ConnectionString))
            using (var adapter = new SqlDataAdapter(SQL, connection))
                adapter.Fill(table);
            return table;
        }
    }
}
