using System;

namespace SpineHREss
{
    /// <summary>An employee's processed leave and attendance months.</summary>
    public class EmpLeave
    {
        readonly string provider;

        public EmpLeave(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The attendance month (AttenMonth) holding the date: its first and last day, yyyyMM and lock status; MinValue dates when none is defined.</summary>
        public void GetAttenMonthDates(DateTime date, ref DateTime fromDate, ref DateTime toDate, ref int mnthYear, ref string lockSt)
        {
            var t = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT FromDate, ToDate, MnthYear, LockSt FROM AttenMonth WHERE FromDate <= @p0 AND ToDate >= @p0", date.Date);
            fromDate = t.Rows.Count == 0 ? DateTime.MinValue : Convert.ToDateTime(t.Rows[0]["FromDate"]);
            toDate = t.Rows.Count == 0 ? DateTime.MinValue : Convert.ToDateTime(t.Rows[0]["ToDate"]);
            mnthYear = t.Rows.Count == 0 ? 0 : Convert.ToInt32(t.Rows[0]["MnthYear"]);
            lockSt = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["LockSt"]);
        }
    }
}
