using System;
using SpineDBCommon.Interface;
using System.Linq;
using System.Web;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineWorkFlow;

namespace HRLeave
{
    /// <summary>Leave, OD and CO+ applications (LeaveApp) of the signed-in company.</summary>
    public class EmpLeaveApp
    {
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);

        public int EmpCode { get; set; }
        public string EmpName { get; set; } = "";
        public int ActualApproverCode { get; set; }

        /// <summary>The columns of the approver's lists.</summary>
        const string ApproverColumns = "LeaveApp.TransNo, LeaveApp.Emp_code AS Empid, e.emp_t_code AS Emp_Code, e.emp_name AS Emp_Name, LeaveApp.App_Date AS Apply_Date, LeaveApp.From_Date, LeaveApp.To_Date, "
            + "LeaveApp.App_Days AS Days, LeaveApp.Type1, LeaveApp.HalfType1, LeaveApp.Type2, LeaveApp.HalfType2, LeaveApp.Remarks, "
            + "LeaveApp.UserAppType AS LeaveType, LeaveApp.AppType, LeaveApp.LeaveType AS Type, LeaveApp.AppStatus, LeaveApp.IsEditable, LeaveApp.RefTransNo, LeaveApp.COAdjDate, LeaveApp.ReasonId, "
            + "(SELECT r.Remark FROM LeaveReasons r WHERE r.ReasonId = LeaveApp.ReasonId) AS Remark";

        /// <summary>The workflow module of leave ("---"), OD ("O") and CO+ ("O", "CO+") applications.</summary>
        static WorkFlowRules.Modules Module(string leaveType, string odType) =>
            leaveType == "O" ? (odType == "CO+" ? WorkFlowRules.Modules.COPlus : WorkFlowRules.Modules.OD) : WorkFlowRules.Modules.Leave;

        /// <summary>The approver's (EmpCode) list of leave applications, or of OD ("O") and CO+ ("O", "CO+") ones, for a report type.</summary>
        public void GetAdminSqlNew(ref SqlDataSource ds, string reportType, int leaveTypeId, string leaveType, string odType, string filter, string extra)
        {
            WorkFlowRules.ApproverList(ds, provider, Module(leaveType, odType), "LeaveApp", "TransNo", reportType, EmpCode.ToString(), columns: ApproverColumns);
        }

        /// <summary>Clears every property as in a new object.</summary>
        public void ResetFields()
        {
            var fresh = new EmpLeaveApp();
            foreach (var p in GetType().GetProperties()) if (p.CanWrite) p.SetValue(this, p.GetValue(fresh));
        }

