/*
 * Keeps expense claims and moves them through their approval workflow. An employee's lines are
 * first stored unclaimed in TravelExpenseTrans with VouchNo 0. SaveTravelExpense with voucher 0
 * reaches SubmitVoucher, which creates the TravelExpenseMast row, moves the selected lines onto it
 * and opens workflow stage 1 in WorkFlow_Log. Later calls with a voucher number record an
 * approver's decision and may open the next stage. The instance's properties carry the voucher,
 * employee, approver and line data between calls, so they must be set before a save runs.
 */
using System;
using System.Data;
using System.Linq;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineWorkFlow;
using SpineDBCommon.Interface;

namespace SpineExpense
{
    /// <summary>Expense claims (TravelExpenseMast); the approver lists are the piece in ExpenseEntry.ApproverLists.cs.</summary>
    public partial class ExpenseEntry
    {
        readonly DBCommon objDB;
        /// <summary>
        /// Holds the decoded provider, which the SqlDataSource binders use as their connection
        /// string; objDB receives the provider exactly as passed.
        /// </summary>
        readonly string mProvider;

        public ExpenseEntry(string provider)
        {
            objDB = new DBCommon(provider);
            mProvider = GlobalFunctions.ServerDecodeData(provider);
        }

        /// <summary>
        /// VouchNo 0 tells SaveTravelExpense to submit a new voucher; SubmitVoucher then sets it to
        /// the new number.
        /// </summary>
        public int VouchNo { get; set; }
        public int EmpCode { get; set; }
        /// <summary>
        /// TotAppAmt is the claimed total; TotApproveAmt and TotDissallowAmt are written as given
        /// at submission and again when the decision is saved.
        /// </summary>
        public double TotAppAmt { get; set; }
        public double TotApproveAmt { get; set; }
        public double TotDissallowAmt { get; set; }
        /// <summary>
        /// Stored as Apr_Emp_Code of the closed stage; ActualApproverCode 0 falls back to this code
        /// for Apr_Emp_Code_Actual.
        /// </summary>
        public int FinalApproverEmpCode { get; set; }
        public int ActualApproverCode { get; set; }
        public string ApproverRemark { get; set; } = "";
        /// <summary>The approver's decision: A approve, R reject.</summary>
        public string AppStatus { get; set; } = "";
        public string ApproverEmail { get; set; } = "";
        public string ApproverMobile { get; set; } = "";
        public string ApproverTCode { get; set; } = "";
        public string ApproverName { get; set; } = "";
        /// <summary>
        /// The city is loaded by GetExpenseCityMasterDetails; ExpenseCityID also becomes the CityID
        /// of new unclaimed lines and of every line moved onto a submitted voucher.
        /// </summary>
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
            // Maps the status to the workflow Action_ID: "Approved" 2, "Rejected" 3, "Lapsed" 4.
            // Any other text, "In Process" included, gives 0, the pending action.
            int action = status == "Approved" ? 2 : status == "Rejected" ? 3 : status == "Lapsed" ? 4 : 0;
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            // Only the log row of the voucher's highest w_Stage is joined. For example, a voucher
            // whose stage 1 is approved (2) and whose stage 2 is pending (0) is listed as in
            // process, not approved. A voucher with no log rows is not listed.
            ds.SelectCommand = "SELECT m.VouchNo, m.Emp_code, m.TotApproveAmt, m.TotDissallowAmt, m.AppDate, m.TotAppAmt, m.ExpFromDate, m.ExpToDate, g.GroupName, m.TravelReqId, r.TravelLocation, m.Narrration "
                + "FROM TravelExpenseMast m INNER JOIN WorkFlow_Log w ON w.WorkModule_ID = @p0 AND w.App_ID = m.VouchNo AND w.emp_code = m.Emp_code "
                + "AND w.w_Stage = (SELECT MAX(x.w_Stage) FROM WorkFlow_Log x WHERE x.WorkModule_ID = @p0 AND x.App_ID = m.VouchNo) "
                + "LEFT JOIN EmpGroup g ON g.GroupId = m.GroupId LEFT JOIN TravelReq r ON r.TravelReqId = m.TravelReqId WHERE m.Emp_code = @p1 AND w.Action_ID = @p2 ORDER BY m.AppDate DESC, m.VouchNo DESC";
            // The data source can be bound more than once, so the parameters are cleared first;
            // otherwise Add would leave duplicate p0–p2 entries.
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
            // Convert.ToString turns a null or DBNull result into an empty name when the id has no
            // row.
            TravelTypeID = travelTypeId;
            TravelType = Convert.ToString(objDB.Scalar("SELECT traveltype FROM TravelTypeMaster WHERE traveltypeid = @p0", travelTypeId));
        }

