using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;
using SpineWorkFlow;

namespace SpineAttendance
{
    /// <summary>Overtime requests (OTReq).</summary>
    public class OT
    {
        readonly string provider;

        public OT(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The approver's list of requests for a report type.</summary>
        public void GetAdminSqlNew(SqlDataSource ds, string reportType, string empCode, bool forMobile)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.OTApproval, "OTReq", "ReqId", reportType, empCode, columns: Columns);
        }

        /// <summary>The employee's own requests of a report type ("In process", "Approved", ...).</summary>
        public void GetEmpSql(ref SqlDataSource ds, int empCode, string reportType)
        {
            WorkFlowRules.ApproverList(ds, provider, WorkFlowRules.Modules.OTApproval, "OTReq", "ReqId", reportType, empCode.ToString(), " AND OTReq.Emp_code = @p4", true, Columns);
            ds.SelectParameters.Add("p4", TypeCode.Int32, empCode.ToString());
        }

        /// <summary>Deletes the employee's (EmpCode) request ReqId with its workflow rows, if it is still in process and editable.</summary>
        public bool DeleteOTRequest()
        {
            if (Db.Exec("DELETE FROM OTReq WHERE ReqId = @p0 AND Emp_code = @p1 AND AppStatus = 'I' AND IsEditable = 'Y'", ReqId, EmpCode) == 0) return false;
            Db.Exec("DELETE FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1", (int)WorkFlowRules.Modules.OTApproval, ReqId);
            return true;
        }

        const string Columns = "OTReq.*, e.emp_t_code, e.emp_name, (SELECT r.Remark FROM LeaveReasons r WHERE r.ReasonId = OTReq.OTCategoryId) AS OTCategory";

        DBCommon Db => new DBCommon(provider);

