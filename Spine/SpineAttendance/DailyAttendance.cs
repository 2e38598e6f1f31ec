/*
 * Reads and writes attendance data for one connection, held in the provider string that every
 * method uses. Some methods bind queries to a SqlDataSource: clock marks, punches and mobile
 * in/out requests. Others return tables: attendance types, day locks and per-day summaries.
 * saveLocationStatusList reads the Location_ and related properties, so callers set those first.
 * When mobile approval is on, that save also creates the request and its first workflow stage.
 * ApproveMobileIORequest and RejectMobileIORequest then close each pending stage, and the final
 * approval turns the mark into a SwipeData punch.
 */
using System;
using System.Web.UI.WebControls;
using SpineCommon;

namespace SpineAttendance
{
    /// <summary>Attendance marks and requests of the employees.</summary>
    public class DailyAttendance
    {
        /// <summary>
        /// Passed unchanged to DBCommon and, through ServerDecodeData, to each bound data source's
        /// connection string.
        /// </summary>
        readonly string provider;

        public DailyAttendance(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Binds the clock marks (LocationStatusList), latest first, to the data source: the caller's filter text (on the mark, or on its request, Attendence), an optional date range,
        /// and for an approver only the marks of the employees who report to him.</summary>
        public void fillLocationStatusList(ref SqlDataSource ds, string filter, string fromDate, string toDate, bool forApprover, int aprEmpCode)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            // Cleared first so a data source bound earlier does not keep a date or approver
            // parameter that this call leaves out.
            ds.SelectParameters.Clear();
            string sql = "SELECT LocationStatusList.*, empinfo.emp_t_code, empinfo.emp_name FROM LocationStatusList INNER JOIN empinfo ON empinfo.emp_code = LocationStatusList.emp_code "
                + "LEFT JOIN Attendence ON Attendence.Emp_code = LocationStatusList.emp_code AND Attendence.EntryDate = LocationStatusList.EntryTime WHERE 1 = 1" + filter;
            // The date filter applies only when both ends are given; a single date is ignored.
            // saveLocationStatusList stores only the day in EntryDt, so BETWEEN includes both end
            // days.
            if (fromDate != "" && toDate != "")
            {
                sql += " AND LocationStatusList.EntryDt BETWEEN @FromDt AND @ToDt";
                // Dates are parsed in the current culture and passed in the sortable "s" form,
                // e.g. 2024-01-05T00:00:00.
                ds.SelectParameters.Add("FromDt", System.Data.DbType.DateTime, DateTime.Parse(fromDate).ToString("s"));
                ds.SelectParameters.Add("ToDt", System.Data.DbType.DateTime, DateTime.Parse(toDate).ToString("s"));
            }
            if (forApprover)
            {
                // An approver sees only the employees whose empinfo.apr_emp_code is his own code.
                sql += " AND empinfo.apr_emp_code = @AprEmpCode";
                ds.SelectParameters.Add("AprEmpCode", System.Data.DbType.Int32, aprEmpCode.ToString());
            }
            ds.SelectCommand = sql + " ORDER BY LocationStatusList.EntryDt DESC, LocationStatusList.EntryTime DESC";
        }

        /// <summary>The attendance types (AttenTypeMaster).</summary>
        public System.Data.DataSet FillAttenType(bool flag)
        {
            return new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT * FROM AttenTypeMaster ORDER BY SpineType").DataSet;
        }

        /// <summary>Whether the admin locked any day from fromDate to toDate for the employee (AttenDayLock).</summary>
        public bool chkIsDayLock(int empCode, DateTime fromDate, DateTime toDate)
        {
            // The range is half-open on whole days: from fromDate's date up to the day after
            // toDate. So fromDate 5 Jan 14:00 and toDate 5 Jan check all of 5 Jan.
            return Convert.ToInt32(new SpineDBCommon.Interface.DBCommon(provider).Scalar("SELECT COUNT(*) FROM AttenDayLock WHERE emp_code = @p0 AND dt >= @p1 AND dt < @p2",
                empCode, fromDate.Date, toDate.Date.AddDays(1))) > 0;
        }