        public void GetExpenseCityMasterDetails(int cityId)
        {
            ExpenseCityID = cityId;
            ExpenseCityName = Convert.ToString(objDB.Scalar("SELECT CityName FROM ExpenseCityMaster WHERE CityID = @p0", cityId));
            // The ?? 0 gives city type 0 when the scalar comes back null.
            ExpenseCityTypeID = Convert.ToInt32(objDB.Scalar("SELECT CityTypeID FROM ExpenseCityMaster WHERE CityID = @p0", cityId) ?? 0);
        }

        /// <summary>
        /// Sets only the city type, leaving ExpenseCityID and ExpenseCityName as they were.
        /// </summary>
        public void GetExpenseCityTypeDetails(int cityId) =>
            ExpenseCityTypeID = Convert.ToInt32(objDB.Scalar("SELECT CityTypeID FROM ExpenseCityMaster WHERE CityID = @p0", cityId) ?? 0);

        /// <summary>The head's limits (DailyAmt, MonthlyAmt, YearlyAmt); the amounts already approved on the employee's vouchers on the day, in the month and the year of expDate (Day/Month/Year, amount);
        /// in the same shape, the amounts still pending: his unclaimed lines and the lines of his vouchers in process.</summary>
        public DataSet GetExpenseLimits(int empCode, int expenseId, DateTime fromDate, DateTime expDate, int cityTypeId, int travelTypeId, out string chkCutoff)
        {
            // chkCutoff is set to "0" before anything else, and no path below changes it.
            chkCutoff = "0";
            var ds = new DataSet();
            // Names each table so that callers read T1, T2 and T3 by name. Each result is passed
            // through Copy() first, because ds.Tables.Add refuses a table that already belongs to
            // another DataSet, and GetMobExpenseCityList shows that objDB.Table results can carry
            // one.
            void Add(DataTable t, string n) { t.TableName = n; ds.Tables.Add(t); }
            Add(objDB.Table("SELECT DailyAmt, MonthlyAmt, YearlyAmt, AllowAddAmt FROM ExpenseLimit WHERE ExpenseID = @p0", expenseId).Copy(), "T1");
            // One query returns three rows in order: Day, Month and Year. Each sums ApproveAmt
            // times ConvRate (1 when null), and ISNULL makes an empty sum 0. The month's end is
            // its first day plus one month minus one day; for a 30-day month that gives the 30th.
            // The year runs from 1 January to 31 December.
            DataTable Sums(string lines) => objDB.Table("SELECT 'Day', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + lines + " AND t.ExpenseDt = @p2 "
                + "UNION ALL SELECT 'Month', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + lines + " AND t.ExpenseDt BETWEEN @p3 AND @p4 "
                + "UNION ALL SELECT 'Year', ISNULL(SUM(t.ApproveAmt * ISNULL(t.ConvRate, 1)), 0) " + lines + " AND t.ExpenseDt BETWEEN @p5 AND @p6",
                empCode, expenseId, expDate.Date, new DateTime(expDate.Year, expDate.Month, 1), new DateTime(expDate.Year, expDate.Month, 1).AddMonths(1).AddDays(-1),
                new DateTime(expDate.Year, 1, 1), new DateTime(expDate.Year, 12, 31)).Copy();
            // Unclaimed lines (VouchNo 0) find no master row in the LEFT JOIN, so m.Emp_code is
            // null and the employee who entered the line is matched instead.
            const string lines = "FROM TravelExpenseTrans t LEFT JOIN TravelExpenseMast m ON m.VouchNo = t.VouchNo WHERE ISNULL(m.Emp_code, t.EntryEmpCode) = @p0 AND t.ExpenseID = @p1 ";
            // T2 holds claimed lines whose voucher has no log row other than approved (2). Any
            // pending, rejected or lapsed stage excludes the voucher, and a voucher with no log
            // rows at all still counts.
            Add(Sums(lines + "AND t.VouchNo <> 0 AND NOT EXISTS (SELECT 1 FROM WorkFlow_Log w WHERE w.WorkModule_ID = 6 AND w.App_ID = m.VouchNo AND w.Action_ID <> 2)"), "T2");
            // T3 holds unclaimed lines and lines of vouchers with any pending stage, for example
            // stage 1 approved and stage 2 waiting. Unclaimed lines count at their claimed amount,
            // because SaveMobTravelExpenseTrans writes the claimed amount into ApproveAmt.
            Add(Sums(lines + "AND (t.VouchNo = 0 OR EXISTS (SELECT 1 FROM WorkFlow_Log w WHERE w.WorkModule_ID = 6 AND w.App_ID = t.VouchNo AND w.Action_ID = 0))"), "T3");
            return ds;
        }

