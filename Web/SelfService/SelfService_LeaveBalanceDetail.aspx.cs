/*
 * Shows the signed-in employee's leave ledger for a chosen period, one leave type after another,
 * in a grid with collapsible groups. On the first request Page_Load stores user setup in hidden
 * fields and fills the leave-type list, from either the employee's grade settings or the types
 * allowed for the caller. It records those types as a comma-wrapped list in hdnLeaveType, and
 * FillDropDown loads the periods. Those hidden fields carry the state into the postback, where
 * btnView_Click turns the chosen period back into numeric bounds, loads the ledger data, and calls
 * processLeaveDetails once for each recorded type to append rows to one report table. Each
 * appended row carries a marker in its isHeader column, and GridView1_RowDataBound reads that
 * marker to style, merge or hide cells as the grid is bound.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Text;
using Microsoft.VisualBasic;
using System.Collections.Generic;

using HRLeave;
using SpineHREss;
using HRUserSetup;
using SpineAttendance;
using SpineCommon;

public partial class SelfService_LeaveBalanceDetail : System.Web.UI.Page
{
    /// <summary>
    /// Loads the ledger data in btnView_Click; its per-type DataSets (dataPL, dataCL and so on) are
    /// read right after that call.
    /// </summary>
    EmpLeaveApp objEmpLeaveApp = null;

    /// <summary>
    /// Service objects here are created within a single request and none keeps a value into the
    /// next one, so anything needed after postback is stored in hidden fields instead.
    /// </summary>
    EmpLeave objEmpLeaveProcessData = null;
    WebSetUp objWebSetUp = null;
    EmpInfo objEmpInfo = null;
    PayslipUserSetUp objUserSetup = null;
    DailyAttendance objDailyAtten = null;
    SearchData objSearchData = null;


    
    int rowCount = 0;
    StringBuilder sbHtml = null;

    /// <summary>
    /// Display text for the CO item; when user leave types are shown it joins the CO- and CO+ names
    /// with " / ", otherwise it is "CO".
    /// </summary>
    string strAddCO = "";
    /// <summary>
    /// Maps internal leave codes (PL, CL, CO-, CO+, L1 and so on) to the text shown in the list;
    /// GetUserDefinedLvTypes fills it before the list is built.
    /// </summary>
    Dictionary<string, string> dictLeaveType = null;

    /// <summary>
    /// Cell indexes into each grid row; they must follow the order in which btnView_Click adds
    /// columns to the report table, otherwise formatting lands in the wrong cells.
    /// </summary>
    const int cotherCSS = 0;
    const int ctype = 1;
    const int ctypeDesc = 2;
    const int copeningBal = 3;
    const int cconsumedDays = 4;
    const int cadjustmentDays = 5;
    const int cclosingBal = 6;

    /// <summary>
    /// cisHeader points at the row-kind marker (topHeader, subHeader1, subHeader2, empty, or blank
    /// for detail rows), which is hidden once it has been read.
    /// </summary>
    const int cdateDisp = 7;
    const int cremark = 8;
    const int cisHeader = 9;

    /// <summary>
    /// The theme is set here because ASP.NET only accepts a Page.Theme change during PreInit.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        // Cleared on every request so a validation message from an earlier click does not linger.
        lblErrMsg.Text = "";
        try
        {
            // Setup runs on the first request only; the View button's postback depends on the
            // hidden fields and list items this block leaves in view state.
            if (!IsPostBack)
            {
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/QuickInfo.aspx";


                // reqFor arrives encoded; its decoded value picks the branch below, with "emp"
                // using the employee's grade settings and any other value passed to the
                // allowed-types lookup.
                if (Convert.ToString(Request["reqFor"] ?? "").Trim() != String.Empty)
                {
                    hdnCallFrm.Value = General.DecodeData(Convert.ToString(Request["reqFor"] ?? "").Trim());
                }

                lblHeader.Text = "Leave Balance";



                objUserSetup = new PayslipUserSetUp(Session["Provider"].ToString());
                objUserSetup.WebUserSetup();

                // Kept in hidden fields because btnView_Click and the row formatting run on a
                // later postback where this setup object no longer exists.
                hdnSLHalfMode.Value = objUserSetup.SLHalfMode;
                hdnLeaveDesc.Value = objUserSetup.ShowLeaveDesc;
                hdnShowUserLeaveType.Value = Convert.ToString(objUserSetup.ShowUserLeaveTypeInRegister ?? "");

                hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());

                // The AdditionalLeave flag from this check decides whether the extra types L1 to
                // L5 may be offered in the emp branch.
                SelmeZo.SelmeZo objEssData = new SelmeZo.SelmeZo();
                objEssData.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));

                if (objEssData.AdditionalLeave == true)
                {
                    hdnAdditionalLeave.Value = "Y";
                }


                // Must be filled before either branch, because both index it by code; a code
                // absent from it throws KeyNotFoundException, which the catch below turns into a
                // redirect to the error page.
                dictLeaveType = GetUserDefinedLvTypes();

                if (hdnCallFrm.Value == "emp")
                {
                    objEmpInfo = new EmpInfo(Session["Provider"].ToString());

                    objEmpInfo.CallFill_EmpInfo(General.GetCurrentEmp());

                    objWebSetUp = new WebSetUp(Session["Provider"].ToString());
                    // Grade-level switches: each Web_xx equal to 1 adds that leave type to the
                    // list, in the fixed order PL, CL, SL, OL, CO, then L1 to L5.
                    objWebSetUp.FillLeaveSetting(objEmpInfo.Grade, false);

                    // The blank first item lets the list show no selection.
                    drpLeaveType.Items.Clear();
                    drpLeaveType.Items.Add(new ListItem("", ""));

                    if (objWebSetUp.Web_PL == 1)
                    {
                        drpLeaveType.Items.Add(new ListItem(dictLeaveType["PL"], "PL"));
                    }
                    if (objWebSetUp.Web_CL == 1)
                    {
                        drpLeaveType.Items.Add(new ListItem(dictLeaveType["CL"], "CL"));
                    }
                    if (objWebSetUp.Web_SL == 1)
                    {
                        drpLeaveType.Items.Add(new ListItem(dictLeaveType["SL"], "SL"));
                    }
                    if (objWebSetUp.Web_OL == 1)
                    {
                        drpLeaveType.Items.Add(new ListItem(dictLeaveType["OL"], "OL"));
                    }
                    if (objWebSetUp.Web_CO == 1)
                    {
                        // CO is listed once under the value CO even though it has two directions,
                        // spending (CO-) and earning (CO+).
                        strAddCO = (hdnShowUserLeaveType.Value == "Y" ? dictLeaveType["CO-"] + " / " + dictLeaveType["CO+"] : "CO");

                        drpLeaveType.Items.Add(new ListItem(strAddCO, "CO"));
                    }
                    if (hdnAdditionalLeave.Value == "Y")
                    {
                        if (objWebSetUp.Web_L1 == 1)
                        {
                            drpLeaveType.Items.Add(new ListItem(dictLeaveType["L1"], "L1"));
                        }
                        if (objWebSetUp.Web_L2 == 1)
                        {
                            drpLeaveType.Items.Add(new ListItem(dictLeaveType["L2"], "L2"));
                        }
                        if (objWebSetUp.Web_L3 == 1)
                        {
                            drpLeaveType.Items.Add(new ListItem(dictLeaveType["L3"], "L3"));
                        }
                        if (objWebSetUp.Web_L4 == 1)
                        {
                            drpLeaveType.Items.Add(new ListItem(dictLeaveType["L4"], "L4"));
                        }
                        if (objWebSetUp.Web_L5 == 1)
                        {
                            drpLeaveType.Items.Add(new ListItem(dictLeaveType["L5"], "L5"));
                        }
                    }
                }
                else
                {
                    objWebSetUp = new WebSetUp(Session["Provider"].ToString());
                    string strLTAllowed;

                    // Returns a comma-separated list of codes, e.g. "PL,CL,CO-"; empty entries are
                    // dropped by the split.
                    strLTAllowed = objWebSetUp.GetAllAllowedLeaveTypes_LeaveSettings(hdnCallFrm.Value);
                    if (strLTAllowed != string.Empty)
                    {
                        string[] strSplitArr = { "," };
                        string[] strFinalArr = strLTAllowed.Split(strSplitArr, StringSplitOptions.RemoveEmptyEntries);
                        for (int i = 0; i < strFinalArr.Length; i++)
                        {
                            // CO- is stored under the value CO so that it matches the ",CO," check
                            // in btnView_Click and the CO tables loaded there.
                            if (Convert.ToString(strFinalArr[i]) == "CO-")
                                strFinalArr[i] = "CO";

                            // Text choice: CO with user types on joins both CO names, CO otherwise
                            // shows "CO", and every other code is looked up in dictLeaveType.
                            drpLeaveType.Items.Add(new ListItem((strFinalArr[i] == "CO" && hdnShowUserLeaveType.Value == "Y") ? dictLeaveType["CO-"] + " / " + dictLeaveType["CO+"] : ((strFinalArr[i] != "CO") ? dictLeaveType[strFinalArr[i]] : "CO"), Convert.ToString(strFinalArr[i])));
                        }
                        // The blank item is inserted after the loop so it ends up first, as in the
                        // emp branch.
                        drpLeaveType.Items.Insert(0, new ListItem("", ""));


                    }

                }

                hdnLeaveType.Value = "";


                // Builds a comma-wrapped code list from the list values, e.g. PL, CL and CO give
                // ",PL,CL,CO,"; the blank item is skipped.
                for (int i = 0; i < drpLeaveType.Items.Count; i++)
                {
                    if (drpLeaveType.Items[i].Value != "")
                    {
                        hdnLeaveType.Value += ("," + drpLeaveType.Items[i].Value);
                    }
                }

                // The closing comma lets btnView_Click test membership with Contains(",XX,") so
                // one code cannot match part of another; with no types the value stays empty and
                // no block is built.
                if (hdnLeaveType.Value != "")
                {
                    hdnLeaveType.Value += ",";
                }

                FillDropDown();
            }
        }
        catch (Exception Ex)
        {
            // The exception is kept in GlobalFunctions.gException before the redirect to the error
            // page.
            GlobalFunctions.gException = Ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
    /// <summary>
    /// Fills drpPeriod with the periods available to the current employee, newest first; it only
    /// queries for the emp and hod callers with a known employee code, and otherwise leaves the
    /// list untouched.
    /// </summary>
    private void FillDropDown()
    {
        string strYear = "";
        DataSet ds = new DataSet();
        int intCheckrows = 0;
        SqlDataSource sqlSds = new SqlDataSource();

        if ((hdnCallFrm.Value == "emp" || hdnCallFrm.Value == "hod"))
        {
            if (hdnEmpCode.Value != "")
            {
                // Fills sqlSds by reference; its Select result is read back as a DataView.
                SearchData.LeaveStatusPeriod(ref intCheckrows, ref sqlSds, Convert.ToInt32(Conversion.Val(hdnEmpCode.Value ?? "")), Convert.ToString(Session["Provider"]));


                DataView dv = (DataView)sqlSds.Select(DataSourceSelectArguments.Empty);
                // Sorting on year1 descending puts the latest period first, so it becomes the
                // default selection.
                dv.Sort = "year1 Desc";

                DataTable table = dv.ToTable();

                ds = new DataSet();
                ds.Tables.Add(table);
            }
        }

        if (ds.Tables.Count > 0)
        {
            if (ds.Tables[0].Rows.Count > 0)
            {
                drpPeriod.Items.Clear();
                foreach (DataRow dr in ds.Tables[0].Rows)
                {
                    // Columns 0 and 1 hold the period start and end as year-then-month text; e.g.
                    // "202304" and "202403" give "April , 2023 - March , 2024" in an English
                    // culture. A value shorter than six characters throws here. btnView_Click
                    // splits this exact text on " , " and " - ", so the separators must stay as
                    // they are.
                    strYear = DateAndTime.MonthName(Convert.ToInt32((Convert.ToString(dr[0]).Substring(4, 2))), false) + " , " + (Convert.ToString(dr[0])).Substring(0, 4);
                    strYear += " - " + DateAndTime.MonthName(Convert.ToInt32((Convert.ToString(dr[1]).Substring(4, 2))), false) + " , " + (Convert.ToString(dr[1])).Substring(0, 4);

                    drpPeriod.Items.Add(strYear);
                }
            }
        }
    }
    /// <summary>
    /// Formats each row as it binds: the header row gets column captions, and each data row is
    /// styled from its hidden isHeader marker, with top rows kept whole, sub-header rows merged
    /// into one wide cell and empty rows turned into a thin spacer.
    /// </summary>
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[cotherCSS].Text = "+/-";
            // The caption reads "User Leave Type" when user type names are shown.
            e.Row.Cells[ctype].Text = (hdnShowUserLeaveType.Value == "Y" ? "User " : "") + "Leave Type";
            e.Row.Cells[ctypeDesc].Text = "Leave Type Desc";
            e.Row.Cells[copeningBal].Text = "Opn. Bal.";
            e.Row.Cells[cconsumedDays].Text = "Cons. Days";
            e.Row.Cells[cadjustmentDays].Text = "Credit Days";
            e.Row.Cells[cclosingBal].Text = "Avail. Bal.";
            e.Row.Cells[cdateDisp].Text = "Trans. Date";
            e.Row.Cells[cremark].Text = "Remark";


            e.Row.Cells[cotherCSS].Width = new Unit(5, UnitType.Percentage);

            // The marker column is hidden in the header as well as in every data row so the
            // columns stay aligned.
            e.Row.Cells[cisHeader].Visible = false;

            // The description column is shown only when ShowLeaveDesc is "Y"; data rows apply the
            // same rule below.
            if (Convert.ToString(hdnLeaveDesc.Value ?? "") != "Y")
            {
                e.Row.Cells[ctypeDesc].Visible = false;
            }

        }
        else if (e.Row.RowType == DataControlRowType.DataRow)
        {


            // The otherCSS cell holds span markup built in processLeaveDetails; decoding it makes
            // it render as an element instead of literal text.
            e.Row.Cells[cotherCSS].Text = Server.HtmlDecode(e.Row.Cells[cotherCSS].Text);
            // Conversion.Val reads the leading number and gives 0 for empty or non-numeric text
            // such as "&nbsp;", so balances always show two decimals, e.g. 10 becomes "10.00".
            e.Row.Cells[copeningBal].Text = string.Format("{0:0.00}", Conversion.Val(e.Row.Cells[copeningBal].Text ?? ""));

            // Consumed and credit days are reformatted only when nonzero, so rows with no movement
            // in that column keep their blank cell instead of showing 0.00.
            if (Conversion.Val(e.Row.Cells[cconsumedDays].Text ?? "") != 0)
                e.Row.Cells[cconsumedDays].Text = string.Format("{0:0.00}", Conversion.Val(e.Row.Cells[cconsumedDays].Text ?? ""));

            if (Conversion.Val(e.Row.Cells[cadjustmentDays].Text ?? "") != 0)
                e.Row.Cells[cadjustmentDays].Text = string.Format("{0:0.00}", Conversion.Val(e.Row.Cells[cadjustmentDays].Text ?? ""));

            e.Row.Cells[cclosingBal].Text = string.Format("{0:0.00}", Conversion.Val(e.Row.Cells[cclosingBal].Text ?? ""));

            // Date cells get the short weekday name below the date. "&nbsp;" is how an empty bound
            // cell renders.
            if (e.Row.Cells[cdateDisp].Text != "&nbsp;" && Information.IsDate(e.Row.Cells[cdateDisp].Text))
            {
                e.Row.Cells[cdateDisp].Text = e.Row.Cells[cdateDisp].Text + " </br><b>" + Convert.ToDateTime(e.Row.Cells[cdateDisp].Text).DayOfWeek.ToString().Substring(0, 3) + "</b>";
            }
            else
            {
                e.Row.Cells[cdateDisp].Text = e.Row.Cells[cdateDisp].Text;
            }


            // The description is decoded and trimmed for display only when descriptions are
            // switched on.
            if (Convert.ToString(hdnLeaveDesc.Value ?? "") == "Y")
                e.Row.Cells[ctypeDesc].Text = Server.HtmlDecode(e.Row.Cells[ctypeDesc].Text).Trim();
            else
                e.Row.Cells[ctypeDesc].Visible = false;

            // Right alignment lines up the four numeric columns.
            e.Row.Cells[copeningBal].HorizontalAlign = HorizontalAlign.Right;
            e.Row.Cells[cconsumedDays].HorizontalAlign = HorizontalAlign.Right;
            e.Row.Cells[cadjustmentDays].HorizontalAlign = HorizontalAlign.Right;
            e.Row.Cells[cclosingBal].HorizontalAlign = HorizontalAlign.Right;



            // Every row except the top summary row and the spacer gets lvDetails, which groups it
            // with the details of its leave type; sub-headers then add their own class below.
            if (e.Row.Cells[cisHeader].Text != "topHeader" && e.Row.Cells[cisHeader].Text != "empty")
            {
                e.Row.CssClass = "lvDetails";
            }

            if (e.Row.Cells[cisHeader].Text == "subHeader1" || e.Row.Cells[cisHeader].Text == "subHeader2")
            {
                if (e.Row.Cells[cisHeader].Text == "subHeader1")
                {
                    e.Row.CssClass = "lvDetails CustsubHeader1";
                }
                if (e.Row.Cells[cisHeader].Text == "subHeader2")
                {
                    e.Row.CssClass = "lvDetails CustsubHeader2";
                }

                // The caption in the type cell spans 8 columns and every cell from index 2 on is
                // hidden, so the row shows only the toggle cell and its caption.
                e.Row.Cells[ctype].ColumnSpan = 8;

                for (int j = 2; j < e.Row.Cells.Count; j++)
                {
                    e.Row.Cells[j].Visible = false;
                }
            }

            if (e.Row.Cells[cisHeader].Text == "topHeader")
            {
                // A top row whose consumed and credit totals are both zero has its "+" toggle
                // cleared.
                if (Conversion.Val(e.Row.Cells[cconsumedDays].Text ?? "") == 0 && Conversion.Val(e.Row.Cells[cadjustmentDays].Text ?? "") == 0)
                {
                    e.Row.Cells[cotherCSS].Text = string.Empty;
                }
            }

            if (e.Row.Cells[cisHeader].Text == "empty")
            {
                // Spacer row: the first cell spans 9 columns at 4 pixels high and all others are
                // hidden.
                e.Row.Cells[cotherCSS].ColumnSpan = 9;
                e.Row.Cells[cotherCSS].Height = new Unit(4, UnitType.Pixel);
                for (int j = 1; j < e.Row.Cells.Count; j++)
                {
                    e.Row.Cells[j].Visible = false;
                }
            }

            // The marker has done its job by now and is hidden for every data row.
            e.Row.Cells[cisHeader].Visible = false;
            e.Row.Cells[cremark].CssClass = "tdRemark";
        }
    }
    /// <summary>
    /// Returns false and sets lblErrMsg when no period is selected; any exception also yields
    /// false.
    /// </summary>
    private bool validateData()
    {
        try
        {
            bool blnReturn = true;
            int intCtrl = 0;

            if (drpPeriod.Text.Trim() == "")
            {
                lblErrMsg.Text = "Please Select the Period.";
                return false;
            }

            return blnReturn;
        }
        catch (Exception Ex)
        {
            return false;
        }

    }
    /// <summary>
    /// Builds the ledger for the selected period and binds it; nothing is loaded unless
    /// validateData passes.
    /// </summary>
    protected void btnView_Click(object sender, EventArgs e)
    {
        try
        {
            if (!validateData())
            {
                return;
            }

            string[] strArrSplitedEmpCode = GlobalFunctions.getSplitChar();
            StringBuilder stbEmpCode = new StringBuilder();


            string fromDt, toDt;
            string[] stringSeparators = new string[] { " , ", " - " };
            // Splitting "April , 2023 - March , 2024" gives ["April", "2023", "March", "2024"];
            // each bound is the year followed by the month id, and both must convert with
            // Convert.ToInt32 or the catch redirects to the error page.
            string[] arrSplit = drpPeriod.Text.Split(stringSeparators, StringSplitOptions.RemoveEmptyEntries);


            fromDt = arrSplit[1] + General.ReturnMonthID(arrSplit[0]);
            toDt = arrSplit[3] + General.ReturnMonthID(arrSplit[2]);


            objEmpLeaveApp = new EmpLeaveApp(Convert.ToString(Session["Provider"]));
            objEmpLeaveApp.SLHalfMode = hdnSLHalfMode.Value;

            // Fills the per-type DataSets read below; the selected list value and the archive
            // checkbox are passed through to the load.
            objEmpLeaveApp.LeaveBalanceDetailsAllLeaves(Convert.ToInt32(fromDt), Convert.ToInt32(toDt), Convert.ToInt32(Conversion.Val(Convert.ToString(General.GetCurrentEmp()) ?? "")), drpLeaveType.SelectedValue, chkGetReportFromArchiveData.Checked);

            // Column order here must match the cell index constants at the top of the class; the
            // four balance columns are double, so cells left unset stay DBNull rather than 0.
            DataTable dtReport = new DataTable();

            dtReport.Columns.Add("otherCSS");
            dtReport.Columns.Add("type");
            dtReport.Columns.Add("typeDesc");
            dtReport.Columns.Add("openingBal", typeof(double));
            dtReport.Columns.Add("consumedDays", typeof(double));
            dtReport.Columns.Add("adjustmentDays", typeof(double));
            dtReport.Columns.Add("closingBal", typeof(double));

            dtReport.Columns.Add("dateDisp");
            dtReport.Columns.Add("remark");
            dtReport.Columns.Add("isHeader");

            // Types are taken from hdnLeaveType, the list built on first load, in a fixed order;
            // each call appends one block to dtReport.
            if (hdnLeaveType.Value.Contains(",PL,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataPL, "PL");
            }

            if (hdnLeaveType.Value.Contains(",CL,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataCL, "CL");
            }

            if (hdnLeaveType.Value.Contains(",SL,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataSL, "SL");
            }

            if (hdnLeaveType.Value.Contains(",OL,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataOL, "OL");
            }

            if (hdnLeaveType.Value.Contains(",CO,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataCO, "CO");
            }

            if (hdnLeaveType.Value.Contains(",L1,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataL1, "L1");
            }
            if (hdnLeaveType.Value.Contains(",L2,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataL2, "L2");
            }
            if (hdnLeaveType.Value.Contains(",L3,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataL3, "L3");
            }
            if (hdnLeaveType.Value.Contains(",L4,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataL4, "L4");
            }
            if (hdnLeaveType.Value.Contains(",L5,"))
            {
                processLeaveDetails(dtReport, objEmpLeaveApp.dataL5, "L5");
            }

            // Binding raises GridView1_RowDataBound for each row, then GridView1_DataBound.
            GridView1.DataSource = dtReport;
            GridView1.DataBind();

            pnlSummary.Visible = true;

        }
        catch (Exception Ex)
        {
            GlobalFunctions.gException = Ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
    /// <summary>
    /// Appends one leave type's block to dtReport: a top row with opening balance and totals, then
    /// muster rows, then in-process application rows, each carrying a running balance, then a
    /// spacer row. Returns false on any exception, leaving rows already added in place.
    /// </summary>
    private bool processLeaveDetails(DataTable dtReport, DataSet pLeaveDs, string pLeaveType)
    {
        try
        {
            DataRow dr = null;

            string strLeaveType = string.Empty;
            string strLeaveDesc = string.Empty;

            objDailyAtten = new DailyAttendance(Session["Provider"].ToString());
            // CO is looked up as CO- first; its user type and description become the base names.
            objDailyAtten.CallFillAttenTypeMaster(pLeaveType == "CO" ? "CO-" : pLeaveType, true);


            strLeaveType = (hdnShowUserLeaveType.Value == "Y" ? objDailyAtten.UserAttenType : pLeaveType);
            strLeaveDesc = objDailyAtten.TypeDesc;


            if (pLeaveType == "CO")
            {
                if (hdnShowUserLeaveType.Value == "Y")
                {
                    // With user types on, CO+ is looked up and its names are joined to the CO-
                    // names with " / ".
                    objDailyAtten.CallFillAttenTypeMaster(pLeaveType == "CO" ? "CO+" : pLeaveType, true);
                    strLeaveType = strLeaveType + " / " + objDailyAtten.UserAttenType;
                    strLeaveDesc = strLeaveDesc + " / " + objDailyAtten.TypeDesc;
                }
                else
                {
                    strLeaveDesc = "Comp. Leave Enjoy / Accrued";
                }
            }

            // Table names inside pLeaveDs are built from the code, e.g. CLOpeningBal, CLMuster and
            // CLInprocess; a missing or empty table simply skips that section.
            string strOpeningBal = pLeaveType + "OpeningBal";
            string strMuster = pLeaveType + "Muster";
            string strInprocess = pLeaveType + "Inprocess";

            double totalConsDays = 0;
            double totalAdjustDays = 0;

            // blankrows is the index where this type's block begins, that is, the row count before
            // any row is added; the totals are written back to that row at the end.
            int blankrows = 0;

            if (dtReport != null)
            {
                if (dtReport.Rows.Count > 0)
                {
                    blankrows = dtReport.Rows.Count;
                }
            }

            if (pLeaveDs != null)
            {
                if (pLeaveDs.Tables.Count > 0)
                {

                    // openBal becomes the running balance: each later row shows it as its opening
                    // value and then moves it by that row's days.
                    double openBal = 0;

                    if (pLeaveDs.Tables.Contains(strOpeningBal))
                    {
                        if (pLeaveDs.Tables[strOpeningBal].Rows.Count > 0)
                        {
                            dr = dtReport.NewRow();

                            dr["type"] = strLeaveType + " ";

                            dr["typeDesc"] = strLeaveDesc;

                            dr["openingBal"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strOpeningBal].Rows[0][0]));
                            // The top row's span carries a "+" and the same "<code>Details" name
                            // as the data-toggle on the block's other rows, linking them by name.
                            dr["otherCSS"] = "<span data-toggleValue='" + pLeaveType + "Details'>+</span>";

                            dr["isHeader"] = "topHeader";
                            dtReport.Rows.Add(dr);

                            openBal = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strOpeningBal].Rows[0][0]));
                        }
                    }

                    if (pLeaveDs.Tables.Contains(strMuster))
                    {
                        if (pLeaveDs.Tables[strMuster].Rows.Count > 0)
                        {
                            dr = dtReport.NewRow();

                            dr["type"] = "Muster Data";
                            dr["otherCSS"] = "<span data-toggle='" + pLeaveType + "Details'></span>";
                            dr["isHeader"] = "subHeader1";

                            dtReport.Rows.Add(dr);

                            for (int i = 0; i < pLeaveDs.Tables[strMuster].Rows.Count; i++)
                            {
                                dr = dtReport.NewRow();

                                dr["dateDisp"] = GlobalFunctions.FormatDate((Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["ReqDate"])), 6);

                                dr["type"] = (strLeaveType ?? "");

                                dr["typeDesc"] = strLeaveDesc;
                                dr["openingBal"] = openBal;

                                // for leave type CO
                                if (Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["reportType"]).ToLower() == "muster")
                                {
                                    if (Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["AttenType"]) == "CO+")
                                    {
                                        dr["adjustmentDays"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                        openBal = openBal + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));

                                        totalAdjustDays = totalAdjustDays + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                    }
                                    else
                                    {
                                        dr["consumedDays"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));

                                        openBal = openBal - Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                        totalConsDays = totalConsDays + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                    }
                                }
                                else if ((Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["reportType"])).ToLower() == "adjustment" || (Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["reportType"])).ToLower() == "encashment")
                                {
                                    if (Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"])) > 0)
                                    {
                                        dr["consumedDays"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));

                                        openBal = openBal - Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                        totalConsDays = totalConsDays + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"]));
                                    }
                                    else
                                    {
                                        dr["adjustmentDays"] = Math.Abs(Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"])));

                                        openBal = openBal + Math.Abs(Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"])));
                                        totalAdjustDays = totalAdjustDays + Math.Abs(Conversion.Val(Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["totDays"])));
                                    }
                                }


                                // The closing balance is the running balance after this row; e.g.
                                // opening 10, a 2-day leave gives 8, then a -1.5 adjustment gives
                                // 9.5.
                                dr["closingBal"] = openBal;
                                if ((Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["reportType"])).ToLower() == "encashment")
                                {
                                    dr["remark"] = "[Encashment] " + pLeaveDs.Tables[strMuster].Rows[i]["Remark"];
                                }
                                else if ((Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["reportType"])).ToLower() == "adjustment")
                                {
                                    // The automatic-adjustment tags are removed from the remark,
                                    // after the [Adjustment] prefix.
                                    dr["remark"] = "[Adjustment]" + Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["Remark"]).Replace("[ Auto Adjustment by HR]", "").Replace("[ Auto Adjustment by HOD]", "");
                                }
                                else
                                {
                                    dr["remark"] = Convert.ToString(pLeaveDs.Tables[strMuster].Rows[i]["Remark"]);
                                }

                                dr["otherCSS"] = "<span data-toggle='" + pLeaveType + "Details'></span>";

                                dtReport.Rows.Add(dr);
                            }
                        }
                    }

                    if (pLeaveDs.Tables.Contains(strInprocess))
                    {
                        if (pLeaveDs.Tables[strInprocess].Rows.Count > 0)
                        {
                            dr = dtReport.NewRow();

                            dr["type"] = "Leave Application In process for Approval";
                            dr["otherCSS"] = "<span data-toggle='" + pLeaveType + "Details'></span>";
                            dr["isHeader"] = "subHeader2";

                            dtReport.Rows.Add(dr);

                            for (int i = 0; i < pLeaveDs.Tables[strInprocess].Rows.Count; i++)
                            {
                                dr = dtReport.NewRow();

                                dr["dateDisp"] = (GlobalFunctions.FormatDate((Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["FromDate"])), 6) + " to " + GlobalFunctions.FormatDate((Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["ToDate"])), 6));
                                dr["type"] = (strLeaveType ?? "");

                                dr["typeDesc"] = strLeaveDesc;

                                dr["openingBal"] = openBal;

                                // for leave type CO
                                if (Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppType"]) == "CO+")
                                {
                                    dr["adjustmentDays"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));
                                    openBal = openBal + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));

                                    totalAdjustDays = totalAdjustDays + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));
                                }
                                else
                                {
                                    dr["consumedDays"] = Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));

                                    openBal = openBal - Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));
                                    totalConsDays = totalConsDays + Conversion.Val(Convert.ToString(pLeaveDs.Tables[strInprocess].Rows[i]["AppDay"]));
                                }

                                dr["closingBal"] = openBal;

                                dr["remark"] = pLeaveDs.Tables[strInprocess].Rows[i]["Remarks"];

                                dr["otherCSS"] = "<span data-toggle='" + pLeaveType + "Details'></span>";

                                dtReport.Rows.Add(dr);
                            }
                        }
                    }
                    // A spacer row closes every block whose DataSet has tables, even one with no
                    // data rows.
                    dr = dtReport.NewRow();
                    dr["otherCSS"] = "<span data-toggle='" + pLeaveType + "Details'></span>";
                    dr["isHeader"] = "empty";
                    dtReport.Rows.Add(dr);

                    // The totals go on the first row this call added, which is the top row when an
                    // opening balance exists; with the example above it shows consumed 3, credit
                    // 1.5 and balance 8.5.
                    dtReport.Rows[blankrows]["consumedDays"] = totalConsDays;
                    dtReport.Rows[blankrows]["adjustmentDays"] = totalAdjustDays;

                    dtReport.Rows[blankrows]["closingBal"] = openBal;
                }
            }
            return true;
        }
        catch (Exception ex)
        {
            return false;
        }
    }
    /// <summary>
    /// Runs after binding; an empty grid, e.g. when no leave types were listed, gets a message
    /// instead.
    /// </summary>
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        if (GridView1.Rows.Count == 0)
        {
            lblMsg.Text = "No details available";
        }
    }

    /// <summary>
    /// Returns a map from internal code (SpineType) to display text: the UserAttenType when user
    /// types are shown, otherwise the code itself. ToDictionary throws if two rows share a
    /// SpineType, and Page_Load's catch sends that to the error page.
    /// </summary>
    private Dictionary<string, string> GetUserDefinedLvTypes()
    {
        objDailyAtten = new DailyAttendance(Convert.ToString(Session["Provider"]));
        DataTable dt = GlobalFunctions.getDataTable(objDailyAtten.FillAttenType(true));

        Dictionary<string, string> dict;

        if (hdnShowUserLeaveType.Value == "Y")
        {
            dict = new Dictionary<string, string>();
            dict = dt.AsEnumerable().ToDictionary<DataRow, string, string>(x => Convert.ToString(x["SpineType"]), x => Convert.ToString(x["UserAttenType"]));
        }
        else
        {
            dict = new Dictionary<string, string>();
            dict = dt.AsEnumerable().ToDictionary<DataRow, string, string>(x => Convert.ToString(x["SpineType"]), x => Convert.ToString(x["SpineType"]));
        }
        return dict;

    }
}
