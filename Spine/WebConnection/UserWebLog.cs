/*
 * Holds one audit entry and inserts it into UserWebLog through DBCommon. The target is the
 * session's Provider, or the admin database when that value is empty.
 */
using System;
using System.Web;
using SpineDBCommon.Interface;

namespace WebConnection
{
    /// <summary>An entry of the web audit log (UserWebLog), saved on the session's company database.</summary>
    public class UserWebLog
    {
        public string LogDesc { get; set; }
        public string TopMenuName { get; set; }
        public string ModuleName { get; set; }
        public int Emp_code { get; set; }
        public int UserType { get; set; }
        public DateTime LogDate { get; set; }
        public int ActionId { get; set; }
        public string UserIP { get; set; }

        public bool saveUserWebLog(bool inTransaction)
        {
            // No context or session gives null, which Convert.ToString turns into an empty string,
            // and that selects GAdminProvider.
            string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);
            new DBCommon(provider == "" ? SpineGlobal.GAdminProvider : provider).Exec(
                "INSERT INTO UserWebLog (LogDesc, TopMenuName, ModuleName, Emp_code, UserType, LogDate, ActionId, UserIP) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                LogDesc, TopMenuName, ModuleName, Emp_code, UserType, LogDate, ActionId, UserIP);
            // Returns true whenever Exec returns without throwing.
            return true;
        }
    }
}
