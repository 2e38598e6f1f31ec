using System;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpineAttendance
{
    /// <summary>Attendance marks and requests of the employees.</summary>
    public class DailyAttendance
    {
        readonly string provider;

        public DailyAttendance(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Binds the clock marks (LocationStatusList), latest first, to the data source: the caller's filter text, an optional date range, and for an approver only the marks of the employees who report to him.</summary>
        public void fillLocationStatusList(ref SqlDataSource ds, string filter, string fromDate, string toDate, bool forApprover, int aprEmpCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectParameters.Clear();
            string sql = "SELECT LocationStatusList.*, empinfo.emp_t_code, empinfo.emp_name FROM LocationStatusList INNER JOIN empinfo ON empinfo.emp_code = LocationStatusList.emp_code WHERE 1 = 1" + filter;
            if (fromDate != "" && toDate != "")
            {
                sql += " AND LocationStatusList.EntryDt BETWEEN @FromDt AND @ToDt";
                ds.SelectParameters.Add("FromDt", System.Data.DbType.DateTime, DateTime.Parse(fromDate).ToString("s"));
                ds.SelectParameters.Add("ToDt", System.Data.DbType.DateTime, DateTime.Parse(toDate).ToString("s"));
            }
            if (forApprover)
            {
                sql += " AND empinfo.apr_emp_code = @AprEmpCode";
                ds.SelectParameters.Add("AprEmpCode", System.Data.DbType.Int32, aprEmpCode.ToString());
            }
            ds.SelectCommand = sql + " ORDER BY LocationStatusList.EntryDt DESC";
        }

        /// <summary>The attendance types (AttenTypeMaster).</summary>
        public System.Data.DataSet FillAttenType(bool flag)
        {
            return new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT * FROM AttenTypeMaster ORDER BY SpineType").DataSet;
        }

        /// <summary>Whether the admin locked any day from fromDate to toDate for the employee (AttenDayLock).</summary>
        public bool chkIsDayLock(int empCode, DateTime fromDate, DateTime toDate)
        {
            return Convert.ToInt32(new SpineDBCommon.Interface.DBCommon(provider).Scalar("SELECT COUNT(*) FROM AttenDayLock WHERE emp_code = @p0 AND dt >= @p1 AND dt < @p2",
                empCode, fromDate.Date, toDate.Date.AddDays(1))) > 0;
        }

        /// <summary>Binds the employee's punches (SwipeData: Dt, Entry_Time, In_Out) from fromDate to toDate to the data source.</summary>
        public void DailyInOutReport(ref SqlDataSource ds, int empCode, DateTime fromDate, DateTime toDate, bool a5, bool a6)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT Dt, Entry_Time, In_Out FROM SwipeData WHERE emp_code = @p0 AND Dt >= @p1 AND Dt < @p2 ORDER BY Entry_Time";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.DateTime, fromDate.Date.ToString("s"));
            ds.SelectParameters.Add("p2", TypeCode.DateTime, toDate.Date.AddDays(1).ToString("s"));
        }

        /// <summary>Binds the mobile in/out requests (Attendence) dated fromDate to toDate whose approval ("I": still in process) lies with the approver, or with anyone for HR; filter is extra SQL.</summary>
        public void MobileIORequest(ref SqlDataSource ds, int empCode, string fromDate, string toDate, string status, string filter, string a7, int a8, bool isHR, string a10, string a11, bool a12)
        {
            SpineWorkFlow.WorkFlowRules.ApproverList(ds, provider, SpineWorkFlow.WorkFlowRules.Modules.MIOReq, "Attendence", "SrNo", status == "I" ? "In Process" : "History", empCode.ToString(),
                " AND Attendence.Dt >= @p4 AND Attendence.Dt < @p5" + filter, isHR);
            ds.SelectParameters.Add("p4", TypeCode.DateTime, DateTime.Parse(fromDate).ToString("s"));
            ds.SelectParameters.Add("p5", TypeCode.DateTime, DateTime.Parse(toDate).AddDays(1).ToString("s"));
        }

        public string UserAttenType { get; set; } = "";
        public string TypeDesc { get; set; } = "";

        /// <summary>Reads an attendance type, by the program's type (bySpineType) or the company's name of it.</summary>
        public void CallFillAttenTypeMaster(string type, bool bySpineType)
        {
            var t = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT UserAttenType, TypeDesc FROM AttenTypeMaster WHERE " + (bySpineType ? "SpineType" : "UserAttenType") + " = @p0", type ?? "");
            UserAttenType = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["UserAttenType"]);
            TypeDesc = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["TypeDesc"]);
        }

        /// <summary>The employee's attendance per day from fromDate to toDate out of his punches (SwipeData): Dt, first In (InTime), last Out (OutTime), and the hours between as h.mm (TotHrs).</summary>
        public System.Data.DataSet DailyAttendenceReport(int empCode, string fromDate, string toDate, string a4, bool a5)
        {
            var punches = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT Dt, Entry_Time, In_Out FROM SwipeData WHERE emp_code = @p0 AND Dt >= @p1 AND Dt < @p2 ORDER BY Entry_Time",
                empCode, DateTime.Parse(fromDate).Date, DateTime.Parse(toDate).Date.AddDays(1));
            var days = new System.Data.DataTable();
            days.Columns.Add("Dt", typeof(DateTime)); days.Columns.Add("InTime", typeof(DateTime)); days.Columns.Add("OutTime", typeof(DateTime)); days.Columns.Add("TotHrs", typeof(decimal));
            foreach (var day in System.Linq.Enumerable.GroupBy(System.Linq.Enumerable.Cast<System.Data.DataRow>(punches.Rows), r => Convert.ToDateTime(r["Dt"]).Date))
            {
                var ins = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(day, r => Convert.ToString(r["In_Out"]) == "In"));
                var outs = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(day, r => Convert.ToString(r["In_Out"]) == "Out"));
                object inTime = ins.Count == 0 ? (object)DBNull.Value : Convert.ToDateTime(ins[0]["Entry_Time"]);
                object outTime = outs.Count == 0 ? (object)DBNull.Value : Convert.ToDateTime(outs[outs.Count - 1]["Entry_Time"]);
                var worked = inTime is DateTime i && outTime is DateTime o && o > i ? o - i : TimeSpan.Zero;
                days.Rows.Add(day.Key, inTime, outTime, (int)worked.TotalHours + worked.Minutes / 100m);
            }
            var ds = new System.Data.DataSet();
            ds.Tables.Add(days);
            return ds;
        }
    }
}
