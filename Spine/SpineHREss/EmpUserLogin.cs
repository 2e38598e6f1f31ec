/*
 * Reads and writes an employee's LastTimeZoneId in empinfo. Set emp_code first; Get then fills
 * TimeZoneId, and Set stores it.
 */
using System;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>The employee's last chosen time zone for the mobile clock in/out (empinfo.LastTimeZoneId).</summary>
    public class EmpUserLogin
    {
        readonly string provider;

        public EmpUserLogin(string provider)
        {
            this.provider = provider;
        }

        public int emp_code { get; set; }
        public int TimeZoneId { get; set; }

        public void GetEmployeeLastSelectedTimezoneid()
        {
            object v = new DBCommon(provider).Scalar("SELECT LastTimeZoneId FROM empinfo WHERE emp_code = @p0", emp_code);
            // No row (null) or a null column (DBNull) gives 0.
            TimeZoneId = v == null || v is DBNull ? 0 : Convert.ToInt32(v);
        }

        public void SetEmployeeLastSelectedTimezoneid() =>
            new DBCommon(provider).Exec("UPDATE empinfo SET LastTimeZoneId = @p0 WHERE emp_code = @p1", TimeZoneId, emp_code);
    }
}