        /// <summary>The OT categories (LeaveReasons of Type T: ReasonId, Remark).</summary>
        public void FillOTCategory(ref SqlDataSource ds, bool a2)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT ReasonId, Remark FROM LeaveReasons WHERE Type = 'T' ORDER BY Remark";
        }

        /// <summary>The employee's processed attendance of the day with its shift's OT rules; isEditable: a request (in process or approved) exists for the day.</summary>
        public DataTable getAttendanceDetails(int empCode, DateTime date, ref bool isEditable)
        {
            isEditable = Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM OTReq WHERE Emp_code = @p0 AND ReqDt = @p1 AND AppStatus IN ('I', 'A')", empCode, date.Date)) > 0;
            return Db.Table("SELECT s.ShiftCode, s.ShiftInTime, s.ShiftOutTime, a.InTime, a.OutTime, a.TotHrs, a.OtHrs, a.DAType1, a.DAType2, a.LateHrs, a.EarlyHrs, s.OTType, s.MinInOTHrs, s.MinOutOTHrs, "
                + "s.IncludeinOT, s.OtApprov, s.InOtApprov, s.OutOTApprov, a.EarlyHrs AS LateHours FROM AttenDaily a INNER JOIN ShiftMast s ON s.ShiftId = a.ShiftId WHERE a.emp_code = @p0 AND a.Dt = @p1", empCode, date.Date);
        }

        static double Val(string v) => double.TryParse(v, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out double d) ? d : 0;

        /// <summary>The OT hours that count: none for a shift without OT (N), nor under the minimum unless the shift includes them (IncludeinOT Y).</summary>
        public static string GetFinalOTHrs(string otType, string hrs, string minHrs, string includeInOT)
        {
            return otType == "N" || (includeInOT != "Y" && Val(hrs) < Val(minHrs)) ? "0" : hrs;
        }

        // The sum (h.mm) of the employee's claimed OT (approved: the approved hours) and CO+ hours from a date on, before another.
        double[] Totals(int empCode, DateTime from, DateTime to)
        {
            double ot = 0, co = 0;
            foreach (DataRow r in Db.Table("SELECT CASE WHEN AppStatus = 'A' THEN AprOTHrs ELSE OTHrsByEMP END AS OT, CASE WHEN AppStatus = 'A' THEN COPlusHrsHOD ELSE COPlusHrsEmp END AS CO "
                + "FROM OTReq WHERE Emp_code = @p0 AND ReqDt >= @p1 AND ReqDt < @p2 AND AppStatus IN ('I', 'A')", empCode, from, to).Rows)
            {
                ot = General.AddOTHrs(ot, Val(Convert.ToString(r["OT"], System.Globalization.CultureInfo.InvariantCulture)));
                co = General.AddOTHrs(co, Val(Convert.ToString(r["CO"], System.Globalization.CultureInfo.InvariantCulture)));
            }
            return new[] { ot, co };
        }

        /// <summary>The month's OT and CO+ hours of the employee: TotalOT, TotalCO, Converted (approved CO+), Remaining (CO+ in process).</summary>
        public DataTable ShowTotalOT_COHrs(DateTime date, int empCode)
        {
            var from = new DateTime(date.Year, date.Month, 1);
            var all = Totals(empCode, from, from.AddMonths(1));
            object converted = Db.Scalar("SELECT SUM(COPlusHrsHOD) FROM OTReq WHERE Emp_code = @p0 AND ReqDt >= @p1 AND ReqDt < @p2 AND AppStatus = 'A'", empCode, from, from.AddMonths(1));
            var t = new DataTable();
            foreach (var c in new[] { "TotalOT", "TotalCO", "Converted", "Remaining" }) t.Columns.Add(c, typeof(double));
            double conv = converted is DBNull || converted == null ? 0 : Convert.ToDouble(converted);
            t.Rows.Add(all[0], all[1], conv, Math.Max(0, all[1] - conv));
            return t;
        }

        /// <summary>msg gets the reason when the hours would take the employee's OT of the date's quarter (from April) over its cap; it stays as given otherwise.</summary>
        public void ValidateOTQuaterlyBases(int empCode, DateTime date, double hrs, double q1, double q2, double q3, double q4, ref string msg, bool a9)
        {
            int q = (date.Month + 8) % 12 / 3;
            var from = new DateTime(date.Year, date.Month, 1).AddMonths(-((date.Month + 8) % 12 % 3));
            double cap = new[] { q1, q2, q3, q4 }[q];
            double total = General.AddOTHrs(Totals(empCode, from, from.AddMonths(3))[0], hrs);
            if (cap > 0 && total > cap) msg = "* OT hours of the quarter (" + total.ToString("0.00") + ") can not exceed " + cap.ToString("0.00") + " hours.";
        }

        /// <summary>The approver's requests already acted on (ReqId), rejected ones left out when avoidRejected.</summary>
        public DataSet DataEditable(int empCode, bool a2, bool avoidRejected)
        {
            return Db.Table("SELECT DISTINCT OTReq.ReqId FROM OTReq INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = @p2 AND w.App_ID = OTReq.ReqId AND w.emp_code = OTReq.Emp_code "
                + "WHERE OTReq.IsEditable = 'N' AND (w.Apr_Emp_Code = @p0 OR w.Apr_Emp_Code_Actual = @p0) AND (@p1 = 0 OR OTReq.AppStatus <> 'R')", empCode, avoidRejected ? 1 : 0, (int)WorkFlowRules.Modules.OTApproval).DataSet;
        }

        public int ReqId { get; set; }
        public DateTime App_date { get; set; }
        public int EmpCode { get; set; }
        public int hod_empCode { get; set; }
        public string AppStatus { get; set; } = "";
        public string IsEditable { get; set; } = "";
        public string Remark { get; set; } = "";
        public double InOTHrsActual { get; set; }
        public double OutOTHrsActual { get; set; }
        public double OTHrsActual { get; set; }
        public double InOTHrsByEMP { get; set; }
        public double OutOTHrsByEMP { get; set; }
        public double OTHrsByEMP { get; set; }
        public double InOTHrsByHOD { get; set; }
        public double OutOTHrsByHOD { get; set; }
        public double OtHrsByHOD { get; set; }
        public double AprInOTHrs { get; set; }
        public double AprOutOTHrs { get; set; }
        public double AprOTHrs { get; set; }
        public string Appr_Remark { get; set; } = "";
        public DateTime ReqDt { get; set; }
        public int? OTCategoryId { get; set; }
        public double COPlusHrsEmp { get; set; }
        public double COPlusHrsHOD { get; set; }
        public string AccessPageName { get; set; } = "";
        public int ActionEmpcode { get; set; }
        public string ActionEmpRole { get; set; } = "";
        public DateTime ActionDateTime { get; set; }
        public string DocName { get; set; } = "";
        public int FinalApproverEmpCode { get; set; }
        public int ActualApproverCode { get; set; }
        public bool IsCallfromMobile { get; set; }

        /// <summary>Saves the request. A new one (ReqId 0) takes the day's shift and times and enters the OT workflow at stage 1. An approver's decision (A, R) closes
        /// the pending stage (false when none awaits) and, approved with a further stage, opens it and stays in process; a final approval sets the approved hours.
        /// A head's forwarding (I) keeps his adjusted hours.</summary>
        public bool SaveOTApproval(bool a1, bool a2, bool a3)
        {
            var db = Db;
            const int module = (int)WorkFlowRules.Modules.OTApproval;
            if (ReqId == 0)
            {
                ReqId = Convert.ToInt32(db.Scalar("SELECT ISNULL(MAX(ReqId), 0) + 1 FROM OTReq"));
                db.Exec("INSERT INTO OTReq (ReqId, Emp_code, dt, ReqDt, ShiftCode, ShiftInTime, ShiftOutTime, InTime, OutTime, hod_empCode, AppStatus, IsEditable, Remark, OTCategoryId, DocName, "
                    + "InOTHrsActual, OutOTHrsActual, OTHrsActual, InOTHrsByEMP, OutOTHrsByEMP, OTHrsByEMP, InOTHrsByHOD, OutOTHrsByHOD, OTHrsByHOD, AprInOTHrs, AprOutOTHrs, AprOTHrs, COPlusHrsEmp, COPlusHrsHOD) "
                    + "SELECT @p0, @p1, @p2, @p3, s.ShiftCode, s.ShiftInTime, s.ShiftOutTime, a.InTime, a.OutTime, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, 0, 0, 0, 0, 0, 0, @p16, 0 "
                    + "FROM AttenDaily a INNER JOIN ShiftMast s ON s.ShiftId = a.ShiftId WHERE a.emp_code = @p1 AND a.Dt = @p3",
                    ReqId, EmpCode, App_date, ReqDt.Date, hod_empCode, AppStatus, IsEditable, Remark, OTCategoryId, DocName, InOTHrsActual, OutOTHrsActual, OTHrsActual, InOTHrsByEMP, OutOTHrsByEMP, OTHrsByEMP, COPlusHrsEmp);
                db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                    + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1", module, ReqId, EmpCode);
                return true;
            }
            if (AppStatus == "A" || AppStatus == "R")
            {
                if (db.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 WHERE App_ID = @p4 AND WorkModule_ID = @p5 AND Action_ID = 0",
                    AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ActualApproverCode == 0 ? FinalApproverEmpCode : ActualApproverCode, Appr_Remark, ReqId, module) == 0)
                    return false;
                if (AppStatus == "A" && db.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                    + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                    + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, ReqId, EmpCode) > 0)
                    AppStatus = "I";
                if (AppStatus == "A")
                {
                    AprInOTHrs = InOTHrsByHOD;
                    AprOutOTHrs = OutOTHrsByHOD;
                    AprOTHrs = OtHrsByHOD;
                }
            }
            db.Exec("UPDATE OTReq SET hod_empCode = @p0, AppStatus = @p1, IsEditable = @p2, Apr_Rmrk = @p3, InOTHrsByHOD = @p4, OutOTHrsByHOD = @p5, OTHrsByHOD = @p6, AprInOTHrs = @p7, AprOutOTHrs = @p8, "
                + "AprOTHrs = @p9, COPlusHrsHOD = @p10, OTCategoryId = ISNULL(@p11, OTCategoryId) WHERE ReqId = @p12",
                hod_empCode, AppStatus, IsEditable, Appr_Remark, InOTHrsByHOD, OutOTHrsByHOD, OtHrsByHOD, AprInOTHrs, AprOutOTHrs, AprOTHrs, COPlusHrsHOD, OTCategoryId, ReqId);
            return true;
        }
    }
}
