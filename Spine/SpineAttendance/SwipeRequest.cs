using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Swipe (missed punch) requests (SwipeReq) and shift change requests (ShiftChangeReq).</summary>
    public class SwipeRequest
    {
        readonly string provider;

        public SwipeRequest(string provider)
        {
            this.provider = provider;
        }

        /// <summary>Shift change requests instead of swipe requests.</summary>
        public bool RequestForShift { get; set; }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode)
        {
            if (RequestForShift) WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.mdlShiftChange, ShiftDetail, "TransNo", reportType, empCode);
            else WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.Swipe, "SwipeReq", "TransNo", reportType, empCode, columns: "SwipeReq.*, e.emp_t_code, e.emp_name, " + CategoryName);
        }

        const string CategoryName = "(SELECT c.SwipeReqCategoryName FROM SwipeReqCategory c WHERE c.SwipeReqCategoryId = SwipeReq.SwipeReqCatId) AS SwipeReqCategoryName";

        public SwipeRequest() : this(Convert.ToString(System.Web.HttpContext.Current?.Session?["Provider"])) { }

        DBCommon Db => new DBCommon(provider);

        public int Transno { get; set; }
        public int EmpCode { get; set; }
        public DateTime App_date { get; set; }
        public DateTime FromDate { get; set; }
        /// <summary>I in, O out, B both.</summary>
        public string InOutMode { get; set; } = "";
        public DateTime InTime { get; set; }
        public DateTime OutTime { get; set; }
        public string Remark { get; set; } = "";
        /// <summary>I in process, A approved, R rejected.</summary>
        public string AppStatus { get; set; } = "";
        public string IsEditable { get; set; } = "";
        public int FinalApproverEmpCode { get; set; }
        public DateTime? Appr_Date { get; set; }
        public string Appr_Remark { get; set; } = "";
        /// <summary>0 swipe, 1 regularization, 3 OD.</summary>
        public byte SwipeReqType { get; set; }
        public int SwipeReqCatId { get; set; }
        public string SwipeReqCatName { get; set; } = "";
        public int SwipeCategoryId => SwipeReqCatId;
        public string SwipeCategoryName => SwipeReqCatName;
        public string SwipeCategoryUserAttenType { get; set; } = "";
        public string DocName { get; set; } = "";
        public int? UserSelectedAutoShiftId { get; set; }
        public bool AutoShiftKey { get; set; }
        public bool IsCallfromMobile { get; set; }
        public bool SwipeTransDataExists { get; set; }
        public string EmpEmail_WF { get; set; } = "";
        public string EmpMobile_WF { get; set; } = "";
        public string EmpTcode_WF { get; set; } = "";
        public string EmpName_WF { get; set; } = "";
        public string ApproverEmail { get; set; } = "";
        public string ApproverMobile { get; set; } = "";
        public string ApproverTCode { get; set; } = "";
        public string ApproverName { get; set; } = "";

        static void Bind(SqlDataSource ds, string provider, string sql, params object[] values)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = sql;
            ds.SelectParameters.Clear();
            for (int i = 0; i < values.Length; i++)
                ds.SelectParameters.Add("p" + i, values[i] is DateTime d ? TypeCode.DateTime : TypeCode.Int32, values[i] is DateTime t ? t.ToString("s") : Convert.ToString(values[i]));
        }

        /// <summary>The swipe request categories (SwipeReqCategory) with the in/out modes each allows (1).</summary>
        public void FillSwipeReqCategory(ref SqlDataSource ds, string provider) =>
            Bind(ds, provider, "SELECT SwipeReqCategoryId, SwipeReqCategoryName, ShowIn, ShowOut, ShowInOut FROM SwipeReqCategory ORDER BY SwipeReqCategoryId");

        /// <summary>A shift's times (byShift), or the employee's shift on the date (EmpShift) with its alternate shift and the weekdays (1 Sunday..7) it runs:
        /// columns 0-3 the shift, 4-7 the alternate, then AltShiftDays and IsNightShift (a shift alone: AltShiftDays, IsNightShift at 4, 5).</summary>
        public void getShiftDetails(ref SqlDataSource ds, string empCode, string date, bool byShift, int shiftId)
        {
            if (byShift)
                Bind(ds, provider, "SELECT ShiftId, ShiftName AS ShiftCode, ShiftInTime AS InTime, ShiftOutTime AS OutTime, ISNULL(AltShiftDays, '') AS AltShiftDays, IsNightShift FROM ShiftMast WHERE ShiftId = @p0", shiftId);
            else
                Bind(ds, provider, "SELECT s.ShiftId, s.ShiftName AS ShiftCode, s.ShiftInTime AS InTime, s.ShiftOutTime AS OutTime, a.ShiftId AS AltShiftId, a.ShiftName AS AltShiftCode, a.ShiftInTime AS AltInTime, a.ShiftOutTime AS AltOutTime, "
                    + "ISNULL(s.AltShiftDays, '') AS AltShiftDays, s.IsNightShift FROM ShiftMast s LEFT JOIN ShiftMast a ON a.ShiftId = s.AltShiftId WHERE s.ShiftId = @p0", getTodaysShiftOnly(empCode, date));
        }

        /// <summary>The employee's shift (EmpShift) on the date; 0 when none.</summary>
        public int getTodaysShiftOnly(string empCode, string date) => Convert.ToInt32(Db.Scalar("SELECT ShiftId FROM EmpShift WHERE emp_code = @p0 AND FromDate = "
            + "(SELECT MAX(FromDate) FROM EmpShift WHERE emp_code = @p0 AND FromDate <= @p1)", Convert.ToInt32(empCode), Convert.ToDateTime(date).Date) ?? 0);

        /// <summary>Whether the day has attendance (punches, or a lock by the admin); lockMode 1 when the admin locked it.</summary>
        public bool chkDailyAttenEntry(int empCode, DateTime date, ref byte lockMode)
        {
            lockMode = (byte)(new DailyAttendance(provider).chkIsDayLock(empCode, date, date) ? 1 : 0);
            return lockMode == 1 || CheckpunchesFortheswipereq(empCode, date);
        }

        /// <summary>Whether the employee has punches (SwipeData) on the day.</summary>
        public bool CheckpunchesFortheswipereq(int empCode, DateTime date) =>
            Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM SwipeData WHERE emp_code = @p0 AND Dt >= @p1 AND Dt < @p2", empCode, date.Date, date.Date.AddDays(1))) > 0;

        int CountRequests(int empCode, DateTime from, DateTime to) => Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM SwipeReq WHERE Emp_code = @p0 AND FromDate >= @p1 AND FromDate < @p2 "
            + "AND AppStatus IN ('I', 'A')", empCode, from.Date, to.Date));

        /// <summary>The employee's requests (in process or approved) for the day.</summary>
        public int GetCountofSwipeRequestsInDay(int empCode, DateTime date) => CountRequests(empCode, date, date.AddDays(1));

        /// <summary>The employee's requests (in process or approved) in the month from monthStart.</summary>
        public int GetCountofSwipeRequestsInMonth(int empCode, DateTime monthStart) => CountRequests(empCode, monthStart, monthStart.AddMonths(1));

        /// <summary>The requests of a category an employee may make in a month (SwipeReqCategory.MaxReqAllow; 0 no limit).</summary>
        public int GetMaxReqAllow(int catId) => Convert.ToInt32(Db.Scalar("SELECT ISNULL(MaxReqAllow, 0) FROM SwipeReqCategory WHERE SwipeReqCategoryId = @p0", catId) ?? 0);

        /// <summary>The employee's requests of the category from fromDate to toDate: in process or approved ones; for an approver ("admin"), the approved ones and the request itself.</summary>
        public int ValidateSwipeMaxReqAllow(int empCode, int transNo, int catId, DateTime fromDate, DateTime toDate, string calledFrom) =>
            Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM SwipeReq WHERE Emp_code = @p0 AND SwipeReqCatId = @p1 AND FromDate >= @p2 AND FromDate < @p3 AND "
                + (calledFrom == "admin" ? "(AppStatus = 'A' OR TransNo = @p4)" : "AppStatus IN ('I', 'A')"), empCode, catId, fromDate.Date, toDate.Date.AddDays(1), transNo));

        /// <summary>The attendance type a category's requests give the day (SwipeReqCategory.UserAttenType).</summary>
        public string GetSwipeCategoryUserAttenType(int catId) => Convert.ToString(Db.Scalar("SELECT ISNULL(UserAttenType, '') FROM SwipeReqCategory WHERE SwipeReqCategoryId = @p0", catId));

        /// <summary>The attendance type of the employee's requests (in process or approved) of the day; SwipeTransDataExists tells whether there are any.</summary>
        public string GetSwipeTransUserAttenType(int empCode, DateTime date, bool a3)
        {
            var t = Db.Table("SELECT ISNULL(UserAttenType, '') FROM SwipeReq WHERE Emp_code = @p0 AND FromDate >= @p1 AND FromDate < @p2 AND AppStatus IN ('I', 'A')", empCode, date.Date, date.Date.AddDays(1));
            SwipeTransDataExists = t.Rows.Count > 0;
            return SwipeTransDataExists ? Convert.ToString(t.Rows[0][0]) : "";
        }

        /// <summary>Binds the employee's requests of a status ("In Process", "Approved", "Rejected", "Lapsed"; "History" all), with AppFlag the status as text.</summary>
        public void GetEmpSql(ref SqlDataSource ds, int empCode, string filter)
        {
            if (RequestForShift) { GetEmpSqlForMobileHR(ref ds, empCode, filter); return; }
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.Swipe, "SwipeReq", "TransNo", filter, empCode.ToString(), " AND SwipeReq.Emp_code = @p4", true,
                "SwipeReq.*, CASE w.Action_ID WHEN 0 THEN 'In Process' WHEN 2 THEN 'Approved' WHEN 3 THEN 'Rejected' WHEN 4 THEN 'Lapsed' END AS AppFlag");
            ds.SelectParameters.Add("p4", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>Loads the request Transno with its employee and category.</summary>
        public void FillSwipeRequest()
        {
            var t = Db.Table("SELECT SwipeReq.*, e.emp_name, e.emp_t_code, " + CategoryName + " FROM SwipeReq INNER JOIN empinfo e ON e.emp_code = SwipeReq.Emp_code WHERE SwipeReq.TransNo = @p0", Transno);
            if (t.Rows.Count == 0) return;
            DataRow r = t.Rows[0];
            DateTime d(string c) => r[c] is DateTime v ? v : DateTime.MinValue;
            EmpCode = Convert.ToInt32(r["Emp_code"]);
            App_date = d("appDate"); FromDate = d("FromDate"); InTime = d("InTime"); OutTime = d("OutTime");
            InOutMode = Convert.ToString(r["InOutMode"]); Remark = Convert.ToString(r["Remark"]); AppStatus = Convert.ToString(r["AppStatus"]); IsEditable = Convert.ToString(r["IsEditable"]);
            Appr_Date = r["Appr_Date"] as DateTime?; Appr_Remark = Convert.ToString(r["Appr_Remark"]);
            SwipeReqType = Convert.ToByte(r["ReqType"]); SwipeReqCatId = Convert.ToInt32(r["SwipeReqCatId"]); SwipeReqCatName = Convert.ToString(r["SwipeReqCategoryName"]);
            SwipeCategoryUserAttenType = Convert.ToString(r["UserAttenType"]); DocName = Convert.ToString(r["DocName"]);
            EmpName_WF = Convert.ToString(r["emp_name"]); EmpTcode_WF = Convert.ToString(r["emp_t_code"]);
        }

        /// <summary>Saves the request. A new one (Transno 0) gets the next number and enters the swipe workflow at stage 1. An approver's decision (AppStatus A, R)
        /// closes the pending stage (false when none awaits) and, when approved at a stage another stage follows, opens that one and stays in process.</summary>
        public bool SaveSwipeRequest(bool a1, bool a2)
        {
            if (RequestForShift) return SaveShiftChangeRequest();
            var db = Db;
            int module = (int)WorkFlowRules.Modules.Swipe;
            object date(DateTime v) => v == DateTime.MinValue ? (object)null : v;
            // The page passes the times alone (on today's date): they are stored on the request's day.
            object onDay(DateTime v) => v == DateTime.MinValue ? (object)null : FromDate.Date + v.TimeOfDay;
            const string nextStage = "INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = ";
            if (Transno != 0)
            {
                if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p1, Feedback_Apr = @p2 WHERE App_ID = @p3 AND WorkModule_ID = @p4 AND Action_ID = 0",
                    AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, Appr_Remark, Transno, module) == 0) return false;
                if (AppStatus == "A" && db.Exec(nextStage + "(SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, Transno, EmpCode) > 0) AppStatus = "I";
                db.Exec("UPDATE SwipeReq SET AppStatus = @p0, IsEditable = @p1, Appr_Remark = @p2, Appr_Date = @p3, FinalApproverEmpCode = @p4 WHERE TransNo = @p5",
                    AppStatus, IsEditable, Appr_Remark, DateTime.Now, FinalApproverEmpCode, Transno);
                return true;
            }
            Transno = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TransNo), 0) + 1 FROM SwipeReq"));
            db.Exec("INSERT INTO SwipeReq (TransNo, Emp_code, FromDate, appDate, ReqType, SwipeReqCatId, InOutMode, InTime, OutTime, Remark, AppStatus, IsEditable, UserAttenType, DocName, AutoShiftId) "
                + "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)", Transno, EmpCode, FromDate.Date, date(App_date), (int)SwipeReqType, SwipeReqCatId, InOutMode,
                onDay(InTime), onDay(OutTime), Remark, AppStatus, IsEditable, SwipeCategoryUserAttenType, DocName, AutoShiftKey ? UserSelectedAutoShiftId : null);
            db.Exec(nextStage + "1", module, Transno, EmpCode);
            return true;
        }

        // Shift change requests (ShiftChangeReq, module 9; ShiftChangeReqDetail adds the shifts' codes and times).
        const string ShiftDetail = "ShiftChangeReqDetail";
        public int ShiftId_curr { get; set; }
        public int ShiftId_new { get; set; }
        /// <summary>The message of a failed attendance recalculation after saving; "" when none.</summary>
        public string ErrMsgForRecal { get; set; } = "";

        /// <summary>The employee's shift change requests (in process or approved) with effective dates from monthStart to monthEnd.</summary>
        public int GetMaxNoOfShiftChangeReq(int empCode, DateTime monthStart, DateTime monthEnd, DateTime date) => Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM ShiftChangeReq "
            + "WHERE Emp_code = @p0 AND FromDate >= @p1 AND FromDate < @p2 AND AppStatus IN ('I', 'A')", empCode, monthStart.Date, monthEnd.Date.AddDays(1)));

        /// <summary>Binds the employee's shift change requests of a status ("In Process", "Approved", "Rejected", "Lapsed"; "History" all) with their shifts, AppFlag the status as text.</summary>
        public void GetEmpSqlForMobileHR(ref SqlDataSource ds, int empCode, string filter)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.mdlShiftChange, ShiftDetail, "TransNo", filter, empCode.ToString(), " AND " + ShiftDetail + ".Emp_code = @p4", true,
                ShiftDetail + ".*, CASE w.Action_ID WHEN 0 THEN 'In Process' WHEN 2 THEN 'Approved' WHEN 3 THEN 'Rejected' WHEN 4 THEN 'Lapsed' END AS AppFlag");
            ds.SelectParameters.Add("p4", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>Deletes the shift change request Transno and its workflow (only the shift change lists delete).</summary>
        public bool DeleteSwipeRequest(bool a1)
        {
            Db.Exec("DELETE FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1", (int)WorkFlowRules.Modules.mdlShiftChange, Transno);
            return Db.Exec("DELETE FROM ShiftChangeReq WHERE TransNo = @p0", Transno) > 0;
        }

        /// <summary>The employee's (EmpCode) shift change requests that can no longer change (TransNo): those on a day the admin locked (AttenDayLock).</summary>
        public DataSet DataEditable() => Db.Table("SELECT r.TransNo FROM ShiftChangeReq r INNER JOIN AttenDayLock l ON l.emp_code = r.Emp_code AND l.dt >= r.FromDate "
            + "AND l.dt < DATEADD(day, 1, r.FromDate) WHERE r.Emp_code = @p0", EmpCode).DataSet;

        /// <summary>Saves a shift change request as SaveSwipeRequest saves a swipe request; approved at the last stage, the employee works the new shift from the effective date (EmpShift).</summary>
        bool SaveShiftChangeRequest()
        {
            var db = Db;
            int module = (int)WorkFlowRules.Modules.mdlShiftChange;
            const string nextStage = "INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = ";
            if (Transno != 0)
            {
                if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p1, Feedback_Apr = @p2 WHERE App_ID = @p3 AND WorkModule_ID = @p4 AND Action_ID = 0",
                    AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, Appr_Remark, Transno, module) == 0) return false;
                if (AppStatus == "A" && db.Exec(nextStage + "(SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, Transno, EmpCode) > 0) AppStatus = "I";
                db.Exec("UPDATE ShiftChangeReq SET AppStatus = @p0, Appr_Remark = @p1 WHERE TransNo = @p2", AppStatus, Appr_Remark, Transno);
                if (AppStatus == "A") db.Exec("INSERT INTO EmpShift (emp_code, FromDate, ShiftId) VALUES (@p0, @p1, @p2)", EmpCode, FromDate.Date, ShiftId_new);
                return true;
            }
            Transno = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TransNo), 0) + 1 FROM ShiftChangeReq"));
            db.Exec("INSERT INTO ShiftChangeReq (TransNo, Emp_code, FromDate, AppDate, ReqType, InOutMode, ShiftId_curr, ShiftId_new, Remark, AppStatus, IsEditable) "
                + "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)", Transno, EmpCode, FromDate.Date, App_date, (int)SwipeReqType, InOutMode, ShiftId_curr, ShiftId_new, Remark, AppStatus, IsEditable);
            db.Exec(nextStage + "1", module, Transno, EmpCode);
            return true;
        }
    }
}