        /// <summary>Binds the employee's punches (SwipeData: Dt, Entry_Time, In_Out) from fromDate to toDate to the data source.</summary>
        public void DailyInOutReport(ref SqlDataSource ds, int empCode, DateTime fromDate, DateTime toDate, bool a5, bool a6)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            // Sorting by Entry_Time gives the punches in clock order across the whole range.
            ds.SelectCommand = "SELECT Dt, Entry_Time, In_Out FROM SwipeData WHERE emp_code = @p0 AND Dt >= @p1 AND Dt < @p2 ORDER BY Entry_Time";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.DateTime, fromDate.Date.ToString("s"));
            // Adding one day to toDate includes all its punches, whatever toDate's time part.
            ds.SelectParameters.Add("p2", TypeCode.DateTime, toDate.Date.AddDays(1).ToString("s"));
        }

        /// <summary>Binds the mobile in/out requests (Attendence) dated fromDate to toDate whose approval ("I": still in process) lies with the approver, or with anyone for HR; filter is extra SQL.</summary>
        public void MobileIORequest(ref SqlDataSource ds, int empCode, string fromDate, string toDate, string status, string filter, string a7, int a8, bool isHR, string a10, string a11, bool a12)
        {
            // Status "I" selects the "In Process" list; any other status selects "History". The
            // fragment's @p4 and @p5 are bound just below. The shiftcode subquery takes the
            // employee's latest EmpShift effective on or before the request's day.
            SpineWorkFlow.WorkFlowRules.ApproverList(ds, provider, SpineWorkFlow.WorkFlowRules.Modules.MIOReq, "Attendence", "SrNo", status == "I" ? "In Process" : "History", empCode.ToString(),
                " AND Attendence.Dt >= @p4 AND Attendence.Dt < @p5" + filter, isHR, "Attendence.*, e.emp_t_code, e.emp_name, e.dept, "
                + "(SELECT TOP 1 s.ShiftName FROM EmpShift es INNER JOIN ShiftMast s ON s.ShiftId = es.ShiftId WHERE es.emp_code = e.emp_code AND es.FromDate <= Attendence.Dt ORDER BY es.FromDate DESC) AS shiftcode");
            ds.SelectParameters.Add("p4", TypeCode.DateTime, DateTime.Parse(fromDate).ToString("s"));
            // The end is exclusive, so toDate plus one day keeps requests dated on toDate.
            ds.SelectParameters.Add("p5", TypeCode.DateTime, DateTime.Parse(toDate).AddDays(1).ToString("s"));
        }

        public string UserAttenType { get; set; } = "";
        public string TypeDesc { get; set; } = "";

        /// <summary>Reads an attendance type, by the program's type (bySpineType) or the company's name of it.</summary>
        public void CallFillAttenTypeMaster(string type, bool bySpineType)
        {
            // Only the column name changes, between two fixed names; the value stays a parameter,
            // and a null type is searched as "".
            var t = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT UserAttenType, TypeDesc FROM AttenTypeMaster WHERE " + (bySpineType ? "SpineType" : "UserAttenType") + " = @p0", type ?? "");
            // With no row both properties become ""; with several rows the first is used.
            UserAttenType = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["UserAttenType"]);
            TypeDesc = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["TypeDesc"]);
        }

        /// <summary>The employee's attendance per day from fromDate to toDate out of his punches (SwipeData): Dt, first In (InTime), last Out (OutTime), and the hours between as h.mm (TotHrs);
        /// with the day's shift (AttenDaily, ShiftMast): ShiftInTime, ShiftOutTime, nightshift (Y/N).</summary>
        public System.Data.DataSet DailyAttendenceReport(int empCode, string fromDate, string toDate, string a4, bool a5)
        {
            // Punches come in Entry_Time order, so within a day the first In is the earliest and
            // the last Out the latest.
            var punches = new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT Dt, Entry_Time, In_Out FROM SwipeData WHERE emp_code = @p0 AND Dt >= @p1 AND Dt < @p2 ORDER BY Entry_Time",
                empCode, DateTime.Parse(fromDate).Date, DateTime.Parse(toDate).Date.AddDays(1));
            var days = new System.Data.DataTable();
            days.Columns.Add("Dt", typeof(DateTime)); days.Columns.Add("InTime", typeof(DateTime)); days.Columns.Add("OutTime", typeof(DateTime)); days.Columns.Add("TotHrs", typeof(decimal));
            days.Columns.Add("ShiftInTime"); days.Columns.Add("ShiftOutTime"); days.Columns.Add("nightshift");
            // Shifts are keyed by day. ToDictionary throws ArgumentException if AttenDaily has two
            // rows for the same employee and day.
            var shifts = System.Linq.Enumerable.ToDictionary(System.Linq.Enumerable.Cast<System.Data.DataRow>(new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT a.Dt, m.ShiftInTime, m.ShiftOutTime, m.IsNightShift FROM AttenDaily a "
                + "INNER JOIN ShiftMast m ON m.ShiftId = a.ShiftId WHERE a.emp_code = @p0 AND a.Dt >= @p1 AND a.Dt < @p2", empCode, DateTime.Parse(fromDate).Date, DateTime.Parse(toDate).Date.AddDays(1)).Rows), r => Convert.ToDateTime(r["Dt"]).Date);
            // A day appears only if it has punches. A day with a shift but no punch gets no row.
            foreach (var day in System.Linq.Enumerable.GroupBy(System.Linq.Enumerable.Cast<System.Data.DataRow>(punches.Rows), r => Convert.ToDateTime(r["Dt"]).Date))
            {
                var ins = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(day, r => Convert.ToString(r["In_Out"]) == "In"));
                var outs = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(day, r => Convert.ToString(r["In_Out"]) == "Out"));
                // A day with no In, or no Out, keeps that time as DBNull.
                object inTime = ins.Count == 0 ? (object)DBNull.Value : Convert.ToDateTime(ins[0]["Entry_Time"]);
                object outTime = outs.Count == 0 ? (object)DBNull.Value : Convert.ToDateTime(outs[outs.Count - 1]["Entry_Time"]);
                // Hours are zero when either time is missing or the Out is not after the In.
                var worked = inTime is DateTime i && outTime is DateTime o && o > i ? o - i : TimeSpan.Zero;
                shifts.TryGetValue(day.Key, out var shift);
                // TotHrs puts minutes after the point, not a fraction of an hour: 8 h 45 m gives 8
                // + 45/100 = 8.45. A day without a shift row gets null shift columns.
                days.Rows.Add(day.Key, inTime, outTime, (int)worked.TotalHours + worked.Minutes / 100m, shift?["ShiftInTime"], shift?["ShiftOutTime"], shift?["IsNightShift"]);
            }
            var ds = new System.Data.DataSet();
            ds.Tables.Add(days);
            return ds;
        }

        /// <summary>Who recorded a mark.</summary>
        public enum Source { User = 1 }

        /// <summary>
        /// These Location_ values, with the properties up to ClientIPAdd, are the input of
        /// saveLocationStatusList.
        /// </summary>
        public int Location_TransId { get; set; }
        public int Location_emp_code { get; set; }
        public string Location_locationInfo { get; set; } = "";
        public double Location_LangCoords { get; set; }
        public double Location_LatiCoords { get; set; }
        public byte Location_FenceFlag { get; set; }
        public byte Location_InOutFlag { get; set; }
        public DateTime Location_EntryDate { get; set; }
        public DateTime Location_EntryDateTime { get; set; }
        public int Location_FenceId { get; set; }
        public int TimeZoneId { get; set; }
        public string EmpImage { get; set; } = "";
        public string MobEmpRemark { get; set; } = "";
        public int ReqFrom { get; set; }
        public int AppliedBy { get; set; }
        public int AppliedByEmpCode { get; set; }
        public bool AvoidSetupWhileAprReq { get; set; }
        public decimal BodyTemp { get; set; }
        public int ContainmentZone { get; set; }
        public bool DoNotSaveBodyTemp { get; set; }
        public string ClientIPAdd { get; set; } = "";

        /// <summary>Saves a clock mark. When mobile in/out approval is on (WebUserSetup.MobileIOApproval Y) the mark also becomes a request (Attendence, In/Out "I"/"O"):
        /// the employee's own enters the mobile in/out workflow at stage 1; one his manager or HR makes (AvoidSetupWhileAprReq) is approved, a punch at once.</summary>
        public bool saveLocationStatusList()
        {
            var db = new SpineDBCommon.Interface.DBCommon(provider);
            // An unset time (DateTime.MinValue) means now, and an unset day means the day of that
            // time.
            DateTime at = Location_EntryDateTime == DateTime.MinValue ? DateTime.Now : Location_EntryDateTime;
            DateTime day = Location_EntryDate == DateTime.MinValue ? at.Date : Location_EntryDate.Date;
            // With DoNotSaveBodyTemp, null is passed for BodyTemp in both inserts.
            object temp = DoNotSaveBodyTemp ? (object)null : BodyTemp;
            db.Exec("INSERT INTO LocationStatusList (emp_code, EntryDt, EntryTime, InOutFlag, locationInfo, LatiCoords, LangCoords, FenceFlag, FenceId, TimeZoneId, EmpImage, MobEmpRemark, "
                + "ReqFrom, AppliedBy, AppliedByEmpCode, BodyTemp, ContainmentZone, ClientIPAdd) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17)",
                Location_emp_code, day, at, (int)Location_InOutFlag, Location_locationInfo, Location_LatiCoords, Location_LangCoords, (int)Location_FenceFlag, Location_FenceId, TimeZoneId,
                EmpImage, MobEmpRemark, ReqFrom, AppliedBy, AppliedByEmpCode, temp, ContainmentZone, ClientIPAdd);
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.GetAttenSett();
            // Without mobile approval (anything but "Y"), or with InOutFlag 0, only the
            // LocationStatusList row is written.
            if (setup.MobileIOApproval != "Y" || Location_InOutFlag == 0) return true;
            // The next SrNo is the highest plus one, or 1 when Attendence is empty.
            int srNo = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(SrNo), 0) + 1 FROM Attendence"));
            db.Exec("INSERT INTO Attendence (SrNo, Emp_code, Dt, EntryDate, OriIn_Out, MobEmpRemark, UserMacName, EmpImage, ContainmentZone, BodyTemp, ReqFrom, AppStatus) "
                + "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)", srNo, Location_emp_code, day, at, Location_InOutFlag == 1 ? "I" : "O", MobEmpRemark,
                Location_locationInfo, EmpImage, ContainmentZone, temp, ReqFrom, AvoidSetupWhileAprReq ? "A" : "I");
            // An approved mark becomes a punch at once, so it does not enter the workflow.
            if (AvoidSetupWhileAprReq)
                db.Exec("INSERT INTO SwipeData (emp_code, Dt, Entry_Time, In_Out) VALUES (@p0, @p1, @p2, @p3)", Location_emp_code, day, at, Location_InOutFlag == 1 ? "In" : "Out");
            else
                db.Exec(NextStage + "1", (int)SpineWorkFlow.WorkFlowRules.Modules.MIOReq, srNo, Location_emp_code);
            return true;
        }

        /// <summary>
        /// Left open at "r.w_Stage = ", so each caller appends the stage to open. It adds one
        /// pending row (Action_ID 0) for each approver in WorkflowEmpinfo at the rule's approval
        /// level, with AvlbApproverList as the code between commas, e.g. ",123,". It adds no row
        /// when no rule has that stage.
        /// </summary>
        const string NextStage = "INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
            + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
            + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = ";

        /// <summary>The employees allowed to clock in/out from the mobile (empinfo.MarkInOut = flag).</summary>
        public System.Data.DataTable getEmpwithMarkINOut(int flag) =>
            new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT emp_code FROM empinfo WHERE MarkInOut = @p0", flag);

        /// <summary>The locked days (emp_code, dt) from fromDate to toDate (AttenDayLock).</summary>
        public System.Data.DataSet getDayLockedData(string fromDate, string toDate, string a3) =>
            new SpineDBCommon.Interface.DBCommon(provider).Table("SELECT emp_code, dt FROM AttenDayLock WHERE dt >= @p0 AND dt < @p1",
                DateTime.Parse(fromDate).Date, DateTime.Parse(toDate).Date.AddDays(1)).DataSet;

        /// <summary>Approves the approver's pending stage of a mobile in/out request; when no stage follows, the request is approved and its mark becomes a punch (SwipeData).</summary>
        public void ApproveMobileIORequest(int srNo, int empCode, DateTime entry, string io, int approver, string remark)
        {
            var db = new SpineDBCommon.Interface.DBCommon(provider);
            int module = (int)SpineWorkFlow.WorkFlowRules.Modules.MIOReq;
            // Marks the pending stage approved (Action_ID 2). If no pending row exists, the method
            // stops and changes nothing else.
            if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = 2, Apr_Emp_Code = @p0, Apr_Emp_Code_Actual = @p0, Feedback_Apr = @p1 WHERE WorkModule_ID = @p2 AND App_ID = @p3 AND Action_ID = 0",
                approver, remark, module, srNo) == 0) return;
            // The next stage is the highest logged stage plus one. If rules open it, the request
            // stays in process and nothing more is written here.
            if (db.Exec(NextStage + "(SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, srNo, empCode) > 0) return;
            // Only after the last stage is the request approved and the punch written.
            db.Exec("UPDATE Attendence SET AppStatus = 'A', Apr_Remark = @p0 WHERE SrNo = @p1", remark, srNo);
            // io "I" gives an "In" punch, any other value "Out"; the punch falls on the entry's
            // date.
            db.Exec("INSERT INTO SwipeData (emp_code, Dt, Entry_Time, In_Out) VALUES (@p0, @p1, @p2, @p3)", empCode, entry.Date, entry, io == "I" ? "In" : "Out");
        }

        /// <summary>Rejects the approver's pending stage of a mobile in/out request, and mails the employee when sendMail; false when nothing awaited him.</summary>
        public bool RejectMobileIORequest(int srNo, int empCode, DateTime entry, string io, int approver, bool sendMail, string remark)
        {
            var db = new SpineDBCommon.Interface.DBCommon(provider);
            // Rejection sets Action_ID 3 on the pending stage. It returns false, with nothing
            // changed, when no stage is pending.
            if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = 3, Apr_Emp_Code = @p0, Apr_Emp_Code_Actual = @p0, Feedback_Apr = @p1 WHERE WorkModule_ID = @p2 AND App_ID = @p3 AND Action_ID = 0",
                approver, remark, (int)SpineWorkFlow.WorkFlowRules.Modules.MIOReq, srNo) == 0) return false;
            db.Exec("UPDATE Attendence SET AppStatus = 'R', Apr_Remark = @p0 WHERE SrNo = @p1", remark, srNo);
            // A null or DBNull address converts to "", so an employee without an address gets no
            // mail.
            string to = Convert.ToString(db.Scalar("SELECT EmailAdd FROM empinfo WHERE emp_code = @p0", empCode));
            // The sender is WebUserSetup's AdminEmailAdd. The entry appears as, e.g., 05-Jan-2024
            // 09:30 AM, followed by the approver's remark.
            if (sendMail && to != "")
                GlobalFunctions.SendEMail(Convert.ToString(db.Scalar("SELECT AdminEmailAdd FROM WebUserSetup")), to, "Mobile clock " + (io == "I" ? "in" : "out") + " rejected",
                    "Your mobile clock " + (io == "I" ? "in" : "out") + " of " + entry.ToString("dd-MMM-yyyy hh:mm tt") + " is rejected. " + remark, false);
            return true;
        }
    
        /// <summary>The employee's day marks (DayMark) of the day with their count (mCount).</summary>
        public System.Data.DataSet DailyCount(DateTime date, int empCode) => new SpineDBCommon.Interface.DBCommon(provider).Table(
            "SELECT DAType1 AS DayMark, COUNT(*) AS mCount FROM AttenDaily WHERE emp_code = @p0 AND Dt = @p1 GROUP BY DAType1", empCode, date.Date).DataSet;
}
}
