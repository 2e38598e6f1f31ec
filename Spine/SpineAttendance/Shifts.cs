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

        /// <summary>The shifts an employee may choose: those of the employees under the same approver (empinfo.apr_emp_code), as a ShiftMast condition.</summary>
        public static string GetApproverShiftsFilter(int empCode, string provider)
        {
            object apr = new DBCommon(provider).Scalar("SELECT apr_emp_code FROM empinfo WHERE emp_code = @p0", empCode);
            return " AND ShiftId IN (SELECT es.ShiftId FROM EmpShift es INNER JOIN empinfo e ON e.emp_code = es.emp_code WHERE e.apr_emp_code = " + Convert.ToInt32(apr is DBNull || apr == null ? 0 : apr) + ")";
        }

        /// <summary>Binds the shifts (ShiftMast: ShiftId, ShiftCode) meeting the condition.</summary>
        public void FillShifts(ref System.Web.UI.WebControls.SqlDataSource ds, string filter)
        {
            ds.ConnectionString = SpineCommon.GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT ShiftId, ShiftName AS ShiftCode FROM ShiftMast WHERE 1 = 1" + filter + " ORDER BY ShiftName";
        }

        /// <summary>Set when GetLastProcessDateForPrvMntShiftChangeRequest fails.</summary>
        public Exception ex { get; set; }

        public void GetLastProcessDateForPrvMntShiftChangeRequest(string empCode)
        {
            try { GetLastProcessDateForPrvMntShiftChangeRequest(Convert.ToInt32(empCode)); }
            catch (Exception e) { ex = e; }
        }

        /// <summary>Binds the shifts (ShiftMast) with their times and remark.</summary>
        public void FillShift(ref System.Web.UI.WebControls.SqlDataSource ds, bool a2, bool a3)
        {
            ds.ConnectionString = SpineCommon.GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT ShiftId AS shiftid, ShiftName AS shiftcode, ShiftInTime AS intime, ShiftOutTime AS outtime, Remark FROM ShiftMast ORDER BY ShiftName";
        }

        /// <summary>Whether the day is open to attendance entries (not locked by the admin).</summary>
        public bool ValidateDailyAttenEntry(int empCode, DateTime date) => !new DailyAttendance(provider).chkIsDayLock(empCode, date, date);

        /// <summary>The shifts an employee may ask for (shiftid, shiftcode, InOutTime "HH:mm-HH:mm"); with filterGroup those of his attendance group (AttenGroupShift).</summary>
        public System.Data.DataTable BindEmployeeWiseShift(int empCode, string purpose, bool editMode, bool filterGroup, string a5) => new DBCommon(provider).Table(
            "SELECT ShiftId AS shiftid, ShiftName AS shiftcode, CONVERT(varchar(5), CONVERT(datetime, ShiftInTime), 108) + '-' + CONVERT(varchar(5), CONVERT(datetime, ShiftOutTime), 108) AS InOutTime FROM ShiftMast WHERE @p1 = 0 OR ShiftId IN "
            + "(SELECT g.ShiftId FROM AttenGroupShift g INNER JOIN EmpAttenGroup e ON e.AttenGroupId = g.AttenGroupId WHERE e.emp_code = @p0) ORDER BY ShiftName", empCode, filterGroup ? 1 : 0);
    
        /// <summary>The shift of each processed day (AttenDaily) with its times, limited by the caller's "AND ..." condition on empinfo.</summary>
        public System.Data.DataSet ShiftAllocationFillForCal(string filter, DateTime fromDate, DateTime toDate) => new DBCommon(provider).Table(
            "SELECT a.Dt, m.ShiftInTime AS InTime, m.ShiftOutTime AS OutTime, m.ShiftCode FROM AttenDaily a INNER JOIN ShiftMast m ON m.ShiftId = a.ShiftId INNER JOIN empinfo ON empinfo.emp_code = a.emp_code "
            + "WHERE a.Dt >= @p0 AND a.Dt <= @p1" + filter, fromDate.Date, toDate.Date).DataSet;
}
}