        public void ResetFields()
        {
            // Clears the voucher, decision and city ids between uses of one instance. Names,
            // approver contact fields and line-entry properties keep their values.
            VouchNo = EmpCode = FinalApproverEmpCode = ActualApproverCode = ExpenseCityID = ExpenseCityTypeID = TravelTypeID = 0;
            TotAppAmt = TotApproveAmt = TotDissallowAmt = 0;
            ApproverRemark = AppStatus = "";
            // SaveTravelExpense and SubmitVoucher both iterate this table, so it must be set again
            // before either of them runs.
            dtMobExpenseDetails = null;
        }

        /// <summary>Loads the voucher's head: its number, employee and amounts.</summary>
        public void Callfill_TRavelExpenseEntry(int vouchNo)
        {
            var t = objDB.Table("SELECT VouchNo, Emp_code, TotAppAmt FROM TravelExpenseMast WHERE VouchNo = @p0", vouchNo);
            // An unknown voucher returns without touching the properties, so any VouchNo and
            // EmpCode from an earlier use remain.
            if (t.Rows.Count == 0) return;
            VouchNo = vouchNo;
            EmpCode = Convert.ToInt32(t.Rows[0]["Emp_code"]);
            TotAppAmt = Convert.ToDouble(t.Rows[0]["TotAppAmt"]);
        }

