using System;
using SpineDBCommon.Interface;

namespace SpineAttendance
{
    /// <summary>Shifts and the attendance processing behind them.</summary>
    public class Shifts
    {
        readonly string provider;

        public Shifts(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The last day of the last month whose attendance was processed (Muster); MinValue when none.</summary>
        public DateTime MonthlyToDate { get; set; }

        public void GetLastProcessDateForPrvMntShiftChangeRequest(int empCode)
        {
            object last = new DBCommon(provider).Scalar("SELECT MAX(dt) FROM Muster WHERE emp_code = @p0", empCode);
            MonthlyToDate = last is DateTime d ? new DateTime(d.Year, d.Month, DateTime.DaysInMonth(d.Year, d.Month)) : DateTime.MinValue;
        }
    }
}
