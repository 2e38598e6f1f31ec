namespace WebConnection
{
    /// <summary>Database types as SpineGlobal.GDatabaseType holds them (MSSql is SpineGlobal.DatabaseTypes.SqlServer).</summary>
    public static class eDatabase
    {
        public enum eDatabaseTypes { MSSql = 1, DBMSSql = 2, MySql = 4, MS_Access = 5 }
    }
}
