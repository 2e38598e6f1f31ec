/*
 * Reads an employee's expense group from empinfo, using a DBCommon built from the provider string
 * in the session.
 */
using System;
using System.Web;
using SpineDBCommon.Interface;

namespace SpineExpense
{
    /// <summary>Other (non-travel) expenses.</summary>
    public class OtherExpense
    {
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);

        /// <summary>The employee's expense group (empinfo.Groupid); 0 for none.</summary>
        public int getEmpExpenseGroupID(int empCode)
        {
            object g = new DBCommon(provider).Scalar("SELECT Groupid FROM empinfo WHERE emp_code = @p0", empCode);
            // No value (null) and a NULL column (DBNull) both give 0, meaning no group.
            return g == null || g is DBNull ? 0 : Convert.ToInt32(g);
        }
    }
}
