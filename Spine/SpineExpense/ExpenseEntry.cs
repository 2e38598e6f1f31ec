using System;
using System.Data;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineWorkFlow;
using SpineDBCommon.Interface;

namespace SpineExpense
{
    /// <summary>Expense claims (TravelExpenseMast); the approver lists are the piece in 048_SpineExpense/src/ExpenseEntry.cs.</summary>
    public partial class ExpenseEntry
    {
        readonly DBCommon objDB;
        readonly string mProvider;

        public ExpenseEntry(string provider)
        {
            objDB = new DBCommon(provider);
            mProvider = GlobalFunctions.ServerDecodeData(provider);
        }

        public int VouchNo { get; set; }
        public int EmpCode { get; set; }
        public double TotAppAmt { get; set; }
        public double TotApproveAmt { get; set; }
        public double TotDissallowAmt { get; set; }
        public int FinalApproverEmpCode { get; set; }
        public int ActualApproverCode { get; set; }
        public string ApproverRemark { get; set; } = "";
        /// <summary>The approver's decision: A approve, R reject.</summary>
        public string AppStatus { get; set; } = "";
        public string ApproverEmail { get; set; } = "";
        public string ApproverMobile { get; set; } = "";
        public string ApproverTCode { get; set; } = "";
        public string ApproverName { get; set; } = "";
        public int ExpenseCityID { get; set; }
        public int ExpenseCityTypeID { get; set; }
        public string ExpenseCityName { get; set; } = "";
        public int TravelTypeID { get; set; }
        public string TravelType { get; set; } = "";
        public bool CallFrmMobileApp { get; set; }
        public bool CallFrmMobileAppHOD { get; set; }
        /// <summary>The voucher's lines as decided (SerialNo, ApproveAmt, DisApproveAmt).</summary>
        public DataTable dtMobExpenseDetails { get; set; }
        public string isAllowAddAmt { get; set; } = "";

        /// <summary>The employee's vouchers whose workflow is at the status (In Process, Approved, Rejected, Lapsed) at its last stage.</summary>
        public void ExpenseMasterView(ref SqlDataSource ds, int empCode, string status, bool a3, string a4, string a5, string a6, string a7)
        {
            int action = status == "Approved" ? 2 : status == "Rejected" ? 3 : status == "Lapsed" ? 4 : 0;
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            ds.SelectCommand = "SELECT m.VouchNo, m.Emp_code, m.TotApproveAmt, m.TotDissallowAmt, m.AppDate, m.TotAppAmt, m.ExpFromDate, m.ExpToDate, g.GroupName, m.TravelReqId, r.TravelLocation, m.Narrration "
                + "FROM TravelExpenseMast m INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = @p0 AND w.App_ID = m.VouchNo AND w.emp_code = m.Emp_code "
                + "AND w.w_Stage = (SELECT MAX(x.w_Stage) FROM WorkFlow_Log x WHERE x.WorkModule_ID = @p0 AND x.App_ID = m.VouchNo) "
                + "LEFT JOIN EmpGroup g ON g.GroupId = m.GroupId LEFT JOIN TravelReq r ON r.TravelReqId = m.TravelReqId WHERE m.Emp_code = @p1 AND w.Action_ID = @p2 ORDER BY m.AppDate DESC, m.VouchNo DESC";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, ((int)WorkFlowRules.Modules.Expense).ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p2", TypeCode.Int32, action.ToString());
        }

        /// <summary>The voucher's lines with their expense head, city type and employee.</summary>
        public DataTable ExpenseEntryDetails(int vouchNo, int mode) => objDB.Table("SELECT t.*, e.ExpenseName, ISNULL(c.CityTypeID, 0) AS CityTypeID, m.Emp_code AS emp_code, "
            + "CASE WHEN l.ExpenseID IS NULL THEN '0' ELSE '1' END AS AllowAddAmt FROM TravelExpenseTrans t INNER JOIN TravelExpenseMast m ON m.VouchNo = t.VouchNo "
            + "LEFT JOIN ExpenseMaster e ON e.ExpenseID = t.ExpenseID LEFT JOIN ExpenseCityMaster c ON c.CityID = t.CityID LEFT JOIN ExpenseLimit l ON l.ExpenseID = t.ExpenseID "
            + "WHERE t.VouchNo = @p0 ORDER BY t.ExpenseDt, t.SerialNo", vouchNo);

        /// <summary>Binds the travel types (TravelType, TravelTypeID).</summary>
        public void GetTravelTypeMasterList(ref SqlDataSource ds)
        {
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            ds.SelectCommand = "SELECT traveltype AS TravelType, traveltypeid AS TravelTypeID FROM TravelTypeMaster ORDER BY traveltype";
        }

        /// <summary>The expense cities (CityName, CityID).</summary>
        public DataSet GetMobExpenseCityList() => objDB.Table("SELECT CityName, CityID FROM ExpenseCityMaster ORDER BY CityName").DataSet;

        public void GetTravelTypeMasterDetails(int travelTypeId)
        {
            TravelTypeID = travelTypeId;
            TravelType = Convert.ToString(objDB.Scalar("SELECT traveltype FROM TravelTypeMaster WHERE traveltypeid = @p0", travelTypeId));
        }

