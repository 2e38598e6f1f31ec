/*
 * Stores, lists and moves short time-off requests through the shared workflow log. A caller fills
 * the properties (EmpCode, ReqDate, times, LeaveReqTypetxt and so on) and calls
 * SaveShortLeaveTrans; with forApproval set, the same object instead records an approver's
 * decision on TransNo. The listing methods set up a SqlDataSource, either through
 * WorkFlowRules.ApproverList or with a direct query, and getUDAType reads the muster for EmpCode
 * on ReqDate. Every database call goes through a DBCommon built from the provider string given to
 * the constructor or read from the session.
 */
using System;
using System.Data;
using System.Web;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Short time off requests (ShortLeaveReq).</summary>
    public class ShortLeaves
    {
        readonly string provider;

        public ShortLeaves(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(ref SqlDataSource ds, string reportType, string empCode)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.ShortTimeOff, "ShortLeaveReq", "TransNo", reportType, empCode);
        }

        /// <summary>
        /// Outside a request, or without a session, the null-conditional chain hands null to
        /// Convert.ToString.
        /// </summary>
        public ShortLeaves() : this(Convert.ToString(HttpContext.Current?.Session?["Provider"])) { }

        public int TransNo { get; set; }
        public int EmpCode { get; set; }
        public int LeaveMinutes { get; set; }
        public DateTime AppDate { get; set; }
        public DateTime ReqDate { get; set; }
        /// <summary>1 late coming, 2 early going, 3 break between working hours.</summary>
        public string LeaveReqTypetxt { get; set; } = "";
        /// <summary>From and to time (HH:mm) of the request, if given.</summary>
        public string TimeTxt { get; set; } = "";
        public string ToTimeTxt { get; set; } = "";
        public string Remark { get; set; } = "";
        public string AppStatus { get; set; } = "";
        public string ApprRemark { get; set; } = "";
        public int ApprEmp_Code { get; set; }
        public int FinalApproverEmpCode { get; set; }
        public int HODEmpCode { get; set; }
        public bool forApproval { get; set; }
        public bool IsCallfromMobile { get; set; }
        public string ErrorMsg { get; set; } = "";

        /// <summary>The employee's own requests of a report type ("In Process", "Approved", ...).</summary>
        public void GetEmpSql(ref SqlDataSource ds, int empCode, string reportType, string entryBy)
        {
            // The extra condition refers to @p4, which the line after binds once ApproverList has
            // set up the data source.
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.ShortTimeOff, "ShortLeaveReq", "TransNo", reportType, empCode.ToString(), " AND ShortLeaveReq.Emp_code = @p4", true,
                "ShortLeaveReq.TransNo, ShortLeaveReq.Req_Date, ShortLeaveReq.WorkLogDate AS App_Date, ShortLeaveReq.LeaveReqType, ShortLeaveReq.Leave_Minutes, ShortLeaveReq.AppStatus");
            ds.SelectParameters.Add("p4", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>The employee's shift on the day: its name, in and out time.</summary>
        public void GetShiftDetails(ref SqlDataSource ds, int empCode, DateTime date)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            // TOP 1 with FromDate on or before the day, newest first, picks the assignment in
            // force: with assignments starting on days 1 and 10, a request for day 5 gets the
            // day-1 shift.
            ds.SelectCommand = "SELECT TOP 1 s.ShiftName AS Shift, s.ShiftInTime AS [In Time], s.ShiftOutTime AS [Out Time] FROM EmpShift es INNER JOIN ShiftMast s ON s.ShiftId = es.ShiftId "
                + "WHERE es.emp_code = @p0 AND es.FromDate <= @p1 ORDER BY es.FromDate DESC";
            // Clearing first keeps a reused data source from holding p0 and p1 twice.
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.DateTime, date.Date.ToString("s"));
        }

        /// <summary>The day type of EmpCode on ReqDate from the muster: the company's name and the program's type of the day (or of its two halves; "---" for no second).</summary>
        public DataTable getUDAType()
        {
            // The half-open range from ReqDate to the next midnight matches muster rows at any
            // time of that day; ISNULL falls back to the program's type when AttenTypeMaster has
            // no name for it.
            var t = new DBCommon(provider).Table("SELECT ISNULL(a.UserAttenType, m.AttenType) AS UDAType, m.AttenType FROM Muster m LEFT JOIN AttenTypeMaster a ON a.SpineType = m.AttenType "
                + "WHERE m.emp_code = @p0 AND m.dt >= @p1 AND m.dt < @p2", EmpCode, ReqDate.Date, ReqDate.Date.AddDays(1));
            var r = new DataTable();
            foreach (var c in new[] { "UDAType", "UDAType2", "DAType", "DAType2" }) r.Columns.Add(c);
            // Only the first two muster rows are read; with none, the table has its columns and no
            // row.
            if (t.Rows.Count > 0)
                r.Rows.Add(t.Rows[0][0], t.Rows.Count > 1 ? t.Rows[1][0] : "---", t.Rows[0][1], t.Rows.Count > 1 ? t.Rows[1][1] : "---");
            return r;
        }

        /// <summary>Saves a new request (it enters the workflow at stage 1), or, forApproval, the approver's decision (AppStatus A or R) on the pending stage of TransNo;
        /// an approval followed by a further stage leaves the request in process.</summary>
        public bool SaveShortLeaveTrans(bool addMode, bool autoApprove)
        {
            try
            {
                var db = new DBCommon(provider);
                const int module = (int)WorkFlowRules.Modules.ShortTimeOff;
                if (forApproval)
                {
                    // Closes the pending stage (Action_ID 0) with 2 for "A" and 3 for any other
                    // status; when no row changes, nothing awaits a decision.
                    if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 WHERE WorkModule_ID = @p4 AND App_ID = @p5 AND Action_ID = 0",
                        AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ApprEmp_Code, ApprRemark, module, TransNo) == 0)
                    {
                        ErrorMsg = "The request awaits no approval.";
                        return false;
                    }
                    // An approval opens stage MAX(w_Stage) + 1 when WorkFlow_Rule defines it and
                    // WorkflowEmpinfo gives the employee an approver at its level; in that case
                    // ShortLeaveReq stays 'I'. For example, stage 1 approved with a stage 2 rule
                    // inserts a stage 2 row and returns.
                    if (AppStatus == "A" && db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                        + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                        + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, TransNo, EmpCode) > 0)
                        return true;
                    // Reached on a rejection or when no further stage exists, so the decision
                    // becomes the request's final status.
                    db.Exec("UPDATE ShortLeaveReq SET AppStatus = @p0, Appr_Date = @p1, Appr_Emp_Code = @p2 WHERE TransNo = @p3", AppStatus, DateTime.Now, ApprEmp_Code, TransNo);
                    return true;
                }
                // Turns "HH:mm" into that time on ReqDate, so "09:30" becomes 09:30 on the request
                // day; blank text stores null.
                object time(string t) => string.IsNullOrWhiteSpace(t) ? null : (object)ReqDate.Date.Add(TimeSpan.Parse(t));
                // The next number is the highest plus one, so the first request gets 1.
                TransNo = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TransNo), 0) + 1 FROM ShortLeaveReq"));
                // A new request starts as 'I'; LeaveReqTypetxt must parse as an integer or the
                // exception is caught below.
                db.Exec("INSERT INTO ShortLeaveReq (TransNo, Emp_code, WorkLogDate, Req_Date, LeaveReqType, Leave_Minutes, Leave_FromTime, Leave_ToTime, AppStatus, Remark) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 'I', @p8)",
                    TransNo, EmpCode, AppDate.Date, ReqDate.Date, Convert.ToInt32(LeaveReqTypetxt), LeaveMinutes, time(TimeTxt), time(ToTimeTxt), Remark);
                // Opens stage 1 with one row per approver that WorkflowEmpinfo lists at the rule's
                // level, each with AvlbApproverList written as ",code,".
                db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                    + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1", module, TransNo, EmpCode);
                return true;
            }
            catch (Exception ex)
            {
                // Any failure, parsing included, ends here with its message, and the steps already
                // run before it stay in the database.
                ErrorMsg = ex.Message;
                return false;
            }
        }
    }
}
