/*
 * Builds the SELECT text and parameters that fill an ASP.NET SqlDataSource with the expense claims
 * an approver can see, split by workflow action into recent, approved, rejected, lapsed or history
 * lists. Both methods read an optional from-date filter from the user setup and append SQL
 * fragments to a StringBuilder. They add parameters in the same order as their ? markers appear,
 * then set the command, provider name and connection string and pass the data source by reference
 * to objDB.GetSqlDataSource. GetAdminSqlNew joins workflow rule and approver tables and a currency
 * summary. GetAdminSql builds simpler per-database-type queries with the action codes written in.
 */
using System;
using System.Collections.Generic;
using System.Data;
using SpineDBCommon.Interface;
using System.Text;
using System.Web.UI.WebControls;
using System.Web.UI;
using System.Linq;
using HRUserSetup;
using SpineCommon;
using SpineWorkFlow;
using WebConnection;

namespace SpineExpense
{
    public partial class ExpenseEntry : IEmail
    {
        #region Methods
        /// <summary>
        /// Configures mSqlDataSource for approver empCode and the named reportType. "Recent
        /// Applications" uses only the first SELECT, which lists pending items whose
        /// available-approver list holds empCode. "History" unions that first SELECT, limited to
        /// action 0, with the second SELECT, limited to actions 2, 3 and 4. Any other report type
        /// uses only the second SELECT, filtered by the action code mapped below.
        /// pShowAdditionalColForMobile adds the approved and disallowed totals to each branch.
        /// </summary>
        public void GetAdminSqlNew(SqlDataSource mSqlDataSource, string reportType, string empCode, bool pShowAdditionalColForMobile = false)
        {
            string filterFromDt = "";
            PayslipUserSetUp objUserSetup = new HRUserSetup.PayslipUserSetUp();
            // An empty result means no lower bound on ExpFromDate; any other value is bound later
            // as a date parameter.
            filterFromDt = objUserSetup.getWebDataFilter("ClaimsWebDataFilter", "ExpenseDtFilter");
            StringBuilder sqlSelect = new StringBuilder();
            sqlSelect.Remove(0, sqlSelect.Length);
            string action_id = "";
            // Maps the report type to the Action_ID value bound near the end: Recent 0, Approved
            // 2, Rejected 3, Lapsed 4. History keeps the empty string, which is never bound
            // because History skips that filter.
            if (reportType == "Recent Applications")
                action_id = "0";
            else if (reportType == "Approved Applications")
                action_id = "2";
            else if (reportType == "Rejected Applications")
                action_id = "3";
            else if (reportType == "Lapsed Applications")
                action_id = "4";

            // Drops parameters the caller's data source may still hold from an earlier call. The ?
            // markers are paired with parameters by position, so a leftover entry would shift
            // every binding after it.
            mSqlDataSource.SelectParameters.Clear();

           
            // Yields one row per voucher and currency alias, carrying the lowest CurrencyId among
            // that voucher's lines for that alias. Both SELECTs inner join it on VouchNo to show
            // CurrAlias as CurrencyType. A voucher with no TravelExpenseTrans line is therefore
            // left out, and one whose lines use two aliases appears once per alias.
            sqlSelect.Append("  WITH CurrencyMasterCTE AS ( ");
            sqlSelect.Append(" SELECT TravelExpenseTrans.VouchNo, MIN(TravelExpenseTrans.CurrencyId) AS CurrencyId,CurrencyMast.CurrAlias ");
            sqlSelect.Append("  FROM TravelExpenseTrans ");
            sqlSelect.Append(" inner join TravelExpenseMast on TravelExpenseTrans.VouchNo = TravelExpenseMast.VouchNo ");
            sqlSelect.Append(" inner join CurrencyMast on CurrencyMast.CurrencyId  =TravelExpenseTrans.CurrencyId ");
            sqlSelect.Append(" GROUP BY TravelExpenseTrans.VouchNo,CurrencyMast.CurrAlias ");
            sqlSelect.Append(" ) ");

            // Pending-side SELECT. It reaches the approver through WorkflowEmpinfo, matched on the
            // claimant and on the approval level that WorkFlow_Rule assigns to the log row's
            // current stage. So empCode must be set up as that employee's approver at that level.
            if (reportType == "Recent Applications" || reportType == "History")
            {
                sqlSelect.Append(" SELECT empinfo.emp_t_code, empinfo.emp_name, TravelExpenseMast.AppDate, ");
                sqlSelect.Append(" TravelExpenseMast.ExpFromDate, TravelExpenseMast.ExpToDate, cte.CurrAlias as CurrencyType, TravelExpenseMast.TotAppAmt, LeaveReasons.Remark as ExpCategory,  ");
                sqlSelect.Append(" WorkFlow_Log.Feedback_Apr,EmpGroup.GroupName, TravelExpenseMast.VouchNo, ");
                sqlSelect.Append(" TravelExpenseMast.Emp_code, WorkFlow_Log.Action_ID ");
                // Both branches add these columns at the same position, because the UNION built
                // for History needs matching column lists; the flag is therefore checked again in
                // the second branch.
                if (pShowAdditionalColForMobile)
                {
                    sqlSelect.Append(" , TravelExpenseMast.TotApproveAmt, TravelExpenseMast.TotDissallowAmt ");
                }
                sqlSelect.Append("  ,TravelExpenseMast.TravelReqId,TravelLocation ");
                sqlSelect.Append(" , WorkFlow_Log.Viewed_Flag ");
                sqlSelect.Append(" ,TravelExpenseMast.Narrration");
                sqlSelect.Append(" ,TravelTypeMaster.traveltype ");
                sqlSelect.Append(" From TravelExpenseMast inner join empinfo ");
                // WorkFlow_Log is joined on both voucher number and employee code, so a log row
                // only pairs with the claimant's own voucher.
                sqlSelect.Append(" on empinfo.emp_code = TravelExpenseMast.Emp_code inner join WorkFlow_Log ");
                sqlSelect.Append(" on WorkFlow_Log.App_ID = TravelExpenseMast.VouchNo ");
                sqlSelect.Append(" And WorkFlow_Log.emp_code = TravelExpenseMast.Emp_code  ");
                sqlSelect.Append(" inner join WorkFlow_Rule on WorkFlow_Rule.w_Stage = WorkFlow_Log.w_Stage ");
                sqlSelect.Append(" and WorkFlow_Rule.WorkModule_ID = WorkFlow_Log.WorkModule_ID inner join WorkflowEmpinfo ");
                sqlSelect.Append(" on WorkflowEmpinfo.emp_code = TravelExpenseMast.Emp_code  and ");
                sqlSelect.Append("WorkflowEmpinfo.apr_level_id = WorkFlow_Rule.Apr_level_Id ");
                // The inner join to LeaveReasons leaves out vouchers whose ReasonId has no match.
                // The LEFT JOINs below keep vouchers without a group, travel request or travel
                // type and return nulls for those columns.
                sqlSelect.Append(" inner join LeaveReasons ON TravelExpenseMast.ReasonId = LeaveReasons.ReasonId ");
                sqlSelect.Append(" LEFT JOIN EmpGroup ");
                sqlSelect.Append(" ON TravelExpenseMast.GroupId = EmpGroup.GroupId ");
                sqlSelect.Append(" LEFT JOIN TravelReq ON TravelExpenseMast.TravelReqId=TravelReq.TravelReqId ");
                sqlSelect.Append(" LEFT JOIN TravelTypeMaster ON TravelExpenseMast.traveltypeid=TravelTypeMaster.traveltypeid ");
                sqlSelect.Append(" INNER JOIN CurrencyMasterCTE cte    ON cte.VouchNo = TravelExpenseMast.VouchNo ");
                // "1 = 1" lets every following condition begin with And.
                sqlSelect.Append(" where 1 = 1  ");
                sqlSelect.Append(" And WorkFlow_Log.WorkModule_ID= ? ");
                sqlSelect.Append(" And (WorkflowEmpinfo.Apr_Emp_Code=? )  ");
                // Bound in this order to the module and approver markers just appended. The module
                // ID is the integer value of WorkFlowRules.Modules.Expense, passed as a string
                // with DbType.Int32.
                mSqlDataSource.SelectParameters.Add("@WorkModule_ID", DbType.Int32, Convert.ToInt32(WorkFlowRules.Modules.Expense).ToString());
                mSqlDataSource.SelectParameters.Add("@Apr_Emp_Code", DbType.Int32, empCode);
                // Requires empCode to appear as a whole entry in the comma-separated
                // AvlbApproverList. For empCode 105 the pattern is '%,105,%', which matches
                // ",101,105,230," but not ",1050,". Each stored code therefore needs a comma on
                // both sides, the first and last included. Single quotes in the code are doubled
                // so the literal stays closed.
                sqlSelect.Append(" AND WorkFlow_Log.AvlbApproverList ");
                sqlSelect.Append(" LIKE ");
                sqlSelect.Append(" '%,");
                sqlSelect.Append(Convert.ToString(empCode ?? "").Replace("'", "''"));
                sqlSelect.Append(",%' ");
                // Within History, the first SELECT is limited to action 0 and gets its own date
                // filter. Conditions appended after the UNION attach only to the second SELECT.
                if (reportType == "History")
                {
                    sqlSelect.Append(" AND WorkFlow_Log.Action_ID = 0 ");
                    if (filterFromDt != "")
                    {
                        sqlSelect.Append(" And TravelExpenseMast.ExpFromDate >= ? ");
                        mSqlDataSource.SelectParameters.Add("@FilterFromDate1", DbType.Date, filterFromDt);
                    }
                }
            }
            // Decided-side SELECT, used for every report type except Recent. It matches empCode
            // against either Apr_Emp_Code or Apr_Emp_Code_Actual on the log row itself, without
            // the WorkflowEmpinfo and approver-list checks of the first SELECT.
            if (reportType != "Recent Applications")
            {
                // UNION, not UNION ALL, so a row identical in every selected column in both
                // branches is returned once.
                if (reportType == "History") sqlSelect.Append(" Union ");
                sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                sqlSelect.Append(" TravelExpenseMast.ExpToDate,  cte.CurrAlias as CurrencyType, TravelExpenseMast.TotAppAmt, LeaveReasons.Remark as ExpCategory, ");
                sqlSelect.Append(" WorkFlow_Log.Feedback_Apr,EmpGroup.GroupName, TravelExpenseMast.VouchNo, ");
                sqlSelect.Append(" TravelExpenseMast.Emp_code, WorkFlow_Log.Action_ID ");
                if (pShowAdditionalColForMobile)
                {
                    sqlSelect.Append(" , TravelExpenseMast.TotApproveAmt, TravelExpenseMast.TotDissallowAmt ");
                }
                sqlSelect.Append("  ,TravelExpenseMast.TravelReqId,TravelLocation ");
                sqlSelect.Append(" , WorkFlow_Log.Viewed_Flag ");
                sqlSelect.Append(" ,TravelExpenseMast.Narrration");
                sqlSelect.Append(" ,TravelTypeMaster.traveltype ");
                sqlSelect.Append(" FROM empinfo INNER JOIN ");
                // The same voucher-and-employee pairing as the first branch, written as a nested
                // join inside the empinfo join.
                sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID)");
                sqlSelect.Append(" And WorkFlow_Log.emp_code = TravelExpenseMast.Emp_code ) ");
                sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                sqlSelect.Append(" inner join LeaveReasons ON TravelExpenseMast.ReasonId = LeaveReasons.ReasonId ");
                sqlSelect.Append(" LEFT JOIN EmpGroup ");
                sqlSelect.Append(" ON TravelExpenseMast.GroupId = EmpGroup.GroupId ");
                sqlSelect.Append(" LEFT JOIN TravelReq ON TravelExpenseMast.TravelReqId=TravelReq.TravelReqId ");
                sqlSelect.Append(" LEFT JOIN TravelTypeMaster ON TravelExpenseMast.traveltypeid=TravelTypeMaster.traveltypeid ");
                sqlSelect.Append(" INNER JOIN CurrencyMasterCTE cte    ON cte.VouchNo = TravelExpenseMast.VouchNo ");
                sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID= ? ");
                sqlSelect.Append(" And (WorkFlow_Log.Apr_Emp_Code=? or WorkFlow_Log.Apr_Emp_Code_Actual=?) ");

                // Here History lists actions 2, 3 and 4. With action 0 from the first SELECT, it
                // spans all four codes mapped above.
                if (reportType == "History")
                {
                    sqlSelect.Append(" AND (WorkFlow_Log.Action_ID = 2 OR WorkFlow_Log.Action_ID = 3 OR WorkFlow_Log.Action_ID = 4) ");
                }

                // Three parameters in marker order: the module, then Apr_Emp_Code, then
                // Apr_Emp_Code_Actual. Both approver values are empCode.
                mSqlDataSource.SelectParameters.Add("@WorkModule_ID_his", DbType.Int32, Convert.ToInt32(WorkFlowRules.Modules.Expense).ToString());
                mSqlDataSource.SelectParameters.Add("@Apr_Emp_Code1_his", DbType.Int32, empCode);
                mSqlDataSource.SelectParameters.Add("@Apr_Emp_Code_Actual_his", DbType.Int32, empCode);
            }
            // For every report type except History, this condition joins the last SELECT appended,
            // which is then the only SELECT. History relies on the action conditions set inside
            // each branch instead.
            if (reportType != "History")
            {
                sqlSelect.Append(" AND WorkFlow_Log.Action_ID = ? ");
                mSqlDataSource.SelectParameters.Add("@Action_ID", DbType.Int32, action_id);
            }
            // Appended after the branch conditions, so in History it applies only to the second
            // SELECT; the first got FilterFromDate1 above. For the other report types it is the
            // only date filter.
            if (filterFromDt != "")
            {
                sqlSelect.Append(" And TravelExpenseMast.ExpFromDate >= ? ");
                mSqlDataSource.SelectParameters.Add("@FilterFromDate", DbType.Date, filterFromDt);
            }
            // The text returned for "empinfo" is appended after all branch conditions and before
            // ORDER BY. In History it therefore follows the second SELECT's conditions.
            sqlSelect.Append(GlobalFunctions.SetEmpCheckerFilter("empinfo"));
            // Newest application date first, ties broken by the higher voucher number. With UNION
            // this orders the combined rows, so it uses column names that both SELECT lists share.
            sqlSelect.Append(" Order by Appdate desc, VouchNo desc ");
            // Command, provider name and the class's mProvider connection string are all set
            // before the source is passed by reference to objDB.GetSqlDataSource.
            mSqlDataSource.SelectCommand = sqlSelect.ToString();
            mSqlDataSource.ProviderName = objDB.ProviderName;
            mSqlDataSource.ConnectionString = mProvider;
            objDB.GetSqlDataSource(ref mSqlDataSource);
        }

