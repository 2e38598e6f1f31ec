using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineWorkFlow
{
    /// <summary>Approval workflow of the modules: WorkFlow_Log holds one row per application and stage (Action_ID 0 in process, 2 approved, 3 rejected, 4 lapsed).</summary>
    public class WorkFlowRules
    {
        readonly string provider;

        public WorkFlowRules(string provider)
        {
            this.provider = provider;
        }

        /// <summary>WorkFlow_Log.WorkModule_ID of each module.</summary>
        public enum Modules
        {
            Leave = 1, Training = 2, OD = 3, COPlus = 4, Swipe = 5, Expense = 6, TravelRequest = 7,
            ShortTimeOff = 8, OTApproval = 9, mdlShiftChange = 10, MIOReq = 11, SwipeRequest = Swipe, cOtApprov = OTApproval, TimeSheet = 12, Expenses = Expense
        }

        /// <summary>The approver's rows: pending ones where he is among the available approvers, acted ones that he (or his stand-in) acted on.</summary>
        const string Mine = "((w.Action_ID = 0 AND w.AvlbApproverList LIKE @p2) OR (w.Action_ID IN (2, 3, 4) AND (w.Apr_Emp_Code = @p1 OR w.Apr_Emp_Code_Actual = @p1)))";

        /// <summary>The approver's counts of a module: In Process, Approved, Rejected, Lapsed.</summary>
        public DataSet GetApproverCountList(int module, int empCode)
        {
            return new DBCommon(provider).Table("SELECT SUM(CASE WHEN w.Action_ID = 0 THEN 1 ELSE 0 END) AS [In Process], SUM(CASE WHEN w.Action_ID = 2 THEN 1 ELSE 0 END) AS Approved, "
                + "SUM(CASE WHEN w.Action_ID = 3 THEN 1 ELSE 0 END) AS Rejected, SUM(CASE WHEN w.Action_ID = 4 THEN 1 ELSE 0 END) AS Lapsed FROM WorkFlow_Log w WHERE w.WorkModule_ID = @p0 AND " + Mine,
                module, empCode, "%," + empCode + ",%").DataSet;
        }

        /// <summary>The modules (ModuleID) in whose workflow the employee is a primary approver at some stage.</summary>
        public DataSet IsApproverInWorkflowPrimary(int empCode)
        {
            return new DBCommon(provider).Table("SELECT DISTINCT m.ModuleID FROM WorkflowEmpinfo we INNER JOIN WorkFlow_Rule r ON r.Apr_level_Id = we.apr_level_id "
                + "INNER JOIN WorkFlow_Module m ON m.WorkModule_ID = r.WorkModule_ID WHERE we.Apr_Emp_Code = @p0", empCode).DataSet;
        }

        /// <summary>The last stage of a module's approval rule (0: no rule); the application follows its module's rule.</summary>
        public int GetMaxStage(int module, int appId)
        {
            object n = new DBCommon(provider).Scalar("SELECT MAX(w_Stage) FROM WorkFlow_Rule WHERE WorkModule_ID = @p0", module);
            return n is DBNull || n == null ? 0 : Convert.ToInt32(n);
        }

        /// <summary>Whether the employee has an approver at the level of every stage of the module's rule up to maxStage.</summary>
        public bool ValidateApplicationApproverCheck(int empCode, int module, int maxStage)
        {
            return Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM WorkFlow_Rule r WHERE r.WorkModule_ID = @p0 AND r.w_Stage <= @p1 "
                + "AND NOT EXISTS (SELECT 1 FROM WorkflowEmpinfo we WHERE we.emp_code = @p2 AND we.apr_level_id = r.Apr_level_Id)", module, maxStage, empCode)) == 0;
        }

        /// <summary>Binds the approver's list of a module's applications (table with Emp_code and its key) to the data source; the report type picks the status, History gives all; anyApprover drops the approver condition (HR) and lists an application once, by its latest stage; columns replace the table's and the employee's.</summary>
        internal static void ApproverList(SqlDataSource ds, string provider, Modules module, string table, string key, string reportType, string empCode, string where = "", bool anyApprover = false, string columns = null)
        {
            string r = (reportType ?? "").ToLower();
            int action = r.StartsWith("recent") || r.StartsWith("in ") ? 0 : r.StartsWith("approved") ? 2 : r.StartsWith("rejected") ? 3 : r.StartsWith("lapsed") ? 4 : -1;
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT " + (columns ?? table + ".*, e.emp_t_code, e.emp_name") + ", w.Action_ID, w.Feedback_Apr FROM " + table + " INNER JOIN empinfo e ON e.emp_code = " + table + ".Emp_code "
                + "INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = @p0 AND w.App_ID = " + table + "." + key + " AND w.emp_code = " + table + ".Emp_code WHERE " + (anyApprover ? "w.Action_ID IN (0, 2, 3, 4) "
                + "AND NOT EXISTS (SELECT 1 FROM WorkFlow_Log n WHERE n.WorkModule_ID = w.WorkModule_ID AND n.App_ID = w.App_ID AND n.emp_code = w.emp_code AND n.w_Stage > w.w_Stage)" : Mine)
                + " AND (@p3 < 0 OR w.Action_ID = @p3)" + where + " ORDER BY " + table + "." + key + " DESC";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, ((int)module).ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, empCode);
            ds.SelectParameters.Add("p2", TypeCode.String, "%," + empCode + ",%");
            ds.SelectParameters.Add("p3", TypeCode.Int32, action.ToString());
        }

        /// <summary>Whether the employee has an approver at some stage of the module's rule.</summary>
        public bool ValidateWorkflow(int module, int empCode) => Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM WorkFlow_Rule r "
            + "INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p1 WHERE r.WorkModule_ID = @p0", module, empCode)) > 0;

        /// <summary>Whether approver is the employee's approver at the module's last stage maxStage.</summary>
        public bool ValidateFinalApplication(int empCode, int module, int maxStage, int approver) => Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM WorkFlow_Rule r "
            + "INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p0 WHERE r.WorkModule_ID = @p1 AND r.w_Stage = @p2 AND we.Apr_Emp_Code = @p3", empCode, module, maxStage, approver)) > 0;

        public bool ValidateWorkflow(Modules module, int empCode) => ValidateWorkflow((int)module, empCode);

        public bool ValidateWorkflowRule(Modules module) => ValidateWorkflowRule((int)module);

        /// <summary>Binds the workflow modules (WorkModule_Name, WorkModule_ID) to the data source.</summary>
        public static void WorkModule_Mast(ref int mCol, ref SqlDataSource ds, string provider)
        {
            ds.ConnectionString = GlobalFunctions.ServerDecodeData(provider);
            ds.ProviderName = "System.Data.SqlClient";
            ds.SelectCommand = "SELECT WorkModule_Name, WorkModule_ID FROM WorkFlow_Module ORDER BY WorkModule_Name";
        }

        /// <summary>Whether the module has an approval rule.</summary>
        public bool ValidateWorkflowRule(int module) => Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM WorkFlow_Rule WHERE WorkModule_ID = @p0", module)) > 0;

        /// <summary>Mails the approvers awaited on the application's pending stage, from the company's admin address (as leave applications do).</summary>
        public static void MailApprovers(string provider, Modules module, int appId, string subject, string body)
        {
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.WebUserSetup();
            foreach (DataRow r in new DBCommon(provider).Table("SELECT e.EmailAdd FROM WorkFlow_Log w INNER JOIN empinfo e ON w.AvlbApproverList LIKE '%,' + CAST(e.emp_code AS nvarchar(20)) + ',%' "
                + "WHERE w.App_ID = @p0 AND w.WorkModule_ID = @p1 AND w.Action_ID = 0 AND e.EmailAdd <> ''", appId, (int)module).Rows)
                GlobalFunctions.SendEMail(setup.AdminEmailAdd, Convert.ToString(r[0]), subject, body, false);
        }
    }
}