        /// <summary>Leave applications naming the employee as substitute (LeaveType: the leave's name); AltStatus 1 in process, 2 approved, 3 rejected, 4 lapsed (0: all).</summary>
        public void TeamMemberLeaveApplication(ref SqlDataSource ds, int altStatus, int empCode, string filter)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT a.TransNo, a.Emp_code, a.AltStatus, a.AppStatus, a.Remarks, a.UserAppType AS LeaveType, e.emp_t_code, e.emp_name, a.App_Date AS AppDate, a.From_Date AS FromDate, a.To_Date AS ToDate, a.App_Days AS Days FROM LeaveApp a INNER JOIN empinfo e ON e.emp_code = a.Emp_code WHERE a.AltEmp_code = @p0 AND (@p1 = 0 OR a.AltStatus = @p1) ORDER BY a.TransNo DESC";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, altStatus.ToString());
        }

        public int TransNo { get; set; }
        public int RefTransNo { get; set; }
        public string EmpTcode { get; set; } = "";
        public DateTime AppDate { get; set; }
        public DateTime LeaveFromDate { get; set; }
        public DateTime LeaveToDate { get; set; }
        public double AppDay { get; set; }
        public string Type1 { get; set; } = "";
        public string HalfType1 { get; set; } = "";
        public string Type2 { get; set; } = "";
        public string HalfType2 { get; set; } = "";
        public string AppType { get; set; } = "";
        public string UserAppType { get; set; } = "";
        public double PL { get; set; }
        public double CL { get; set; }
        public double SL { get; set; }
        public double LWP { get; set; }
        public double OTH { get; set; }
        public double CO { get; set; }
        public double COPlus { get; set; }
        public double L1 { get; set; }
        public double L2 { get; set; }
        public double L3 { get; set; }
        public double L4 { get; set; }
        public double L5 { get; set; }
        public SpineBase.ClsCommon.SLMode SLMode { get; set; } = SpineBase.ClsCommon.SLMode.Full;
        public string AppStatus { get; set; } = "";
        public string AppFlag { get; set; } = "";
        public string IsEditable { get; set; } = "";
        public string LeaveType { get; set; } = "---";
        public string TransType { get; set; } = "";
        public DateTime ApprovedDate { get; set; }
        public string Remarks { get; set; } = "";
        public string AdminFeedback { get; set; } = "";
        public string AppDocs { get; set; } = "";
        public bool IsLeaveCancelAutoApprove { get; set; }
        public int FinalApproverEmpCode { get; set; }

        DBCommon Db => new DBCommon(provider);

        /// <summary>The columns of the employee's own lists: the company's name of the leave as LeaveType, the substitute, the status as text.</summary>
        const string EmpColumns = "LeaveApp.TransNo, LeaveApp.RefTransNo, LeaveApp.From_Date, LeaveApp.To_Date, LeaveApp.App_Days, LeaveApp.UserAppType AS LeaveType, LeaveApp.HalfType1 AS halftype1, "
            + "LeaveApp.HalfType2 AS halftype2, LeaveApp.Remarks, LeaveApp.AdminFeedback, LeaveApp.ApprovedDate, "
            + "(SELECT s.emp_name FROM empinfo s WHERE s.emp_code = LeaveApp.AltEmp_code) AS SubAprName, (SELECT s.emp_t_code FROM empinfo s WHERE s.emp_code = LeaveApp.AltEmp_code) AS SubAprCode, "
            + "CASE w.Action_ID WHEN 0 THEN 'In Process' WHEN 2 THEN 'Approved' WHEN 3 THEN 'Rejected' WHEN 4 THEN 'Lapsed' END AS AppState";

        /// <summary>Binds the employee's (EmpCode) applications of a report type (their workflow's action) and the extra condition.</summary>
        void EmpList(SqlDataSource ds, string reportType, string leaveType, string odType, string where)
        {
            WorkFlowRules.ApproverList(ds, provider, Module(leaveType, odType), "LeaveApp", "TransNo", reportType, EmpCode.ToString(),
                " AND LeaveApp.Emp_code = @p4" + where, true, EmpColumns);
            ds.SelectParameters.Add("p4", TypeCode.Int32, EmpCode.ToString());
        }

        /// <summary>The employee's own leave ("---"), OD ("O") or CO+ applications of a report type, cancellation requests left out.</summary>
        public void GetEmpSql(SqlDataSource ds, string reportType, string leaveType, string odType, bool a5)
        {
            EmpList(ds, reportType, leaveType, odType, " AND ISNULL(LeaveApp.RefTransNo, 0) = 0");
        }

        /// <summary>"For Cancellation": the employee's approved applications from the last 6 months; other report types: his cancellation requests of that status
        /// ("Cancelled Applications": those marked cancelled, C).</summary>
        public void ApprovedLeaveList(SqlDataSource ds, string action, string leaveType, string odType)
        {
            if (action == "For Cancellation")
                EmpList(ds, "Approved", leaveType, odType, " AND ISNULL(LeaveApp.RefTransNo, 0) = 0 AND LeaveApp.From_Date >= DATEADD(month, -6, CONVERT(date, GETDATE()))");
            else if (action == "Cancelled Applications")
                EmpList(ds, "History", leaveType, odType, " AND LeaveApp.RefTransNo > 0 AND LeaveApp.AppStatus = 'C'");
            else
                EmpList(ds, action.Replace("Cancelled Approved", "Approved"), leaveType, odType, " AND LeaveApp.RefTransNo > 0");
        }

        /// <summary>Loads the application TransNo; false with a message when there is none.</summary>
        public bool CallFill_LeaveApp(ref string errMsg)
        {
            var t = Db.Table("SELECT a.*, e.emp_name, e.emp_t_code, e.gr_code FROM LeaveApp a INNER JOIN empinfo e ON e.emp_code = a.Emp_code WHERE a.TransNo = @p0", TransNo);
            if (t.Rows.Count == 0)
            {
                errMsg = "Application not found.";
                return false;
            }
            var r = t.Rows[0];
            Func<string, string> s = c => Convert.ToString(r[c]);
            Func<string, double> n = c => r[c] is DBNull ? 0 : Convert.ToDouble(r[c]);
            Func<string, DateTime> d = c => r[c] is DBNull ? DateTime.MinValue : Convert.ToDateTime(r[c]);
            EmpCode = Convert.ToInt32(r["Emp_code"]);
            EmpName = s("emp_name");
            EmpTcode = s("emp_t_code");
            RefTransNo = (int)n("RefTransNo");
            LeaveType = s("LeaveType");
            AppDate = d("App_Date");
            LeaveFromDate = d("From_Date");
            LeaveToDate = d("To_Date");
            AppDay = n("App_Days");
            Type1 = s("Type1"); HalfType1 = s("HalfType1"); Type2 = s("Type2"); HalfType2 = s("HalfType2");
            AppType = s("AppType");
            UserAppType = s("UserAppType");
            PL = n("PL"); CL = n("CL"); SL = n("SL"); LWP = n("LWP"); OTH = n("OTH"); CO = n("CO"); COPlus = n("COPlus");
            L1 = n("L1"); L2 = n("L2"); L3 = n("L3"); L4 = n("L4"); L5 = n("L5");
            SLMode = r["SLMode"] is DBNull ? SpineBase.ClsCommon.SLMode.Full : (SpineBase.ClsCommon.SLMode)Convert.ToInt32(r["SLMode"]);
            AppStatus = s("AppStatus");
            AppFlag = s("AppFlag");
            IsEditable = s("IsEditable");
            TransType = s("TransType");
            ApprovedDate = d("ApprovedDate");
            Remarks = s("Remarks");
            AdminFeedback = s("AdminFeedback");
            AppDocs = s("AppDocs");
            LeaveReasonId = r["ReasonId"] is DBNull ? (int?)null : Convert.ToInt32(r["ReasonId"]);
            Grade = s("gr_code");
            FillApplicant(r);
            FillTeamMemberView(r);
            FillBalance();
            return true;
        }

        /// <summary>Saves the application. A new one (TransNo 0) gets the next number and enters its module's workflow at stage 1, in process, or approved by
        /// FinalApproverEmpCode when auto-approved. An existing one is updated; an approver's decision (AppStatus A approve, R reject) also closes its pending
        /// workflow stage, and fails when no stage awaits it.</summary>
        public bool SaveFill(bool addMode, ref string message, bool a3, bool autoApprove)
        {
            try
            {
                var db = Db;
                int module = (int)Module(LeaveType, AppType == "CO+" ? "CO+" : "");
                if (autoApprove) ApprovedDate = DateTime.Now;
                object date(DateTime v) => v == DateTime.MinValue ? (object)null : v;
                var values = new object[] { EmpCode, RefTransNo == 0 ? (object)null : RefTransNo, LeaveType, date(AppDate), LeaveFromDate, LeaveToDate, AppDay, Type1, HalfType1, Type2, HalfType2,
                    AppType, UserAppType, PL, CL, SL, LWP, OTH, CO, COPlus, L1, L2, L3, L4, L5, (int)SLMode, AppStatus, AppFlag, IsEditable, TransType, date(ApprovedDate), Remarks, AdminFeedback, AppDocs, TransNo };
                const string cols = "Emp_code, RefTransNo, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, HalfType1, Type2, HalfType2, AppType, UserAppType, PL, CL, SL, LWP, OTH, CO, COPlus, "
                    + "L1, L2, L3, L4, L5, SLMode, AppStatus, AppFlag, IsEditable, TransType, ApprovedDate, Remarks, AdminFeedback, AppDocs";
                if (TransNo != 0)
                {
                    if ((AppStatus == "A" || AppStatus == "R") && db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 "
                        + "WHERE App_ID = @p4 AND WorkModule_ID = @p5 AND Action_ID = 0", AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ActualApproverCode == 0 ? FinalApproverEmpCode : ActualApproverCode,
                        AdminFeedback, TransNo, module) == 0)
                    {
                        message = "The application awaits no approval.";
                        return false;
                    }
                    // Approved at a stage that is followed by another of the employee's approvers: the application goes on, in process.
                    if (AppStatus == "A" && db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                        + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                        + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, TransNo, EmpCode) > 0)
                        values[26] = AppStatus = "I";
                    if (CallByTeamMemberAsAppr) db.Exec("UPDATE LeaveApp SET AltStatus = @p0, AltRemark = @p1, AltActionDate = @p2 WHERE TransNo = @p3", AltStatus, AltRemark, AltActionDate, TransNo);
                    if (LeaveReasonId.HasValue) db.Exec("UPDATE LeaveApp SET ReasonId = @p0 WHERE TransNo = @p1", LeaveReasonId.Value, TransNo);
                    db.Exec("UPDATE LeaveApp SET " + string.Join(", ", cols.Split(',').Select((c, i) => c.Trim() + " = @p" + i)) + " WHERE TransNo = @p34", values);
                    if (addMode) SaveApplicant(db);
                    return true;
                }
                TransNo = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(TransNo), 0) + 1 FROM LeaveApp"));
                values[34] = TransNo;
                db.Exec("INSERT INTO LeaveApp (" + cols + ", TransNo) VALUES (" + string.Join(", ", Enumerable.Range(0, 35).Select(i => "@p" + i)) + ")", values);
                if (autoApprove)
                    db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code, Apr_Emp_Code_Actual, Feedback_Apr) VALUES (@p0, @p1, @p2, 1, 2, @p3, @p4, @p4, @p5)",
                        module, TransNo, EmpCode, "," + FinalApproverEmpCode + ",", FinalApproverEmpCode, AdminFeedback);
                else
                    db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                        + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1", module, TransNo, EmpCode);
                if (addMode) SaveApplicant(db);
                return true;
            }
            catch (Exception ex)
            {
                message = ex.Message;
                return false;
            }
        }

        /// <summary>Deletes the application TransNo and its workflow.</summary>
        public bool DeleteLeaveApp(ref string msg)
        {
            try
            {
                Db.Exec("DELETE FROM WorkFlow_Log WHERE WorkModule_ID IN (1, 3, 4) AND App_ID = @p0", TransNo);
                Db.Exec("DELETE FROM LeaveApp WHERE TransNo = @p0", TransNo);
                return true;
            }
            catch (Exception ex)
            {
                msg = ex.Message;
                return false;
            }
        }

        /// <summary>The paid holidays of the employee's branch (or of all), ",dd MMM yyyy,...,".</summary>
        public string PaidHolidayList(int empCode)
        {
            var days = Db.Table("SELECT h.Dt FROM Holidays h INNER JOIN empinfo e ON e.emp_code = @p0 WHERE h.br_code IS NULL OR h.br_code = e.br_code", empCode).Rows
                .Cast<System.Data.DataRow>().Select(r => GlobalFunctions.FormatDate(Convert.ToDateTime(r["Dt"]), 6));
            return "," + string.Join(",", days) + ",";
        }

        /// <summary>The employee's weekly offs (empinfo.wklyoff: weekday 1-7 from Sunday, then week of the month), ",17,27,...,".</summary>
        public string WklyOffHolidayList(int empCode) => "," + Convert.ToString(Db.Scalar("SELECT wklyoff FROM empinfo WHERE emp_code = @p0", empCode)) + ",";

        /// <summary>MaxToDate: the last date the cancellation may reach, the approved application's to date (for a cancellation request, that of the application it cancels).</summary>
        public System.Data.DataSet ValidateLeaveforCancel(ref string msg, string fromDate, string toDate, int appId)
        {
            return Db.Table("SELECT ISNULL(o.To_Date, a.To_Date) AS MaxToDate FROM LeaveApp a LEFT JOIN LeaveApp o ON o.TransNo = a.RefTransNo WHERE a.TransNo = @p0", appId).DataSet;
        }

        /// <summary>AppDay of a CO leave adjusted against CO+ dates (COAdjDate); no row when it was not adjusted.</summary>
        public System.Data.DataSet ValidateLeaveforCOCancel(ref string msg, int appId)
        {
            return Db.Table("SELECT App_Days AS AppDay FROM LeaveApp WHERE TransNo = @p0 AND COAdjDate IS NOT NULL", appId).DataSet;
        }

        /// <summary>Whether the salary of the month of the date is processed for the employee (MonthProcess).</summary>
        public bool MonthProcessed(int empCode, DateTime date)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM MonthProcess WHERE emp_code = @p0 AND ProcMonth = @p1", empCode, new DateTime(date.Year, date.Month, 1))) > 0;
        }

        /// <summary>False when another cancellation request of the employee (any status) already covers the date.</summary>
        public bool ValidateCancelDates(string date)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = @p0 AND RefTransNo > 0 AND TransNo <> @p1 AND From_Date <= @p2 AND To_Date >= @p2",
                EmpCode, TransNo, Convert.ToDateTime(date).Date)) == 0;
        }

        /// <summary>Leave rules of an application from fromDate to toDate; a cancellation (isCancel) must lie within an approved application of that leave of the employee.</summary>
        public bool ValidateLeaveApplication(int empCode, string fromDate, string toDate, string leaveType, string grade, ref string errMsg, bool isCancel, double appDays, int transNo, string appDate, string flag, bool forPL)
        {
            if (isCancel && Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = @p0 AND AppStatus = 'A' AND ISNULL(RefTransNo, 0) = 0 AND AppType = @p1 AND From_Date <= @p2 AND To_Date >= @p3",
                empCode, leaveType, Convert.ToDateTime(fromDate).Date, Convert.ToDateTime(toDate).Date)) == 0)
            {
                errMsg = "* No approved " + leaveType + " leave for the selected period.";
                return false;
            }
            if (!isCancel && BalanceShort(empCode, leaveType, grade, appDays, transNo, Convert.ToDateTime(fromDate), ref errMsg)) return false;
            return true;
        }

        public EmpLeaveApp() { }

        public EmpLeaveApp(string provider)
        {
            this.provider = provider;
        }

        public int? LeaveReasonId { get; set; }
        /// <summary>The applicant's grade (CallFill_LeaveApp).</summary>
        public string Grade { get; set; } = "";
        public bool IsCallfromMobile { get; set; }
        public string SLHalfMode { get; set; } = "";

        /// <summary>The leave period (yyyyMM from and to) found by GetLeavePeriodForCrossYear.</summary>
        public string Year1 { get; set; }
        public string Year2 { get; set; }

        /// <summary>Balance of each leave in the application's period before it (opening, less taken, plus CO+ earned) and the period's encashed/adjusted days (FillBalance).</summary>
        public double BalPL { get; set; }
        public double BalCL { get; set; }
        public double BalSL { get; set; }
        public double BalOTH { get; set; }
        public double BalCO { get; set; }
        public double BalL1 { get; set; }
        public double BalL2 { get; set; }
        public double BalL3 { get; set; }
        public double BalL4 { get; set; }
        public double BalL5 { get; set; }
        public double Ench_AdjPL { get; set; }
        public double Ench_AdjCL { get; set; }
        public double Ench_AdjSL { get; set; }
        public double Ench_AdjOTH { get; set; }
        public double Ench_AdjCO { get; set; }
        public double Ench_AdjL1 { get; set; }
        public double Ench_AdjL2 { get; set; }
        public double Ench_AdjL3 { get; set; }
        public double Ench_AdjL4 { get; set; }
        public double Ench_AdjL5 { get; set; }

        /// <summary>Per leave, from LeaveBalanceDetailsAllLeaves: tables &lt;type&gt;OpeningBal, &lt;type&gt;Muster, &lt;type&gt;Inprocess.</summary>
        public System.Data.DataSet dataPL { get; set; }
        public System.Data.DataSet dataCL { get; set; }
        public System.Data.DataSet dataSL { get; set; }
        public System.Data.DataSet dataOL { get; set; }
        public System.Data.DataSet dataCO { get; set; }
        public System.Data.DataSet dataL1 { get; set; }
        public System.Data.DataSet dataL2 { get; set; }
        public System.Data.DataSet dataL3 { get; set; }
        public System.Data.DataSet dataL4 { get; set; }
        public System.Data.DataSet dataL5 { get; set; }

        /// <summary>The leave categories (LeaveReasons: ReasonId, Remark) with the caller's condition (e.g. " and Type='L' ").</summary>
        public void GetLeaveReasonsList(ref SqlDataSource ds, int a2, string filter)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT ReasonId, Remark FROM LeaveReasons WHERE 1 = 1 " + filter + " ORDER BY Remark";
        }

        /// <summary>The leave calendar of a grade (Leave_Info.CalNo; 0 when none).</summary>
        public int GetCalNo(string grade) => Convert.ToInt32(Db.Scalar("SELECT CalNo FROM Leave_Info WHERE gr_code = @p0", grade ?? "") ?? 0);

        /// <summary>The period (yyyyMM from and to) of the calendar that holds the date; the year is the date's.</summary>
        public void ReturnPeriod(int calNo, int year, DateTime date, ref int periodFrom, ref int periodTo)
        {
            var t = Db.Table("SELECT year1, year2 FROM LeavePeriod WHERE CalNo = @p0 AND year1 <= @p1 AND year2 >= @p1", calNo, date.Year * 100 + date.Month);
            if (t.Rows.Count == 0) return;
            periodFrom = Convert.ToInt32(t.Rows[0]["year1"]);
            periodTo = Convert.ToInt32(t.Rows[0]["year2"]);
        }

        /// <summary>The employee's leave period that holds the month (yyyyMM) into Year1 and Year2 (null when none).</summary>
        public void GetLeavePeriodForCrossYear(string yyyymm, int empCode)
        {
            var t = Period(empCode, Convert.ToInt32(yyyymm));
            Year1 = t == null ? null : t.Item1.ToString();
            Year2 = t == null ? null : t.Item2.ToString();
        }

        /// <summary>The virtual PL's monthly increment: the employee's value of the pay variable named by the setting (EmpPayVariable).</summary>
        public void GetIncrementValue(ref double value, int empCode, string variable)
        {
            value = Convert.ToDouble(Db.Scalar("SELECT VarValue FROM EmpPayVariable WHERE emp_code = @p0 AND VarName = @p1", empCode, variable ?? "") ?? 0.0);
        }

        /// <summary>True when the muster marks the employee on deputation (DP) on a day of the leave.</summary>
        public bool RestrictleaveforDP(int empCode, DateTime fromDate, DateTime toDate, string type1, string type2, string halfType1, string halfType2)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM Muster WHERE emp_code = @p0 AND AttenType = 'DP' AND dt >= @p1 AND dt <= @p2", empCode, fromDate.Date, toDate.Date)) > 0;
        }

        // The employee's leave period (yyyyMM from, to) that holds a month, by his grade's calendar.
        Tuple<int, int> Period(int empCode, int yyyymm)
        {
            var t = Db.Table("SELECT p.year1, p.year2 FROM LeavePeriod p INNER JOIN Leave_Info i ON i.CalNo = p.CalNo INNER JOIN empinfo e ON e.gr_code = i.gr_code "
                + "WHERE e.emp_code = @p0 AND p.year1 <= @p1 AND p.year2 >= @p1", empCode, yyyymm);
            return t.Rows.Count == 0 ? null : Tuple.Create(Convert.ToInt32(t.Rows[0]["year1"]), Convert.ToInt32(t.Rows[0]["year2"]));
        }

        static DateTime Month(int yyyymm) => new DateTime(yyyymm / 100, yyyymm % 100, 1);

        static readonly string[] BalanceTypes = { "PL", "CL", "SL", "OL", "CO", "L1", "L2", "L3", "L4", "L5" };

        /// <summary>Each leave's ledger of the employee from fromYYYYMM to toYYYYMM (one leave, or all for ""): the period's opening balance, the muster's days
        /// (CO: CO- taken, CO+ earned) with HR's adjustments and encashments, and the applications still in process (cancellation requests left out).</summary>
        public void LeaveBalanceDetailsAllLeaves(int fromYYYYMM, int toYYYYMM, int empCode, string leaveType, bool archive)
        {
            DateTime from = Month(fromYYYYMM), to = Month(toYYYYMM).AddMonths(1);
            foreach (var lt in BalanceTypes.Where(t => string.IsNullOrEmpty(leaveType) || t == leaveType))
            {
                var ds = new System.Data.DataSet();
                void add(string name, System.Data.DataTable t) { t = t.Copy(); t.TableName = lt + name; ds.Tables.Add(t); }
                add("OpeningBal", Db.Table("SELECT OpeningBal FROM LeaveOpening WHERE emp_code = @p0 AND year1 = @p1 AND LeaveType = @p2", empCode, fromYYYYMM, lt));
                add("Muster", Db.Table("SELECT dt AS ReqDate, 'muster' AS reportType, AttenType, Days AS totDays, Remark FROM Muster WHERE emp_code = @p0 AND dt >= @p1 AND dt < @p2 AND AttenType IN (@p3, @p4) "
                    + "UNION ALL SELECT dt, CASE AdjType WHEN 'E' THEN 'encashment' ELSE 'adjustment' END, LeaveType, Days, Remark FROM LeaveAdjustment WHERE emp_code = @p0 AND dt >= @p1 AND dt < @p2 AND LeaveType = @p5 ORDER BY 1",
                    empCode, from, to, lt == "CO" ? "CO-" : lt, lt == "CO" ? "CO+" : lt, lt));
                add("Inprocess", Db.Table("SELECT From_Date AS FromDate, To_Date AS ToDate, AppType, App_Days AS AppDay, Remarks FROM LeaveApp WHERE Emp_code = @p0 AND AppStatus = 'I' AND ISNULL(RefTransNo, 0) = 0 AND From_Date >= @p1 AND From_Date < @p2 "
                    + "AND AppType IN (@p3, @p4) ORDER BY From_Date", empCode, from, to, lt, lt == "CO" ? "CO+" : lt));
                GetType().GetProperty("data" + lt).SetValue(this, ds, null);
            }
        }

        // The balance and encashed/adjusted days of each leave in the period of the application's from date, before it.
        void FillBalance()
        {
            var period = Period(EmpCode, LeaveFromDate.Year * 100 + LeaveFromDate.Month);
            if (period == null) return;
            LeaveBalanceDetailsAllLeaves(period.Item1, period.Item2, EmpCode, "", false);
            foreach (var lt in BalanceTypes)
            {
                var ds = (System.Data.DataSet)GetType().GetProperty("data" + lt).GetValue(this, null);
                var opening = ds.Tables[0].Rows.Cast<System.Data.DataRow>().Sum(r => Convert.ToDouble(r[0]));
                var rows = ds.Tables[1].Rows.Cast<System.Data.DataRow>().ToList();
                double taken = rows.Where(r => Convert.ToString(r["reportType"]) == "muster").Sum(r => Convert.ToString(r["AttenType"]) == "CO+" ? -Convert.ToDouble(r["totDays"]) : Convert.ToDouble(r["totDays"]));
                string name = lt == "OL" ? "OTH" : lt;
                GetType().GetProperty("Bal" + name).SetValue(this, opening - taken, null);
                GetType().GetProperty("Ench_Adj" + name).SetValue(this, rows.Where(r => Convert.ToString(r["reportType"]) != "muster").Sum(r => Convert.ToDouble(r["totDays"])), null);
            }
        }

        // The application form (Leave/EmpLeaveApp.aspx): each leave's days in process, the CO+ day a CO is adjusted against and its portion,
        // the substitute asked to approve first (AltStatus 1 in process), the balances the approver's mail shows.
        public double AppPL { get; set; }
        public double AppCL { get; set; }
        public double AppSL { get; set; }
        public double AppOTH { get; set; }
        public double AppCO { get; set; }
        public double AppL1 { get; set; }
        public double AppL2 { get; set; }
        public double AppL3 { get; set; }
        public double AppL4 { get; set; }
        public double AppL5 { get; set; }
        public DateTime? COAdjDate { get; set; }
        public string CoAdjustfortype1 { get; set; } = "";
        public string CoAdjustForhalftype1 { get; set; } = "";
        /// <summary>Last working and resumption dates of the GCC version (UAE_version of the licence), not kept here.</summary>
        public string GCC_LastWrkDate { get; set; } = "";
        public string GCC_ResumpDate { get; set; } = "";
        public bool TeamMemberAsFirstApprover { get; set; }
        public int? AltEmp_code { get; set; }
        public int? AltStatus { get; set; }
        /// <summary>A CO+ application is mailed to the approver only when set.</summary>
        public bool IsSendEmailforCO { get; set; }
        public string AvalBalforEmail { get; set; } = "";
        public string LeaveAppliedforEmail { get; set; } = "";
        public string ClosingBalforEmail { get; set; } = "";
        public string LeaveAppTypefoEmail { get; set; } = "";

        /// <summary>Each leave's balance and encashed/adjusted days in the period fromYYYYMM to toYYYYMM (FillBalance), and its days in process (App..),
        /// those of the application transNo left out.</summary>
        public void LeaveBalance(string fromYYYYMM, string toYYYYMM, int empCode, int transNo)
        {
            int from = Convert.ToInt32(fromYYYYMM), to = Convert.ToInt32(toYYYYMM);
            EmpCode = empCode;
            LeaveFromDate = Month(from);
            FillBalance();
            foreach (System.Data.DataRow r in Db.Table("SELECT AppType, SUM(App_Days) FROM LeaveApp WHERE Emp_code = @p0 AND AppStatus = 'I' AND ISNULL(RefTransNo, 0) = 0 AND TransNo <> @p1 AND From_Date >= @p2 AND From_Date < @p3 GROUP BY AppType",
                empCode, transNo, Month(from), Month(to).AddMonths(1)).Rows)
                GetType().GetProperty("App" + (Convert.ToString(r[0]) == "OL" ? "OTH" : r[0]))?.SetValue(this, Convert.ToDouble(r[1]), null);
        }

        /// <summary>The date rules of an application: from not after to; the leave's days of advance (pre) and of reach into the past (post); over more days a half
        /// first day is its second half; it does not begin or end on a weekly off (",dw,": weekday 1 Sunday, week of the month) or holiday (",dd MMM yyyy,") that the
        /// leave skips or counts between its days (excWOPH "PL^WO/PH;..."); CO+ only on the days its setting names (WO, PH); no other application of the employee
        /// (but transNo) in process or approved on these dates.</summary>
        public bool ValidateLeaveOnSave(int empCode, string fromDate, string toDate, string leaveType, string excWOPH, string weeklyOff, string ph, string appType, string coPlusAppType,
            string plPre, string plPost, string clPre, string clPost, string slPre, string slPost, string olPre, string olPost, string l1Pre, string l1Post, string l2Pre, string l2Post,
            string l3Pre, string l3Post, string l4Pre, string l4Post, string l5Pre, string l5Post, ref string errMsg, string ctrlData, bool ignoreWO, bool ignorePH,
            string type1, string halfType1, string type2, string halfType2, int transNo, string coMinusPre, string coMinusPost, string lwpPre, string lwpPost)
        {
            DateTime from = Convert.ToDateTime(fromDate).Date, to = Convert.ToDateTime(toDate).Date;
            var limits = new System.Collections.Generic.Dictionary<string, string[]> { ["PL"] = new[] { plPre, plPost }, ["CL"] = new[] { clPre, clPost }, ["SL"] = new[] { slPre, slPost },
                ["OL"] = new[] { olPre, olPost }, ["L1"] = new[] { l1Pre, l1Post }, ["L2"] = new[] { l2Pre, l2Post }, ["L3"] = new[] { l3Pre, l3Post }, ["L4"] = new[] { l4Pre, l4Post },
                ["L5"] = new[] { l5Pre, l5Post }, ["CO"] = new[] { coMinusPre, coMinusPost }, ["LWP"] = new[] { lwpPre, lwpPost } };
            string[] limit = limits.ContainsKey(leaveType ?? "") ? limits[leaveType] : new[] { "", "" };
            int pre = (int)Microsoft.VisualBasic.Conversion.Val(limit[0]), post = (int)Microsoft.VisualBasic.Conversion.Val(limit[1]);
            string sandwich = (excWOPH ?? "").Split(';').Select(p => p.Split('^')).Where(p => p[0] == leaveType && p.Length > 1).Select(p => p[1]).FirstOrDefault() ?? "";
            Func<DateTime, bool> wo = d => (weeklyOff ?? "").Contains("," + ((int)d.DayOfWeek + 1) + ((d.Day - 1) / 7 + 1) + ",");
            Func<DateTime, bool> hol = d => (ph ?? "").Contains("," + GlobalFunctions.FormatDate(d, 6) + ",");
            Func<DateTime, bool> skipped = d => ((ignoreWO || sandwich.Contains("WO")) && wo(d)) || ((ignorePH || sandwich.Contains("PH")) && hol(d));
            if (from > to) errMsg = "* From date can not be greater than To date.";
            else if (pre > 0 && from < DateTime.Today.AddDays(pre)) errMsg = "* " + leaveType + " is to be applied " + pre + " day(s) in advance.";
            else if (post > 0 && from < DateTime.Today.AddDays(-post)) errMsg = "* " + leaveType + " can not be applied for dates more than " + post + " day(s) past.";
            else if (from < to && type1 == "H" && halfType1 == "F") errMsg = "* A half day at the start of the leave can only be the second half.";
            else if (skipped(from) || skipped(to)) errMsg = "* " + leaveType + " can not begin or end on a weekly off or holiday.";
            else if (appType == "O" && leaveType == "CO+" && (coPlusAppType ?? "") != "" && !(coPlusAppType.Contains("WO") && wo(from) || coPlusAppType.Contains("PH") && hol(from)))
                errMsg = "* CO+ can be applied only for a weekly off or holiday.";
            else if (Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = @p0 AND TransNo <> @p1 AND AppStatus IN ('I', 'A') AND ISNULL(RefTransNo, 0) = 0 "
                + "AND From_Date <= @p3 AND To_Date >= @p2", empCode, transNo, from, to)) > 0)
                errMsg = "* An application already covers the selected dates.";
            else return true;
            return false;
        }

        // The days a leave asked of its balance exceed what is available: balance less days in process (but transNo's) less encashed, plus the grade's negative limit.
        bool BalanceShort(int empCode, string leaveType, string grade, double appDays, int transNo, DateTime from, ref string errMsg)
        {
            var period = Period(empCode, from.Year * 100 + from.Month);
            if (period == null || !BalanceTypes.Contains(leaveType)) return false;
            var balance = new EmpLeaveApp(provider);
            balance.LeaveBalance(period.Item1.ToString(), period.Item2.ToString(), empCode, transNo);
            var rules = new HRUserSetup.WebSetUp(provider);
            rules.fillLeave_Info_Extn(grade);
            string name = leaveType == "OL" ? "OTH" : leaveType;
            Func<string, double> v = p => Convert.ToDouble(GetType().GetProperty(p + name).GetValue(balance, null));
            double available = v("Bal") - v("App") - v("Ench_Adj") + (rules.AllowNegativeBal == 0 ? 0 : Convert.ToDouble(rules.GetType().GetProperty(leaveType + "NegBal").GetValue(rules, null)));
            if (appDays <= available) return false;
            errMsg = "* Insufficient " + leaveType + " balance: " + available + " day(s) available.";
            return true;
        }

        // The applicant's part of a saved application: category, CO+ day adjusted, substitute, the attachment's name with its number ($transno$);
        // then the mail to the approvers of its pending stage.
        void SaveApplicant(DBCommon db)
        {
            AppDocs = (AppDocs ?? "").Replace("$transno$", TransNo.ToString());
            db.Exec("UPDATE LeaveApp SET ReasonId = @p0, COAdjDate = @p1, AltEmp_code = @p2, AltStatus = @p3, AppDocs = @p4 WHERE TransNo = @p5", LeaveReasonId, COAdjDate, AltEmp_code, AltStatus, AppDocs, TransNo);
            if (AppType == "CO+" && !IsSendEmailforCO) return;
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.WebUserSetup();
            var emp = db.Table("SELECT emp_name, emp_t_code FROM empinfo WHERE emp_code = @p0", EmpCode).Rows[0];
            string kind = LeaveType == "O" ? (AppType == "CO+" ? "CO+" : "Outdoor duty") : UserAppType + " leave";
            string body = emp[0] + " (" + emp[1] + ") has applied for " + kind + " from " + GlobalFunctions.FormatDate(LeaveFromDate, 6) + " to " + GlobalFunctions.FormatDate(LeaveToDate, 6)
                + " (" + AppDay + " day(s)), application " + TransNo + ".\r\nReason: " + Remarks
                + (LeaveAppTypefoEmail == "L" ? "\r\nAvailable balance: " + AvalBalforEmail + ", applied: " + LeaveAppliedforEmail + ", closing balance: " + ClosingBalforEmail : "");
            foreach (System.Data.DataRow r in db.Table("SELECT e.EmailAdd FROM WorkFlow_Log w INNER JOIN empinfo e ON w.AvlbApproverList LIKE '%,' + CAST(e.emp_code AS nvarchar(20)) + ',%' "
                + "WHERE w.App_ID = @p0 AND w.WorkModule_ID IN (1, 3, 4) AND w.Action_ID = 0 AND e.EmailAdd <> ''", TransNo).Rows)
                GlobalFunctions.SendEMail(setup.AdminEmailAdd, Convert.ToString(r[0]), kind + " application of " + emp[0], body, false);
        }

        // The applicant's part of a loaded application: CO+ day adjusted and its portion in the muster, substitute.
        void FillApplicant(System.Data.DataRow r)
        {
            COAdjDate = r["COAdjDate"] is DBNull ? (DateTime?)null : Convert.ToDateTime(r["COAdjDate"]);
            AltEmp_code = r["AltEmp_code"] is DBNull ? (int?)null : Convert.ToInt32(r["AltEmp_code"]);
            AltStatus = r["AltStatus"] is DBNull ? (int?)null : Convert.ToInt32(r["AltStatus"]);
            string type = "", half = "";
            if (COAdjDate.HasValue) GetTypesForCOPlusFromMuster(ref type, ref half, COAdjDate.Value.ToString("s"), EmpCode);
            CoAdjustfortype1 = type;
            CoAdjustForhalftype1 = half;
        }

        // The substitute's answer (TeamMemberAppr) and the applicant's details it shows.
        public bool CallByTeamMemberAsAppr { get; set; }
        public DateTime? AltActionDate { get; set; }
        public string AltRemark { get; set; } = "";
        public string LeaveReason { get; set; } = "";
        public string Branch { get; set; } = ""; public string Department { get; set; } = ""; public string Designation { get; set; } = ""; public string Category { get; set; } = "";
        public string Unit { get; set; } = ""; public string Division { get; set; } = ""; public string Group { get; set; } = "";

        void FillTeamMemberView(System.Data.DataRow r)
        {
            AltRemark = Convert.ToString(r["AltRemark"]);
            AltActionDate = r["AltActionDate"] is DBNull ? (DateTime?)null : Convert.ToDateTime(r["AltActionDate"]);
            LeaveReason = Convert.ToString(Db.Scalar("SELECT Remark FROM LeaveReasons WHERE ReasonId = @p0", LeaveReasonId ?? 0));
            var e = Db.Table("SELECT e.br_code, e.dept, e.designame, e.Categoryid, e.Unitid, e.divisionid, g.GroupName FROM empinfo e LEFT JOIN EmpGroup g ON g.GroupId = e.Groupid WHERE e.emp_code = @p0", EmpCode).Rows[0];
            Branch = Convert.ToString(e["br_code"]); Department = Convert.ToString(e["dept"]); Designation = Convert.ToString(e["designame"]); Category = Convert.ToString(e["Categoryid"]);
            Unit = Convert.ToString(e["Unitid"]); Division = Convert.ToString(e["divisionid"]); Group = Convert.ToString(e["GroupName"]);
        }

        /// <summary>True when the employee has an application in process or approved on a day from fromDate to toDate.</summary>
        public bool CheckTeamMemberAvalForLeaveApproval(string empCode, DateTime fromDate, DateTime toDate)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM LeaveApp WHERE Emp_code = @p0 AND AppStatus IN ('I', 'A') AND ISNULL(RefTransNo, 0) = 0 AND From_Date <= @p2 AND To_Date >= @p1",
                (int)Microsoft.VisualBasic.Conversion.Val(empCode), fromDate.Date, toDate.Date)) > 0;
        }

        /// <summary>True when the employee stands in (in process or approved) for another's leave on a day from fromDate to toDate.</summary>
        public bool CheckTeamMemberCommitmentAsLeaveAppr(string empCode, DateTime fromDate, DateTime toDate)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM LeaveApp WHERE AltEmp_code = @p0 AND AltStatus IN (1, 2) AND AppStatus IN ('I', 'A') AND From_Date <= @p2 AND To_Date >= @p1",
                (int)Microsoft.VisualBasic.Conversion.Val(empCode), fromDate.Date, toDate.Date)) > 0;
        }

        /// <summary>False when in a team of the employee as many other members as the team allows at once (TeamMast.MaxOnLeave, 0 no limit) are on leave on a day of the period.</summary>
        public bool ValidteleaveAppForTeamMember(int empCode, string fromDate, string toDate)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM TeamMast t INNER JOIN TeamMastTrans m ON m.TeamId = t.TeamId AND m.emp_code = @p0 WHERE t.MaxOnLeave > 0 AND t.MaxOnLeave <= "
                + "(SELECT COUNT(DISTINCT a.Emp_code) FROM TeamMastTrans o INNER JOIN LeaveApp a ON a.Emp_code = o.emp_code WHERE o.TeamId = t.TeamId AND o.emp_code <> @p0 AND a.LeaveType = '---' "
                + "AND a.AppStatus IN ('I', 'A') AND ISNULL(a.RefTransNo, 0) = 0 AND a.From_Date <= @p2 AND a.To_Date >= @p1)", empCode, Convert.ToDateTime(fromDate).Date, Convert.ToDateTime(toDate).Date)) == 0;
        }

        /// <summary>True, with the shift's name, when the employee's shift on the date (EmpShift from its date, ShiftMast) allows no half day leave.</summary>
        public bool RestrictHalfDayShiftsLeave(string date, int empCode, ref string shiftName)
        {
            var t = Db.Table("SELECT TOP 1 s.ShiftName, s.RestrictHalfDayLeave FROM EmpShift e INNER JOIN ShiftMast s ON s.ShiftId = e.ShiftId WHERE e.emp_code = @p0 AND e.FromDate <= @p1 ORDER BY e.FromDate DESC",
                empCode, Convert.ToDateTime(date).Date);
            if (t.Rows.Count == 0 || Convert.ToString(t.Rows[0][1]) != "Y") return false;
            shiftName = Convert.ToString(t.Rows[0][0]);
            return true;
        }

        // The employee's CO+ days in the muster from fromDate to date, with no application but transNo adjusting a CO against them.
        System.Data.DataTable COPlusDays(int empCode, DateTime fromDate, DateTime date, int transNo) =>
            Db.Table("SELECT m.dt, CASE WHEN m.Days >= 1 THEN 'Full' ELSE 'Half' END AS Portion FROM Muster m WHERE m.emp_code = @p0 AND m.AttenType = 'CO+' AND m.dt >= @p1 AND m.dt <= @p2 "
                + "AND NOT EXISTS (SELECT 1 FROM LeaveApp a WHERE a.Emp_code = m.emp_code AND a.COAdjDate = m.dt AND a.TransNo <> @p3 AND a.AppStatus IN ('I', 'A')) ORDER BY m.dt", empCode, fromDate.Date, date.Date, transNo);

        /// <summary>The earliest CO+ day of the last COAdjDays (the web setting) before a CO on the date that no application adjusts yet; null when none.</summary>
        public object GetCOAdjDate(int empCode, DateTime date, string filter)
        {
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.WebUserSetup();
            var t = COPlusDays(empCode, date.AddDays(-setup.COAdjDays), date, 0);
            return t.Rows.Count == 0 ? null : (object)GlobalFunctions.FormatDate(Convert.ToDateTime(t.Rows[0]["dt"]), 6);
        }

        /// <summary>How many CO+ days of the period up to the date are free for the CO application transNo.</summary>
        public string GetCOAdjCount(int empCode, DateTime date, int transNo, DateTime periodFrom, DateTime periodTo, bool a6) =>
            COPlusDays(empCode, periodFrom, date < periodTo ? date : periodTo, transNo).Rows.Count.ToString();

        /// <summary>The CO+ days of the period up to the date free for the CO application transNo (dt, Portion Full or Half).</summary>
        public System.Data.DataTable GetCOAdjDates(int empCode, DateTime date, DateTime periodFrom, DateTime periodTo, string transNo, bool a6) =>
            COPlusDays(empCode, periodFrom, date < periodTo ? date : periodTo, (int)Microsoft.VisualBasic.Conversion.Val(transNo));

        /// <summary>The portion of the CO+ day in the muster: Full or Half (the muster keeps no half of it).</summary>
        public void GetTypesForCOPlusFromMuster(ref string coType, ref string half, string date, int empCode)
        {
            var t = Db.Table("SELECT Days FROM Muster WHERE emp_code = @p0 AND AttenType = 'CO+' AND dt = @p1", empCode, Convert.ToDateTime(date).Date);
            if (t.Rows.Count == 0) return;
            coType = Convert.ToDouble(t.Rows[0][0]) >= 1 ? "Full" : "Half";
        }

        /// <summary>The employee's approved applications of a leave from fromDate to toDate: how many, and their days.</summary>
        public void GetApprovedLeaveCountSummary(int empCode, string leaveType, DateTime fromDate, DateTime toDate, ref string count, ref string days)
        {
            var t = Db.Table("SELECT COUNT(*), ISNULL(SUM(App_Days), 0) FROM LeaveApp WHERE Emp_code = @p0 AND AppType = @p1 AND AppStatus = 'A' AND ISNULL(RefTransNo, 0) = 0 AND From_Date >= @p2 AND From_Date <= @p3",
                empCode, leaveType, fromDate.Date, toDate.Date);
            count = Convert.ToString(t.Rows[0][0]);
            days = Convert.ToString(t.Rows[0][1]);
        }
    }
}