        /// <summary>
        /// Builds a single SELECT for the report type, choosing the SQL text by
        /// SpineGlobal.GDatabaseType. The module ID and action code are written into the text as
        /// literals, so only the approver code and the optional date are ? parameters. Recent fixes
        /// Action_ID at 0, and Approved, Rejected and Lapsed at 2, 3 and 4. History has no action
        /// filter. Rows are matched on WorkFlow_Log.Apr_Emp_Code alone.
        /// </summary>
        public void GetAdminSql(SqlDataSource mSqlDataSource, string reportType, string empCode)
        {
            string filterFromDt = "";
            PayslipUserSetUp objUserSetup = new HRUserSetup.PayslipUserSetUp();
            filterFromDt = objUserSetup.getWebDataFilter("ClaimsWebDataFilter", "ExpenseDtFilter");
            StringBuilder sqlSelect = new StringBuilder();
            sqlSelect.Remove(0, sqlSelect.Length);
            if (reportType == "Recent Applications")
            {
                // DBMSSql, MySql and MSSql share the nested INNER JOIN text. A database type
                // outside the listed cases appends nothing in this branch.
                switch (SpineGlobal.GDatabaseType)
                {
                    case (int)eDatabase.eDatabaseTypes.DBMSSql:
                    case (int)eDatabase.eDatabaseTypes.MySql:
                    case (int)eDatabase.eDatabaseTypes.MSSql:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        // The module ID is concatenated as its integer value rather than bound, so
                        // it needs no parameter slot.
                        sqlSelect.Append(" WHERE WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=0 ");
                        sqlSelect.Append(" AND WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                    // Same filters as the case above, written as a comma-separated FROM list with
                    // the join conditions moved into WHERE.
                    case (int)eDatabase.eDatabaseTypes.MS_Access:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo,");
                        sqlSelect.Append(" TravelExpenseMast,WorkFlow_Log ");
                        sqlSelect.Append(" WHERE TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID ");
                        sqlSelect.Append(" AND empinfo.emp_code = TravelExpenseMast.Emp_code ");
                        sqlSelect.Append(" AND WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=0 ");
                        sqlSelect.Append(" AND WorkFlow_Log.Apr_Emp_Code=? ");
                        break;

                }
            }
            else if (reportType == "Approved Applications")
            {
                switch (SpineGlobal.GDatabaseType)
                {
                    case (int)eDatabase.eDatabaseTypes.DBMSSql:
                    case (int)eDatabase.eDatabaseTypes.MySql:
                    case (int)eDatabase.eDatabaseTypes.MSSql:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=2 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                    // Same filters as the shared case above, again as a comma FROM list with the
                    // join conditions in WHERE.
                    case (int)eDatabase.eDatabaseTypes.MS_Access:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo,");
                        sqlSelect.Append(" TravelExpenseMast,WorkFlow_Log ");
                        sqlSelect.Append(" WHERE TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID ");
                        sqlSelect.Append(" AND empinfo.emp_code = TravelExpenseMast.Emp_code ");
                        sqlSelect.Append(" And WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=2 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                }
            }
            else if (reportType == "Rejected Applications")
            {
                switch (SpineGlobal.GDatabaseType)
                {
                    case (int)eDatabase.eDatabaseTypes.DBMSSql:
                    case (int)eDatabase.eDatabaseTypes.MySql:
                    case (int)eDatabase.eDatabaseTypes.MSSql:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=3 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                    // This MS_Access case uses the same nested INNER JOIN text as the cases above
                    // it.
                    case (int)eDatabase.eDatabaseTypes.MS_Access:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=3 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                }
            }
            else if (reportType == "Lapsed Applications")
            {
                switch (SpineGlobal.GDatabaseType)
                {
                    case (int)eDatabase.eDatabaseTypes.DBMSSql:
                    case (int)eDatabase.eDatabaseTypes.MySql:
                    case (int)eDatabase.eDatabaseTypes.MSSql:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=4 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                    case (int)eDatabase.eDatabaseTypes.MS_Access:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And Action_ID=4 ");
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;

                }
            }
            else if (reportType == "History")
            {
                switch (WebConnection.SpineGlobal.GDatabaseType)
                {
                    case (int)eDatabase.eDatabaseTypes.DBMSSql:
                    case (int)eDatabase.eDatabaseTypes.MySql:
                    case (int)eDatabase.eDatabaseTypes.MSSql:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;
                    case (int)eDatabase.eDatabaseTypes.MS_Access:
                        sqlSelect.Append(" SELECT empinfo.emp_t_code,empinfo.emp_name,");
                        sqlSelect.Append(" TravelExpenseMast.AppDate,TravelExpenseMast.ExpFromDate,");
                        sqlSelect.Append(" TravelExpenseMast.ExpToDate,TravelExpenseMast.Narrration,");
                        sqlSelect.Append(" TravelExpenseMast.TotAppAmt,TravelExpenseMast.VouchNo,TravelExpenseMast.Emp_code FROM empinfo INNER JOIN ");
                        sqlSelect.Append(" (TravelExpenseMast INNER JOIN WorkFlow_Log ");
                        sqlSelect.Append(" ON (TravelExpenseMast.VouchNo = WorkFlow_Log.App_ID))");
                        sqlSelect.Append(" ON empinfo.emp_code = TravelExpenseMast.Emp_code");
                        sqlSelect.Append(" where WorkFlow_Log.WorkModule_ID=" + Convert.ToInt32(WorkFlowRules.Modules.Expense));
                        sqlSelect.Append(" And WorkFlow_Log.Apr_Emp_Code=? ");
                        break;

                }
            }
            // Parameters are cleared only after the text is built, then refilled. The approver
            // code goes first because its ? comes before the optional date marker in every branch.
            mSqlDataSource.SelectParameters.Clear();
            mSqlDataSource.SelectParameters.Add("@Apr_Emp_Code", DbType.Int32, empCode);

            // With a configured date, ExpFromDate must be on or after it. This is appended after
            // the approver condition, matching the parameter order.
            if (filterFromDt != "")
            {
                sqlSelect.Append(" And TravelExpenseMast.ExpFromDate >= ? ");
                mSqlDataSource.SelectParameters.Add("@FilterFromDate", DbType.Date, filterFromDt);
            }

            // Columns are qualified with the table here because there is no UNION. Newest
            // application comes first, then the higher voucher number.
            sqlSelect.Append(" Order by TravelExpenseMast.Appdate desc,TravelExpenseMast.VouchNo desc ");
            mSqlDataSource.SelectCommand = sqlSelect.ToString();
            mSqlDataSource.ProviderName = objDB.ProviderName;
            mSqlDataSource.ConnectionString = mProvider;
            objDB.GetSqlDataSource(ref mSqlDataSource);
        }
        #endregion
    }
}
