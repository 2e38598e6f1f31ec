/*
 * Static helpers that run SQL text or stored procedures on the theDB connection string from
 * configuration. Each call creates its own SqlConnection and disposes it before returning, so no
 * connection is shared between calls.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;

namespace SpineUtility.DAL
{
    /// <summary>SQL on the site's database (web.config theDB).</summary>
    public static class DBHelper
    {
        /// <summary>
        /// A missing theDB entry makes this throw before any SQL runs.
        /// </summary>
        static SqlConnection Connection() => new SqlConnection(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString);

        public static DataSet GetRecord(string sql)
        {
            using (var con = Connection())
            {
                var ds = new DataSet();
                // SqlDataAdapter.Fill opens and closes the connection itself, so no Open call is
                // needed here.
                new SqlDataAdapter(sql, con).Fill(ds);
                return ds;
            }
        }

        public static int ExecuteQuery(string sql)
        {
            using (var con = Connection())
            {
                con.Open();
                // Returns the affected row count.
                return new SqlCommand(sql, con).ExecuteNonQuery();
            }
        }

        /// <summary>Runs the procedure with the values as its parameters (@ + key); its first result set.</summary>
        public static DataTable Call_Procedure(string proc, Dictionary<string, string> values)
        {
            using (var con = Connection())
            {
                var cmd = new SqlCommand(proc, con) { CommandType = CommandType.StoredProcedure };
                // Null dictionary values are sent as DBNull.
                foreach (var v in values) cmd.Parameters.AddWithValue("@" + v.Key, (object)v.Value ?? System.DBNull.Value);
                var t = new DataTable();
                // Only the first result set reaches the returned table.
                new SqlDataAdapter(cmd).Fill(t);
                return t;
            }
        }
    }
}