        public void GetExpenseCityMasterDetails(int cityId)
        {
            ExpenseCityID = cityId;
            ExpenseCityName = Convert.ToString(objDB.Scalar("SELECT CityName FROM ExpenseCityMaster WHERE CityID = @p0", cityId));
        }

        public void GetExpenseCityTypeDetails(int cityId) =>
            ExpenseCityTypeID = Convert.ToInt32(objDB.Scalar("SELECT CityTypeID FROM ExpenseCityMaster WHERE CityID = @p0", cityId) ?? 0);

        /// <summary>The head's limits (DailyAmt, MonthlyAmt, YearlyAmt); the amounts already approved on other vouchers on the day, in the month and the year of expDate (Day/Month/Year, amount); the period's approved lines.</summary>
        public DataSet GetExpenseLimits(int empCode, int expenseId, DateTime fromDate, DateTime expDate, int cityTypeId, int travelTypeId, out string chkCutoff)
        {
            chkCutoff = "0";
            var ds = new DataSet();
            ds.Tables.Add(objDB.Table("SELECT DailyAmt, MonthlyAmt, YearlyAmt FROM ExpenseLimit WHERE ExpenseID = @p0", expenseId).Copy());
            const string approved = "FROM TravelExpenseTrans t INNER JOIN TravelExpenseMast m ON m.VouchNo = t.VouchNo WHERE m.Emp_code = @p0 AND t.ExpenseID = @p1 "
                + "AND NOT EXISTS (SELECT 1 FROM WorkFlow_Log w WHERE w.WorkModule_ID = 6 AND w.App_ID = m.VouchNo AND w.Action_ID <> 2)";
            ds.Tables.Add(objDB.Table("SELECT 'Day', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + approved + " AND t.ExpenseDt = @p2 "
                + "UNION ALL SELECT 'Month', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + approved + " AND t.ExpenseDt BETWEEN @p3 AND @p4 "
                + "UNION ALL SELECT 'Year', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + approved + " AND t.ExpenseDt BETWEEN @p5 AND @p6",
                empCode, expenseId, expDate.Date, new DateTime(expDate.Year, expDate.Month, 1), new DateTime(expDate.Year, expDate.Month, 1).AddMonths(1).AddDays(-1),
                new DateTime(expDate.Year, 1, 1), new DateTime(expDate.Year, 12, 31)).Copy());
            ds.Tables.Add(objDB.Table("SELECT t.ExpenseDt, t.ApproveAmt " + approved + " AND t.ExpenseDt BETWEEN @p2 AND @p3", empCode, expenseId, fromDate.Date, expDate.Date).Copy());
            return ds;
        }

        public void ResetFields()
        {
            VouchNo = EmpCode = FinalApproverEmpCode = ActualApproverCode = ExpenseCityID = ExpenseCityTypeID = TravelTypeID = 0;
            TotAppAmt = TotApproveAmt = TotDissallowAmt = 0;
            ApproverRemark = AppStatus = "";
            dtMobExpenseDetails = null;
        }

        /// <summary>Loads the voucher's head: its number, employee and amounts.</summary>
        public void Callfill_TRavelExpenseEntry(int vouchNo)
        {
            var t = objDB.Table("SELECT VouchNo, Emp_code, TotAppAmt FROM TravelExpenseMast WHERE VouchNo = @p0", vouchNo);
            if (t.Rows.Count == 0) return;
            VouchNo = vouchNo;
            EmpCode = Convert.ToInt32(t.Rows[0]["Emp_code"]);
            TotAppAmt = Convert.ToDouble(t.Rows[0]["TotAppAmt"]);
        }

        /// <summary>The approver's decision on the voucher (isSubmitHOD "Yes"): its lines' approved and rejected amounts, its totals and remark; its pending workflow stage
        /// closes approved (2) or rejected (3), and an approval opens the employee's next stage where the rule has one. False when no stage awaits a decision.</summary>
        public bool SaveTravelExpense(int vouchNo, string isSubmitHOD, bool isLapsed, bool a4)
        {
            int module = (int)WorkFlowRules.Modules.Expense;
            if (objDB.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 WHERE WorkModule_ID = @p4 AND App_ID = @p5 AND Action_ID = 0",
                AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ActualApproverCode == 0 ? FinalApproverEmpCode : ActualApproverCode, ApproverRemark, module, vouchNo) == 0)
                return false;
            foreach (DataRow r in dtMobExpenseDetails.Rows)
                objDB.Exec("UPDATE TravelExpenseTrans SET ApproveAmt = @p0, DisApproveAmt = @p1 WHERE VouchNo = @p2 AND SerialNo = @p3", r["ApproveAmt"], r["DisApproveAmt"], vouchNo, r["SerialNo"]);
            objDB.Exec("UPDATE TravelExpenseMast SET TotApproveAmt = @p0, TotDissallowAmt = @p1, ApproverRemark = @p2 WHERE VouchNo = @p3", TotApproveAmt, TotDissallowAmt, ApproverRemark, vouchNo);
            if (AppStatus == "A")
                objDB.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                    + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                    + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, vouchNo, EmpCode);
            return true;
        }
    }
}
