using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineAttendance
{
    /// <summary>Time sheets: the weeks (TimeSheetDef), an employee's sheet of a week (TimeSheetMast) and its daily entries per project (TimeSheetMastList).</summary>
    public class TimeSheet
    {
        readonly string provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);
        DBCommon Db => new DBCommon(provider);

        /// <summary>Whether an active time sheet week covers the day and the employee has a project assigned.</summary>
        public bool CheckTSWeekDefAndProjAssigned(DateTime date, int empCode) =>
            Db.Scalar("SELECT 1 FROM TimeSheetDef WHERE IsActive = 1 AND FromDt <= @p0 AND ToDt >= @p0 AND EXISTS (SELECT 1 FROM TSEmpProject WHERE emp_code = @p1)", date.Date, empCode) != null;

        public int SheetMastId { get; set; }
        public int SheetId { get; set; }
        public int emp_code { get; set; }
        public int IsEditable { get; set; }
        public int IsActive { get; set; }
        public DateTime AppDate { get; set; }
        public DateTime AppTime { get; set; }
        public DateTime FromDt { get; set; }
        public DateTime ToDt { get; set; }
        public string AppStatus { get; set; } = "";
        public string Remark { get; set; } = "";
        public int SubmitToHOD1 { get; set; }
        public string EmpEmail_WF { get; set; } = "";
        public string EmpMobile_WF { get; set; } = "";
        public string EmpTcode_WF { get; set; } = "";
        public string EmpName_WF { get; set; } = "";
        public string RequestFrom { get; set; } = "";
        public string AddTransRecords { get; set; } = "";
        public bool TimesheetAutoApproveOnSubmit { get; set; }
        public bool IsCallfromMobile { get; set; }
        /// <summary>The employee's projects (TSEmpProject), "1,2,3".</summary>
        public string ProjectIds { get; set; } = "";
        public DateTime EffectiveDt { get; set; }
        public DateTime ActualDt { get; set; }
        public DateTime FromTime { get; set; }
        public DateTime ToTime { get; set; }
        public double workHrs { get; set; }
        public double TotalworkHrs { get; set; }
        public int ProjId { get; set; }
        public int SrNo { get; set; }
        public string TSRemark { get; set; } = "";
        public byte Invoiceable { get; set; }
        public double ItemVal { get; set; }

        static void Bind(SqlDataSource ds, string provider, string sql, params object[] values)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = sql;
            ds.SelectParameters.Clear();
            for (int i = 0; i < values.Length; i++)
                ds.SelectParameters.Add(new Parameter("p" + i, values[i] is DateTime ? TypeCode.DateTime : values[i] is int ? TypeCode.Int32 : TypeCode.String, values[i] is DateTime t ? t.ToString("s") : Convert.ToString(values[i])) { ConvertEmptyStringToNull = false });
        }

        /// <summary>The weeks the employee has no sheet of yet.</summary>
        public static void TimeSheetDefList(SqlDataSource ds, string empCode, string provider)
        {
            Bind(ds, provider, "SELECT d.Sheet_id, d.SheetDesc, d.FromDt, d.ToDt FROM TimeSheetDef d WHERE NOT EXISTS (SELECT 1 FROM TimeSheetMast m WHERE m.Sheet_id = d.Sheet_id AND m.emp_code = @p0) ORDER BY d.FromDt",
                Convert.ToInt32(empCode));
        }

        /// <summary>The employee's sheets with their master ids: for daily entry ("dialyentry") those not yet submitted, for the list ("listview") all.</summary>
        public static void TimeSheetDefProjIdList(SqlDataSource ds, string empCode, string provider, string mode)
        {
            Bind(ds, provider, "SELECT d.Sheet_id, d.SheetDesc, d.FromDt, d.ToDt, m.SheetMastId FROM TimeSheetDef d INNER JOIN TimeSheetMast m ON m.Sheet_id = d.Sheet_id "
                + "WHERE m.emp_code = @p0 AND (@p1 = 'listview' OR m.SubmitToHOD1 = 0) ORDER BY d.FromDt", Convert.ToInt32(empCode), mode);
        }

        /// <summary>Reads a week's definition; IsActive 2 is deactivated.</summary>
        public void fillTimeSheetDef(int sheetId)
        {
            var t = Db.Table("SELECT FromDt, ToDt, IsActive FROM TimeSheetDef WHERE Sheet_id = @p0", sheetId);
            if (t.Rows.Count == 0) return;
            SheetId = sheetId;
            FromDt = Convert.ToDateTime(t.Rows[0]["FromDt"]);
            ToDt = Convert.ToDateTime(t.Rows[0]["ToDt"]);
            IsActive = Convert.ToInt32(t.Rows[0]["IsActive"]);
        }

        /// <summary>The employee's sheet of a week (mastId 0: his sheet of that week, if any): a row per project (MasterId, MasterName) and a column of hours per day of the week;
        /// the week's dates and its IsActive come back by ref.</summary>
        public DataSet FillEmpSheet(int sheetId, int mastId, int empCode, ref DateTime fromDt, ref DateTime toDt, ref int status, bool a7, string a8, string a9)
        {
            fillTimeSheetDef(sheetId);
            fromDt = FromDt; toDt = ToDt; status = IsActive;
            if (mastId == 0) mastId = Convert.ToInt32(Db.Scalar("SELECT SheetMastId FROM TimeSheetMast WHERE Sheet_id = @p0 AND emp_code = @p1", sheetId, empCode) ?? 0);
            var sheet = new DataTable();
            sheet.Columns.Add("MasterId", typeof(int));
            sheet.Columns.Add("MasterName", typeof(string));
            for (var d = fromDt.Date; d <= toDt.Date; d = d.AddDays(1)) sheet.Columns.Add(d.ToString("yyyy-MM-dd"), typeof(decimal)).DefaultValue = 0m;
            foreach (DataRow p in Db.Table("SELECT MasterId, MasterName FROM ProjectMaster WHERE MasterId IN (SELECT MasterId FROM TSEmpProject WHERE emp_code = @p0) "
                + "OR MasterId IN (SELECT ProjId FROM TimeSheetMastList WHERE SheetMastId = @p1) ORDER BY MasterName", empCode, mastId).Rows)
                sheet.Rows.Add(p["MasterId"], p["MasterName"]);
            foreach (DataRow e in Db.Table("SELECT ProjId, EffectiveDt, workHrs FROM TimeSheetMastList WHERE SheetMastId = @p0", mastId).Rows)
            {
                string day = Convert.ToDateTime(e["EffectiveDt"]).ToString("yyyy-MM-dd");
                var row = sheet.Rows.Cast<DataRow>().FirstOrDefault(r => Convert.ToInt32(r["MasterId"]) == Convert.ToInt32(e["ProjId"]));
                if (row != null && sheet.Columns.Contains(day)) row[day] = (decimal)row[day] + Convert.ToDecimal(e["workHrs"]);
            }
            var ds = new DataSet();
            ds.Tables.Add(sheet);
            return ds;
        }

        /// <summary>Binds a sheet's daily entries (of a project and an actual date, when given) to the list.</summary>
        public void getTimeSheetMastList(ref SqlDataSource ds, int mastId, int projId, int empCode, string a5, string actualDate, string fromDt, string toDt, string a9, string a10, string a11, string a12, string a13, string a14)
        {
            string sql = "SELECT p.MasterName, l.EffectiveDt, l.ActualDt, l.FromTime, l.ToTime, l.workHrs, l.TSRemark FROM TimeSheetMastList l INNER JOIN ProjectMaster p ON p.MasterId = l.ProjId "
                + "WHERE l.SheetMastId = @p0 AND l.emp_code = @p1 AND (@p2 = 0 OR l.ProjId = @p2)";
            if (actualDate == "") Bind(ds, provider, sql + " ORDER BY l.ActualDt, l.FromTime", mastId, empCode, projId);
            else Bind(ds, provider, sql + " AND l.ActualDt = @p3 ORDER BY l.ActualDt, l.FromTime", mastId, empCode, projId, Convert.ToDateTime(actualDate).Date);
        }

        /// <summary>Saves the sheet: a new one (mastId 0) is added, an existing one updated. Submitted to the approvers (SubmitToHOD1 1), it enters the time sheet workflow at stage 1, approved at once when auto-approved.</summary>
        public bool SaveTimeSheeetMast(int mastId)
        {
            var db = Db;
            if (SubmitToHOD1 == 1 && TimesheetAutoApproveOnSubmit) AppStatus = "A";
            if (mastId == 0)
            {
                SheetMastId = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(SheetMastId), 0) + 1 FROM TimeSheetMast"));
                db.Exec("INSERT INTO TimeSheetMast (SheetMastId, Sheet_id, emp_code, FromDt, ToDt, AppDate, AppTime, AppStatus, IsEditable, Remark, SubmitToHOD1) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                    SheetMastId, SheetId, emp_code, FromDt, ToDt, AppDate, AppTime, AppStatus, IsEditable, Remark, SubmitToHOD1);
            }
            else if (db.Exec("UPDATE TimeSheetMast SET AppDate = @p0, AppTime = @p1, AppStatus = @p2, IsEditable = @p3, Remark = @p4, SubmitToHOD1 = @p5 WHERE SheetMastId = @p6 AND emp_code = @p7",
                AppDate, AppTime, AppStatus, IsEditable, Remark, SubmitToHOD1, mastId, emp_code) == 0)
                return false;
            if (SubmitToHOD1 == 1)
                db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, @p3, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                    + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1",
                    (int)SpineWorkFlow.WorkFlowRules.Modules.TimeSheet, SheetMastId, emp_code, AppStatus == "A" ? 2 : 0);
            if (SubmitToHOD1 == 1)
                SpineWorkFlow.WorkFlowRules.MailApprovers(provider, SpineWorkFlow.WorkFlowRules.Modules.TimeSheet, SheetMastId, "Time sheet of " + EmpName_WF,
                    EmpName_WF + " (" + EmpTcode_WF + ") has submitted the time sheet from " + GlobalFunctions.FormatDate(FromDt, 6) + " to " + GlobalFunctions.FormatDate(ToDt, 6)
                    + " for approval.\r\nContact: " + EmpEmail_WF + " " + EmpMobile_WF);
            return true;
        }

        /// <summary>Fills ProjectIds with the projects the employee books time on.</summary>
        public void FillTimeSheetProjList()
        {
            ProjectIds = string.Join(",", Db.Table("SELECT MasterId FROM TSEmpProject WHERE emp_code = @p0 ORDER BY MasterId", emp_code).Rows.Cast<DataRow>().Select(r => r[0].ToString()));
        }

        /// <summary>The holidays of the employee's branch (or of all) from fromDt to toDt (Dt).</summary>
        public DataTable getDATypeHoliday(int empCode, DateTime fromDt, DateTime toDt)
        {
            return Db.Table("SELECT h.Dt FROM Holidays h INNER JOIN empinfo e ON e.emp_code = @p0 WHERE (h.br_code IS NULL OR h.br_code = e.br_code) AND h.Dt >= @p1 AND h.Dt <= @p2 ORDER BY h.Dt",
                empCode, fromDt.Date, toDt.Date);
        }

        /// <summary>The id of the employee's department (DeptMaster), 0 for none.</summary>
        public int GetPojectDeptID(int empCode, int a2)
        {
            return Convert.ToInt32(Db.Scalar("SELECT ISNULL(MAX(d.DeptId), 0) FROM DeptMaster d INNER JOIN empinfo e ON e.dept = d.DeptName WHERE e.emp_code = @p0", empCode) ?? 0);
        }

        /// <summary>The values of a group account column (GroupAccNo1..5) among the given projects (of the department, or of all) that match the groups chosen before it, with their remarks; the table is named as the column.</summary>
        public DataSet GetAllGroupAccNoList(string projectIds, string group, string g1, string g2, string g3, string g4, int deptId)
        {
            int n = Convert.ToInt32(group.Substring(group.Length - 1));
            var t = Db.Table("SELECT DISTINCT p.GroupAccNo" + n + " AS GroupAccNo" + n + ", g.Remark FROM ProjectMaster p LEFT JOIN GroupAccMaster g ON g.GroupNo = @p0 AND g.GroupAccNo = p.GroupAccNo" + n
                + " WHERE ISNULL(p.GroupAccNo" + n + ", '') <> '' AND ',' + @p1 + ',' LIKE '%,' + CAST(p.MasterId AS nvarchar(20)) + ',%' AND (@p2 = '' OR p.GroupAccNo1 = @p2) AND (@p3 = '' OR p.GroupAccNo2 = @p3)"
                + " AND (@p4 = '' OR p.GroupAccNo3 = @p4) AND (@p5 = '' OR p.GroupAccNo4 = @p5) AND (@p6 = 0 OR ISNULL(p.DeptId, 0) IN (0, @p6))", n, projectIds ?? "", g1 ?? "", g2 ?? "", g3 ?? "", g4 ?? "", deptId);
            t.TableName = group;
            return t.DataSet;
        }

        /// <summary>The given projects ("1,2,3") with their group accounts.</summary>
        public DataSet GetProjectList(int empCode, string projectIds)
        {
            return Db.Table("SELECT MasterName, MasterId, GroupAccNo1, GroupAccNo2, GroupAccNo3, GroupAccNo4, GroupAccNo5 FROM ProjectMaster WHERE ',' + @p0 + ',' LIKE '%,' + CAST(MasterId AS nvarchar(20)) + ',%' ORDER BY MasterName",
                projectIds ?? "").DataSet;
        }

        /// <summary>Binds the employee's projects matching the chosen group accounts (only active ones when showActive is Y), at most top of them, to the data source.</summary>
        public void getTSEntryProject(ref int status, ref SqlDataSource ds, string a3, string sysTimeMode, string g1, string g2, string g3, string g4, string g5, string showActive, string top, string a12, string a13, string a14, bool a15, string empCode)
        {
            Bind(ds, provider, "SELECT TOP " + Convert.ToInt32(top) + " MasterId, MasterName FROM ProjectMaster WHERE MasterId IN (SELECT MasterId FROM TSEmpProject WHERE emp_code = @p0) AND (@p1 = '' OR GroupAccNo1 = @p1) "
                + "AND (@p2 = '' OR GroupAccNo2 = @p2) AND (@p3 = '' OR GroupAccNo3 = @p3) AND (@p4 = '' OR GroupAccNo4 = @p4) AND (@p5 = '' OR GroupAccNo5 = @p5) AND (@p6 <> 'Y' OR IsActive = 'Y') ORDER BY MasterName",
                Convert.ToInt32(empCode), g1 ?? "", g2 ?? "", g3 ?? "", g4 ?? "", g5 ?? "", showActive ?? "");
            status = 1;
        }

        /// <summary>Whether the employee already has an entry (other than srNo) whose time overlaps fromTime to toTime.</summary>
        public bool CheckIsDuplictaeTSEntry(DateTime fromTime, DateTime toTime, DateTime effectiveDt, DateTime actualDt, int srNo, bool a6, int empCode)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM TimeSheetMastList WHERE emp_code = @p0 AND SrNo <> @p1 AND FromTime < @p2 AND ToTime > @p3", empCode, srNo, toTime, fromTime)) > 0;
        }

        /// <summary>The hours already entered on the sheet SheetMastId for EffectiveDt (of ProjId, or of all projects for 0).</summary>
        public double getTotalWorkHrs()
        {
            return Convert.ToDouble(Db.Scalar("SELECT ISNULL(SUM(workHrs), 0) FROM TimeSheetMastList WHERE SheetMastId = @p0 AND EffectiveDt = @p1 AND (@p2 = 0 OR ProjId = @p2)", SheetMastId, EffectiveDt.Date, ProjId) ?? 0);
        }

        /// <summary>Adds a daily entry to the sheet SheetMastId.</summary>
        public bool saveTimeSheetMastList()
        {
            var db = Db;
            SrNo = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(SrNo), 0) + 1 FROM TimeSheetMastList"));
            object time(DateTime t) => t == DateTime.MinValue ? (object)null : t;
            return db.Exec("INSERT INTO TimeSheetMastList (SrNo, SheetMastId, emp_code, ProjId, EffectiveDt, ActualDt, FromTime, ToTime, workHrs, TSRemark, Invoiceable, ItemVal) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                SrNo, SheetMastId, emp_code, ProjId, EffectiveDt, ActualDt, time(FromTime), time(ToTime), workHrs, TSRemark, (int)Invoiceable, ItemVal) == 1;
        }
    }
}