        /// <summary>The approver's decision on the voucher (isSubmitHOD "Yes"): its lines' approved and rejected amounts, its totals and remark; its pending workflow stage
        /// closes approved (2) or rejected (3), and an approval opens the employee's next stage where the rule has one. False when no stage awaits a decision.</summary>
        public bool SaveTravelExpense(int vouchNo, string isSubmitHOD, bool isLapsed, bool a4)
        {
            // Voucher 0 means the employee is submitting; none of the decision steps below run.
            if (vouchNo == 0) return SubmitVoucher();
            int module = (int)WorkFlowRules.Modules.Expense;
            // Only the pending (Action_ID 0) rows of the voucher are closed. An AppStatus of "A"
            // writes 2, and anything else, empty included, writes 3. When no row is pending the
            // method returns false before any line, total or stage is written.
            if (objDB.Exec("UPDATE WorkFlow_Log SET Action_ID = @p0, Apr_Emp_Code = @p1, Apr_Emp_Code_Actual = @p2, Feedback_Apr = @p3 WHERE WorkModule_ID = @p4 AND App_ID = @p5 AND Action_ID = 0",
                AppStatus == "A" ? 2 : 3, FinalApproverEmpCode, ActualApproverCode == 0 ? FinalApproverEmpCode : ActualApproverCode, ApproverRemark, module, vouchNo) == 0)
                return false;
            // Each row updates the line with its SerialNo on this voucher, writing the approved
            // and rejected amounts as given; a SerialNo the voucher doesn't hold changes nothing.
            foreach (DataRow r in dtMobExpenseDetails.Rows)
                objDB.Exec("UPDATE TravelExpenseTrans SET ApproveAmt = @p0, DisApproveAmt = @p1 WHERE VouchNo = @p2 AND SerialNo = @p3", r["ApproveAmt"], r["DisApproveAmt"], vouchNo, r["SerialNo"]);
            // The totals come from the properties and are not summed from the lines, so the caller
            // must keep them consistent with dtMobExpenseDetails.
            objDB.Exec("UPDATE TravelExpenseMast SET TotApproveAmt = @p0, TotDissallowAmt = @p1, ApproverRemark = @p2 WHERE VouchNo = @p3", TotApproveAmt, TotDissallowAmt, ApproverRemark, vouchNo);
            // On approval the next stage is opened: the rule whose w_Stage is one past the highest
            // logged stage, joined to each of the employee's approvers at that rule's level. After
            // stage 1, for example, MAX is 1 and stage 2 is looked up. EmpCode must be loaded
            // first. When no rule has that stage nothing is inserted, and the voucher's last stage
            // stays approved. AvlbApproverList wraps the code in commas, such as ",1234,", so the
            // LIKE in SubmitVoucher matches whole codes only.
            if (AppStatus == "A")
                objDB.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, "
                    + "',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 "
                    + "WHERE r.WorkModule_ID = @p0 AND r.w_Stage = (SELECT MAX(w_Stage) FROM WorkFlow_Log WHERE WorkModule_ID = @p0 AND App_ID = @p1) + 1", module, vouchNo, EmpCode);
            // Returns true whether or not a next stage was opened.
            return true;
        }

        // Entry page (073): an employee's lines wait unclaimed (VouchNo 0) until SaveTravelExpense with VouchNo 0 puts the selected ones on a new voucher.
        public byte ClaimType { get; set; }
        /// <summary>
        /// Most properties from ClaimType down to VendorName fill the columns of one unclaimed line
        /// written by SaveMobTravelExpenseTrans.
        /// </summary>
        public int ExpenseID { get; set; }
        public double ClaimedAmt { get; set; }
        public string Remarks { get; set; } = "";
        public DateTime Expensedt { get; set; }
        public int CurrencyId { get; set; }
        public double ConvRate { get; set; }
        public string VoucherDoc { get; set; } = "";
        public string VoucherPayBillDoc { get; set; } = "";
        public string MobRateVal { get; set; } = "";
        public string MobRate { get; set; } = "";
        public string MobJobID { get; set; } = "";
        public string MobInvoiceNO { get; set; } = "";
        /// <summary>
        /// A null GroupId is written as DBNull, both on a line and on a voucher.
        /// </summary>
        public int? GroupId { get; set; }
        public string mAllowAddAmt { get; set; } = "";
        public bool isSelectedGSTdetails { get; set; }
        public string TravelLocation { get; set; } = "";
        public string GSTNo { get; set; } = "";
        public string GSTGrossAmt { get; set; } = "";
        public string UnRegVendor { get; set; } = "";
        public string CompRegVendor { get; set; } = "";
        public string GSTRegVendor { get; set; } = "";
        public string IGSTAmt { get; set; } = "";
        public string SGSTAmt { get; set; } = "";
        public string CGSTAmt { get; set; } = "";
        public string UGSTAmt { get; set; } = "";
        public string VendorName { get; set; } = "";
        /// <summary>
        /// These fields are used by SubmitVoucher's mail: the name and code go into the body and
        /// the subject, and an empty email falls back to WebUserSetup.AdminEmailAdd as the sender.
        /// </summary>
        public string EmpEmail_WF { get; set; } = "";
        public string EmpMobile_WF { get; set; } = "";
        public string EmpTcode_WF { get; set; } = "";
        public string EmpName_WF { get; set; } = "";
        /// <summary>
        /// Header fields written into TravelExpenseMast by SubmitVoucher; the from and to dates are
        /// truncated to the day there, and AppDate is written as given.
        /// </summary>
        public DateTime AppDate { get; set; }
        public int Mnth_year { get; set; }
        public DateTime ExpFromDate { get; set; }
        public DateTime ExpToDate { get; set; }
        public string Narrration { get; set; } = "";
        public string IsEditable { get; set; } = "";
        /// <summary>
        /// A null TravelReqId is written as DBNull.
        /// </summary>
        public int? TravelReqId { get; set; }
        public int IsTRavelReq { get; set; }
        /// <summary>
        /// A null ExpenseReasonId is written as 0 rather than DBNull.
        /// </summary>
        public int? ExpenseReasonId { get; set; }
        public bool IsCallfromMobile { get; set; }
        /// <summary>
        /// Set by GetAttendanceDates as text; empty when no attendance month holds the date.
        /// </summary>
        public string AttenProcFromDate { get; set; } = "";
        public string AttenProcToDate { get; set; } = "";
        /// <summary>
        /// Receives the exception caught by GetAttendanceDates; a later successful call leaves it
        /// as it was.
        /// </summary>
        public Exception ex { get; set; }

        public void GetOtherExpenseNameList(ref SqlDataSource ds, int empCode, int travelTypeId, int cityTypeId, bool a5)
        {
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            ds.SelectCommand = "SELECT ExpenseName, ExpenseID FROM ExpenseMaster ORDER BY ExpenseName";
        }

        public void GetCurrencyMastNameList(ref SqlDataSource ds, int empCode)
        {
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            // A missing rate reads as 1, the same default the limit sums in GetExpenseLimits
            // apply.
            ds.SelectCommand = "SELECT CurrencyId, CurrAlias AS CurrencyName, ISNULL(ConvRate, 1) AS ConvRate FROM CurrencyMast ORDER BY CurrAlias";
        }

        public DataTable GetProjectList(int empCode) => objDB.Table("SELECT GroupName, GroupId AS GroupID FROM EmpGroup ORDER BY GroupName");

        /// <summary>The employee's unclaimed lines of the claim type, within the dates when given.</summary>
        public void GetMobTravelExpenseTransList(ref SqlDataSource ds, int empCode, string showDayType, int travelType, int cityType, string from, string to, int claimType)
        {
            ds.ConnectionString = mProvider;
            ds.ProviderName = objDB.ProviderName;
            // VouchNo 0 selects unclaimed lines, and a null ClaimType counts as type 0.
            ds.SelectCommand = "SELECT t.*, t.EntryEmpCode AS emp_code, t.EntryAllowAddAmt AS AllowAddAmt, e.ExpenseName, g.GroupName, c.CurrAlias AS CurrencyName FROM TravelExpenseTrans t LEFT JOIN ExpenseMaster e ON e.ExpenseID = t.ExpenseID "
                + "LEFT JOIN EmpGroup g ON g.GroupId = t.GroupId LEFT JOIN CurrencyMast c ON c.CurrencyId = t.CurrencyId WHERE t.VouchNo = 0 AND t.EntryEmpCode = @p0 AND ISNULL(t.ClaimType, 0) = @p1 "
                + "AND t.ExpenseDt BETWEEN @p2 AND @p3 ORDER BY t.ExpenseDt, t.SerialNo";
            ds.SelectParameters.Clear();
            ds.SelectParameters.Add("p0", TypeCode.Int32, empCode.ToString());
            ds.SelectParameters.Add("p1", TypeCode.Int32, claimType.ToString());
            // A missing bound becomes a far date so BETWEEN keeps every line. A given date is
            // parsed in the current culture and passed in yyyy-MM-dd form. Lines are stored with
            // their time dropped, so a line dated on the to-date is included.
            ds.SelectParameters.Add("p2", TypeCode.DateTime, string.IsNullOrEmpty(from) ? "1900-01-01" : Convert.ToDateTime(from).ToString("yyyy-MM-dd"));
            ds.SelectParameters.Add("p3", TypeCode.DateTime, string.IsNullOrEmpty(to) ? "9999-12-31" : Convert.ToDateTime(to).ToString("yyyy-MM-dd"));
        }

        public bool SaveMobTravelExpenseTrans()
        {
            // The serial is one more than the highest SerialNo among all unclaimed lines of every
            // employee; with unclaimed serials 3 and 7 the new line gets 8. This keeps serials
            // distinct among VouchNo 0 lines, which the delete, attachment and submit methods key
            // on.
            int serial = Convert.ToInt32(objDB.Scalar("SELECT ISNULL(MAX(SerialNo), 0) + 1 FROM TravelExpenseTrans WHERE VouchNo = 0"));
            // ApproveAmt starts equal to ClaimedAmt (@p4 twice) and DisApproveAmt at 0. The date
            // is stored without its time so day comparisons match. Returns true only when exactly
            // one row is inserted.
            return objDB.Exec("INSERT INTO TravelExpenseTrans (VouchNo, CurrencyId, SerialNo, ExpenseID, ExpenseDt, ClaimedAmt, ApproveAmt, DisApproveAmt, Remarks, ConvRate, VouchDoc, VouchPayBillDoc, "
                + "TravelTypeID, CityID, EntryEmpCode, ClaimType, RateValue, Rate, JobID, InvoiceNO, GroupId, EntryAllowAddAmt, VendorName, Location, GSTNo, GST_GrossAmt, IGSTAmt, SGSTAmt, CGSTAmt, UGSTAmt, "
                + "GSTRegVendor, UnRegVendor, CompRegVendor) VALUES (0, @p0, @p1, @p2, @p3, @p4, @p4, 0, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, "
                + "@p22, @p23, @p24, @p25, @p26, @p27, @p28, @p29)", CurrencyId, serial, ExpenseID, Expensedt.Date, ClaimedAmt, Remarks, ConvRate, VoucherDoc, VoucherPayBillDoc, TravelTypeID, ExpenseCityID,
                EmpCode, ClaimType, MobRateVal, MobRate, MobJobID, MobInvoiceNO, (object)GroupId ?? DBNull.Value, mAllowAddAmt, VendorName, TravelLocation, GSTNo, GSTGrossAmt, IGSTAmt, SGSTAmt, CGSTAmt,
                UGSTAmt, GSTRegVendor, UnRegVendor, CompRegVendor) == 1;
        }

        public bool deleteMobTravelExpenseTrans(System.Collections.Generic.List<int> serialNos)
        {
            // Only unclaimed lines are deleted, so serials already on a voucher are left alone;
            // the result is true whatever was deleted.
            foreach (int s in serialNos) objDB.Exec("DELETE FROM TravelExpenseTrans WHERE VouchNo = 0 AND SerialNo = @p0", s);
            return true;
        }

        /// <summary>
        /// Clears the pay-bill or the voucher document column of one unclaimed line, and is true
        /// when a row changed.
        /// </summary>
        public bool DeleteMobTravelExpenseAttachment(string file, int serialNo, bool payBill) => objDB.Exec(payBill
            ? "UPDATE TravelExpenseTrans SET VouchPayBillDoc = '' WHERE VouchNo = 0 AND SerialNo = @p0" : "UPDATE TravelExpenseTrans SET VouchDoc = '' WHERE VouchNo = 0 AND SerialNo = @p0", serialNo) > 0;

        /// <summary>True when a line of the employee's vouchers falls in the period.</summary>
        public bool CheckDuplicateEntry(DateTime from, DateTime to, int empCode, int vouchNo) => Convert.ToInt32(objDB.Scalar("SELECT COUNT(*) FROM TravelExpenseTrans t INNER JOIN TravelExpenseMast m "
            + "ON m.VouchNo = t.VouchNo WHERE m.Emp_code = @p0 AND t.ExpenseDt BETWEEN @p1 AND @p2 AND m.VouchNo <> @p3", empCode, from.Date, to.Date, vouchNo)) > 0;

        /// <summary>True when a voucher of the employee of the same claim type overlaps the period.</summary>
        public bool CheckEntryExist(DateTime from, DateTime to, int empCode, int vouchNo) => Convert.ToInt32(objDB.Scalar("SELECT COUNT(*) FROM TravelExpenseMast WHERE Emp_code = @p0 "
            + "AND ExpFromDate <= @p2 AND ExpToDate >= @p1 AND VouchNo <> @p3 AND ISNULL(ClaimType, 0) = @p4", empCode, from.Date, to.Date, vouchNo, (int)ClaimType)) > 0;

        /// <summary>The currency of the employee's unclaimed lines of the day.</summary>
        public DataTable GetMobLastAddedCurrency(string date, int empCode) => objDB.Table("SELECT t.CurrencyId, c.CurrAlias AS CurrencyName FROM TravelExpenseTrans t INNER JOIN CurrencyMast c "
            + "ON c.CurrencyId = t.CurrencyId WHERE t.VouchNo = 0 AND t.EntryEmpCode = @p0 AND t.ExpenseDt = @p1", empCode, Convert.ToDateTime(date).Date);

        /// <summary>The head's count limits (DayInstance, MonthInstance, YearInstance) and the employee's lines of the head on the day, in the month and the year (Day/Month/Year, count).</summary>
        public DataSet GetExpenseCountLimits(int empCode, int expenseId, DateTime fromDate, DateTime expDate, int a5, int cityTypeId, int travelTypeId, ref string msg)
        {
            var ds = new DataSet();
            void Add(DataTable t, string n) { t.TableName = n; ds.Tables.Add(t); }
            // T1 holds the head's count limits.
            Add(objDB.Table("SELECT DayInstance, MonthInstance, YearInstance FROM ExpenseLimit WHERE ExpenseID = @p0", expenseId).Copy(), "T1");
            const string lines = "FROM TravelExpenseTrans t LEFT JOIN TravelExpenseMast m ON m.VouchNo = t.VouchNo WHERE ISNULL(m.Emp_code, t.EntryEmpCode) = @p0 AND t.ExpenseID = @p1";
            // The counts cover the employee's claimed and unclaimed lines of the head whatever
            // their workflow state, over the same day, month and year ranges as GetExpenseLimits.
            // msg is left unchanged.
            Add(objDB.Table("SELECT 'Day', COUNT(*) " + lines + " AND t.ExpenseDt = @p2 UNION ALL SELECT 'Month', COUNT(*) " + lines + " AND t.ExpenseDt BETWEEN @p3 AND @p4 "
                + "UNION ALL SELECT 'Year', COUNT(*) " + lines + " AND t.ExpenseDt BETWEEN @p5 AND @p6", empCode, expenseId, expDate.Date, new DateTime(expDate.Year, expDate.Month, 1),
                new DateTime(expDate.Year, expDate.Month, 1).AddMonths(1).AddDays(-1), new DateTime(expDate.Year, 1, 1), new DateTime(expDate.Year, 12, 31)).Copy(), "T2");
            return ds;
        }

        /// <summary>
        /// Rate reads as 0 when null; one row is returned for each ExpenseLimit row of the head.
        /// </summary>
        public DataTable GetExpSettedLimits(int empCode, int expenseId, int cityTypeId, int travelTypeId) => objDB.Table("SELECT ISNULL(Rate, 0) AS Rate, Unit, AllowAddAmt, IsDocMandatory, "
            + "DailyAmt, MonthlyAmt, YearlyAmt, DayInstance, MonthInstance, YearInstance FROM ExpenseLimit WHERE ExpenseID = @p0", expenseId);

        /// <summary>"1" when the monthly limits follow the attendance month (WebUserSetup.ExpLimitOnAttenCycle Y), "0" when not, "-1" when the setup can't be read.</summary>
        public string CheckAttenProcessForExpense(int empCode, int cityTypeId, int travelTypeId)
        {
            // Only the exact text "Y" gives "1"; any other value, null included, gives "0", and
            // any exception while reading gives "-1".
            try { return Convert.ToString(objDB.Scalar("SELECT ExpLimitOnAttenCycle FROM WebUserSetup")) == "Y" ? "1" : "0"; }
            catch (Exception) { return "-1"; }
        }

        /// <summary>The attendance month (AttenMonth) holding the date; blank dates when none is defined.</summary>
        public void GetAttendanceDates(string date)
        {
            // On failure the exception is kept in ex, and the two date fields keep their previous
            // values.
            try
            {
                // When attendance months overlap, the first row returned is used.
                var t = objDB.Table("SELECT FromDate, ToDate FROM AttenMonth WHERE FromDate <= @p0 AND ToDate >= @p0", Convert.ToDateTime(date).Date);
                AttenProcFromDate = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["FromDate"]);
                AttenProcToDate = t.Rows.Count == 0 ? "" : Convert.ToString(t.Rows[0]["ToDate"]);
            }
            catch (Exception e) { ex = e; }
        }

        /// <summary>The day types of the employee's attendance on the date (AttenDaily DAType1/DAType2).</summary>
        string[] DayTypes(int empCode, DateTime date)
        {
            // The first attendance row of the day is used; with none, the array is empty and every
            // check below is false.
            var t = objDB.Table("SELECT DAType1, DAType2 FROM AttenDaily WHERE emp_code = @p0 AND Dt = @p1", empCode, date.Date);
            // Trim removes surrounding spaces so the codes compare equal to plain text such as
            // "OD".
            return t.Rows.Count == 0 ? new string[0] : new[] { Convert.ToString(t.Rows[0]["DAType1"]).Trim(), Convert.ToString(t.Rows[0]["DAType2"]).Trim() };
        }

        /// <summary>
        /// Splits a quoted list such as "'OD','X'" into OD and X and is true when either non-empty
        /// day type is among them; day types {"OD", ""} match, {"", ""} never do.
        /// </summary>
        static bool InList(string[] types, string quotedList) => types.Any(d => d != "" && quotedList.Split(',').Select(x => x.Trim().Trim('\'')).Contains(d));

        /// <summary>
        /// Joins the distinct non-empty types with "/", so {"OD","OD"} gives "OD" and no attendance
        /// row gives "".
        /// </summary>
        public string GetAttenType(int empCode, DateTime date) => string.Join("/", DayTypes(empCode, date).Where(d => d != "").Distinct());
        /// <summary>
        /// True when either half of the day is exactly "OD" after trimming.
        /// </summary>
        public bool ValidateDAType(int empCode, DateTime date) => DayTypes(empCode, date).Contains("OD");
        /// <summary>
        /// Both of these validators run the same list check.
        /// </summary>
        public bool ValidateSpineDATypeforExpense(int empCode, DateTime date, string quotedList) => InList(DayTypes(empCode, date), quotedList);
        public bool ValidateDATypeforExpense(int empCode, DateTime date, string quotedList) => InList(DayTypes(empCode, date), quotedList);

        /// <summary>True (with the message) when the dates fall outside the travel request's period.</summary>
        public bool ValidateExpEntryWithTravel(int travelReqId, int empCode, DateTime from, DateTime to, ref string msg)
        {
            var t = objDB.Table("SELECT FromDate, ToDate FROM TravelReq WHERE TravelReqId = @p0 AND Emp_code = @p1", travelReqId, empCode);
            // Returns false with no message both when the request is not this employee's or
            // doesn't exist, and when both dates lie inside its period; true therefore means out
            // of period.
            if (t.Rows.Count == 0 || (from.Date >= Convert.ToDateTime(t.Rows[0]["FromDate"]).Date && to.Date <= Convert.ToDateTime(t.Rows[0]["ToDate"]).Date)) return false;
            msg = "* Expense date should be within the travel request period " + GlobalFunctions.FormatDate(Convert.ToDateTime(t.Rows[0]["FromDate"]), 6) + " to " + GlobalFunctions.FormatDate(Convert.ToDateTime(t.Rows[0]["ToDate"]), 6) + ".";
            return true;
        }

        /// <summary>True (with its dates) when a travel request of the employee covers the period.</summary>
        public bool ValidateExpEntryWithoutTravel(int empCode, DateTime from, DateTime to, ref DateTime resFrom, ref DateTime resTo)
        {
            // Matches any request of the employee that is not rejected (a null AppStatus counts as
            // not rejected) and overlaps the period; a request from the 10th to the 12th matches a
            // period from the 12th to the 14th.
            var t = objDB.Table("SELECT FromDate, ToDate FROM TravelReq WHERE Emp_code = @p0 AND ISNULL(AppStatus, '') <> 'R' AND FromDate <= @p2 AND ToDate >= @p1", empCode, from.Date, to.Date);
            if (t.Rows.Count == 0) return false;
            // The dates of the first matching row are returned.
            resFrom = Convert.ToDateTime(t.Rows[0]["FromDate"]);
            resTo = Convert.ToDateTime(t.Rows[0]["ToDate"]);
            return true;
        }

        /// <summary>The employee's submission: a new voucher holding the selected unclaimed lines in its city, its first workflow stage opened, mailed to that stage's approvers.</summary>
        bool SubmitVoucher()
        {
            // The next voucher number is one more than the highest, and 1 for an empty table.
            VouchNo = Convert.ToInt32(objDB.Scalar("SELECT ISNULL(MAX(VouchNo), 0) + 1 FROM TravelExpenseMast"));
            objDB.Exec("INSERT INTO TravelExpenseMast (VouchNo, Emp_code, AppDate, ExpFromDate, ExpToDate, TotAppAmt, TotApproveAmt, TotDissallowAmt, ReasonId, GroupId, TravelReqId, traveltypeid, Narrration, ClaimType) "
                + "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)", VouchNo, EmpCode, AppDate, ExpFromDate.Date, ExpToDate.Date, TotAppAmt, TotApproveAmt, TotDissallowAmt,
                ExpenseReasonId ?? 0, (object)GroupId ?? DBNull.Value, (object)TravelReqId ?? DBNull.Value, TravelTypeID, Narrration, (int)ClaimType);
            // Each selected SerialNo moves onto the voucher only while it is still unclaimed and
            // entered by EmpCode; all moved lines get ExpenseCityID as their city.
            foreach (DataRow r in dtMobExpenseDetails.Rows)
                objDB.Exec("UPDATE TravelExpenseTrans SET VouchNo = @p0, CityID = @p3 WHERE VouchNo = 0 AND SerialNo = @p1 AND EntryEmpCode = @p2", VouchNo, r["SerialNo"], EmpCode, ExpenseCityID);
            // Opens stage 1 with one row for each of the employee's approvers at the stage-1
            // rule's level. Without such a rule nothing is logged, ExpenseMasterView won't list
            // the voucher, and SaveTravelExpense returns false for it.
            objDB.Exec("INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, AvlbApproverList, Apr_Emp_Code) SELECT r.WorkModule_ID, @p1, @p2, r.w_Stage, 0, ',' + CAST(we.Apr_Emp_Code AS nvarchar(20)) + ',', we.Apr_Emp_Code "
                + "FROM WorkFlow_Rule r INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p2 WHERE r.WorkModule_ID = @p0 AND r.w_Stage = 1", (int)WorkFlowRules.Modules.Expense, VouchNo, EmpCode);
            string body = EmpName_WF + " (" + EmpTcode_WF + ") has submitted expense voucher " + VouchNo + " for " + GlobalFunctions.FormatDate(ExpFromDate, 6) + " to " + GlobalFunctions.FormatDate(ExpToDate, 6)
                + ", amount " + TotAppAmt + ".\r\nNarration: " + Narrration;
            string from = string.IsNullOrEmpty(EmpEmail_WF) ? Convert.ToString(objDB.Scalar("SELECT AdminEmailAdd FROM WebUserSetup")) : EmpEmail_WF;
            // Mails every employee whose code appears comma-wrapped in a pending stage's
            // AvlbApproverList and whose email is not blank, one mail each.
            foreach (DataRow r in objDB.Table("SELECT e.EmailAdd FROM WorkFlow_Log w INNER JOIN empinfo e ON w.AvlbApproverList LIKE '%,' + CAST(e.emp_code AS nvarchar(20)) + ',%' "
                + "WHERE w.WorkModule_ID = @p0 AND w.App_ID = @p1 AND w.Action_ID = 0 AND e.EmailAdd <> ''", (int)WorkFlowRules.Modules.Expense, VouchNo).Rows)
                GlobalFunctions.SendEMail(from, Convert.ToString(r[0]), "Expense voucher of " + EmpName_WF, body, false);
            // Returns true once the steps have run, whether or not any mail went out.
            return true;
        }
    }
}
