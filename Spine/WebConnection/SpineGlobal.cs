using System.Configuration;
using System.Data.Common;
using System.Data.SqlClient;
using SpineCommon;

namespace WebConnection
{
    /// <summary>The site's connection: the admin database of web.config's theDB, handed around as an encoded provider.</summary>
    public static class SpineGlobal
    {
        public enum DatabaseTypes { SqlServer = 1, SqlServerMix = 2, Oracle = 3 }

        public static int GDatabaseType = (int)DatabaseTypes.SqlServer;

        public static string GAdminProvider => General.EncodeData(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString);

        public static string GetDataBaseNameFromConnectionString(string connectionString, int databaseType)
        {
            return new SqlConnectionStringBuilder(connectionString).InitialCatalog;
        }

        /// <summary>Readies a command for the database type: SQL Server takes the text as it is.</summary>
        public static void GetCommand<T>(ref T cmd) where T : DbCommand
        {
            cmd.CommandType = System.Data.CommandType.Text;
        }
    }
}
