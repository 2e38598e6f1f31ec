/*
 * Runs SQL Server queries for the libraries. Each call opens its own connection from the decoded
 * provider, rewrites the unquoted "?" marks into @p0, @p1, ... and copies the parameter values
 * onto a fresh command. Table, Scalar and Exec take plain values and name them from @p0 upward
 * through Values, so the library's SQL writes those names directly. ExecDataSet and ExecNonQuery
 * take a prepared parameter collection instead.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using SpineCommon;

namespace SpineDBCommon.Interface
{
    /// <summary>Runs SQL on the database of an encoded provider. "?" marks take the parameters in order; named ones keep their names.</summary>
    public class DBCommon
    {
        /// <summary>
        /// Decoded once in the constructor; every query opens a new connection with it.
        /// </summary>
        readonly string connectionString;

        public DBCommon(string provider)
        {
            // Without a session provider (e.g. an expired session) the site's own database is used.
            connectionString = GlobalFunctions.ServerDecodeData(string.IsNullOrEmpty(provider) ? WebConnection.SpineGlobal.GAdminProvider : provider);
        }

        public string ProviderName => "System.Data.SqlClient";

        public DataSet ExecDataSet(string sql, IDataParameterCollection parameters)
        {
            using (var con = new SqlConnection(connectionString))
            {
                var ds = new DataSet();
                // The adapter opens and closes the connection itself, so no Open call is needed
                // here.
                new SqlDataAdapter(Command(con, sql, parameters)).Fill(ds);
                return ds;
            }
        }

        public int ExecNonQuery(string sql, IDataParameterCollection parameters)
        {
            using (var con = new SqlConnection(connectionString))
            {
                con.Open();
                return Command(con, sql, parameters).ExecuteNonQuery();
            }
        }

        /// <summary>Readies a data source's select for SqlClient: its "?" marks become @p0, @p1, ..., the names of its parameters in order.</summary>
        public void GetSqlDataSource(ref System.Web.UI.WebControls.SqlDataSource ds)
        {
            int n = 0;
            // The regex matches quoted literals first, so a "?" inside quotes is kept; e.g. "a = ?
            // AND b = '?'" becomes "a = @p0 AND b = '?'".
            ds.SelectCommand = System.Text.RegularExpressions.Regex.Replace(ds.SelectCommand, @"'[^']*'|\?", m => m.Value == "?" ? "@p" + n++ : m.Value);
            // The renaming assumes the parameters come in the same order as the marks.
            for (int i = 0; i < ds.SelectParameters.Count; i++) ds.SelectParameters[i].Name = "p" + i;
        }

        /// <summary>The library's own queries: values bind to @p0, @p1, ...</summary>
        internal DataTable Table(string sql, params object[] values) => ExecDataSet(sql, Values(values)).Tables[0];

        internal object Scalar(string sql, params object[] values)
        {
            var t = Table(sql, values);
            // Null when the query returns no rows.
            return t.Rows.Count == 0 ? null : t.Rows[0][0];
        }

        internal int Exec(string sql, params object[] values) => ExecNonQuery(sql, Values(values));

        static IDataParameterCollection Values(object[] values)
        {
            var cmd = new SqlCommand();
            // Null values are sent as DBNull, since SqlClient treats a parameter whose value is
            // null as not supplied.
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i] ?? DBNull.Value);
            return cmd.Parameters;
        }

        static SqlCommand Command(SqlConnection con, string sql, IDataParameterCollection parameters)
        {
            var cmd = new SqlCommand { Connection = con };
            int n = 0;
            var text = new StringBuilder();
            bool quoted = false;
            foreach (char c in sql)
            {
                // A quote toggles the literal state; a doubled quote toggles it twice and leaves
                // it unchanged.
                if (c == '\'') quoted = !quoted;
                if (c == '?' && !quoted) text.Append("@p" + n++); else text.Append(c);
            }
            cmd.CommandText = text.ToString();
            int i = 0;
            foreach (IDataParameter p in parameters ?? new SqlCommand().Parameters)
            {
                // When the text has any "?" marks, parameters are named by position whatever their
                // own names; without marks each keeps its name, with @ added when it is missing.
                string name = n > 0 ? "@p" + i++ : (p.ParameterName.StartsWith("@") ? p.ParameterName : "@" + p.ParameterName);
                // Values are copied into new parameters, so the caller's collection is not
                // attached to this command.
                cmd.Parameters.AddWithValue(name, p.Value ?? DBNull.Value);
            }
            return cmd;
        }
    }
}
