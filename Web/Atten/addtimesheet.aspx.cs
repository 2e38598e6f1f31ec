/*
 * Serves a mobile-themed page where the current employee either adds a time sheet for a chosen
 * period or submits an existing one. The mode ("Add" or "Submit") comes from the decoded "cl"
 * query value and is kept in hdnCallFrom. On first load, Page_Load copies time-sheet settings into
 * hidden fields and binds the period list and two parallel date lists, all valued by Sheet_id;
 * choosing a period fills the date boxes and, when submitting, loads the daily rows into ListView1
 * through fillDailyDetails. btnSave_Click checks the workflow setup and, in Submit mode, checks
 * that some hours are entered and optionally that no day exceeds attended hours, then saves the
 * master record and redirects to the requests home. Hidden fields and view state carry settings
 * across postbacks, because the object fields are rebuilt on every request.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Microsoft.VisualBasic;
using SpineAttendance;
using SpineCommon;
using HRUserSetup;
using SpineWorkFlow;

public partial class Atten_AddTimeSheet : System.Web.UI.Page
{
    /// <summary>
    /// The business objects are created afresh inside the handlers that use them, so none of them
    /// carries data from one request to the next.
    /// </summary>
    private SpineAttendance.TimeSheet objTimeSheet = null;
    private SpineAttendance.DailyAttendance objDailyAttendance = null;
    private HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    private SpineWorkFlow.WorkFlowRules objWorkFlowRules = null;
    /// <summary>
    /// Only receives the output of DateTime.TryParse, so that a date list's text is checked as a
    /// date before it is reformatted; the parsed value itself is not read.
    /// </summary>
    private DateTime tempDate;

    private void Page_PreInit(Object sender, EventArgs e)
    {
        // The theme has to be set in PreInit, because ASP.NET rejects a theme change later in the
        // page life cycle.
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            // Messages are cleared on every request, including postbacks, so a message from an
            // earlier action does not linger.
            lblMsg.Text = "";
            lblErrMsg.Text = "";
            
            // Everything in this block runs only on the first request; settings and list contents
            // survive postbacks through hidden fields, view state and the lists' own state.
            if (!IsPostBack)
            {
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("timesheet");

                if (Convert.ToString(Request["cl"] ?? "").Trim() != "")
                {
                    // Later handlers compare this decoded mode against "Add" and "Submit" to
                    // choose their behaviour.
                    hdnCallFrom.Value = Convert.ToString(General.DecodeData(Request["cl"]) ?? "").Trim();
                }

                lblTopHeader.Text = "Time Sheet " ;
                if (hdnCallFrom.Value == "Add")
                {
                    lblHeader.Text = "Choose Week";
                }
                else
                {
                    // Any other mode is shown as the header, HTML-encoded because it comes from
                    // the query string.
                    lblHeader.Text = HttpUtility.HtmlEncode(hdnCallFrom.Value);
                }

                objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                objUserSetUp.GetTimeSheetSett();
                // Settings are copied into hidden fields so that postback handlers and the list
                // binding events can read them without loading the setup again.
                hdnTimesheetAutoApprove.Value = Convert.ToString(objUserSetUp.TimesheetAutoApprove ?? "");
                hdnTSGrpCaption.Value = Convert.ToString(objUserSetUp.TSGrpCaption ?? "");
                hdnTSShowEffectiveDate.Value = objUserSetUp.TSShowEffectiveDate;
                hdnTSShowFrmTimeToTime.Value = objUserSetUp.TSShowFrmTimeToTime;

                // When the detail view is turned off, the list and buttons are disabled and
                // nothing is bound.
                if (objUserSetUp.ShowDetailView == "N")
                {
                    lblErrMsg.Text = "* This mode is currently not available.";
                    drpTimeSheet.Enabled = false;
                    btnSave.Enabled = false;
                    btnClear.Enabled = false;
                    return;
                }
                
                SqlDataSource dsSheets = new SqlDataSource();
                DataTable dt = new DataTable();
                DataTable dtPrj = new DataTable();

                if (hdnCallFrom.Value == "Add")
                {
                    // In Add mode the data source lists the employee's time-sheet periods.
                    TimeSheet.TimeSheetDefList(dsSheets, Convert.ToString(General.GetCurrentEmp()), Convert.ToString(Session["Provider"]));
                }
                else if(hdnCallFrom.Value == "Submit")
                {
                    // Stored in view state because btnSave_Click runs on a later postback and
                    // needs the actual-hours setting then.
                    ViewState["DoValidateActualHours"] = objUserSetUp.ValidTimeTS;
                    btnSave.Text = "Submit";
					// Submit mode binds a second list whose text is the master id (SheetMastId)
					// and whose value is Sheet_id, and the same source also feeds the period lists
					// below. Selecting by Sheet_id later finds the master id, which
					// fillDailyDetails and btnSave_Click read from the item's text.
					TimeSheet.TimeSheetDefProjIdList(dsSheets, Convert.ToString(General.GetCurrentEmp()), Convert.ToString(Session["Provider"]), "dialyentry");
                    if (dsSheets != null)
                    {
                        dtPrj = ((DataView)dsSheets.Select(DataSourceSelectArguments.Empty)).ToTable();
                        if (dtPrj != null)
                        {
                            drpTimeSheetProjId.DataSource = dtPrj;
                            drpTimeSheetProjId.DataTextField = "SheetMastId";
                            drpTimeSheetProjId.DataValueField = "Sheet_id";
                            drpTimeSheetProjId.DataBind();

                            drpTimeSheetProjId.Items.Insert(0, new ListItem("", ""));
                        }
                    }
                }

                // The three lists share one table and use Sheet_id as their value, so selecting
                // the same Sheet_id in each lines up the period with its own start and end dates.
                if (dsSheets != null)
                {
                    dt = ((DataView)dsSheets.Select(DataSourceSelectArguments.Empty)).ToTable();

                    if (dt != null)
                    {
                        drpTimeSheet.DataSource = dt;
                        drpTimeSheet.DataTextField = "SheetDesc";
                        drpTimeSheet.DataValueField = "Sheet_id";
                        drpTimeSheet.DataBind();

                        // The "Select" item at index 0 has an empty value, which the handlers
                        // treat as no period chosen and which btnClear_Click returns to.
                        drpTimeSheet.Items.Insert(0, new ListItem("Select", ""));

                        drpFromDate.DataSource = dt;
                        drpFromDate.DataTextField = "FromDt";
                        drpFromDate.DataValueField = "Sheet_id";
                        drpFromDate.DataBind();

                        drpFromDate.Items.Insert(0, new ListItem("", ""));

                        drpToDate.DataSource = dt;
                        drpToDate.DataTextField = "ToDt";
                        drpToDate.DataValueField = "Sheet_id";
                        drpToDate.DataBind();

                        drpToDate.Items.Insert(0, new ListItem("", ""));
                    }
                }
            }
        }
        catch (Exception)
        {
        }
    }

    protected void drpTimeSheet_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            // An empty value means the "Select" entry, so the dates are cleared instead.
            if (drpTimeSheet.SelectedValue != "")
            {
                // Selecting by value works because the date lists are keyed by the same Sheet_id;
                // if no item matches, ListControl throws and the rest of the handler does not run.
                drpFromDate.SelectedValue = drpTimeSheet.SelectedValue;
                drpToDate.SelectedValue = drpTimeSheet.SelectedValue;

                // Each date is reformatted only when its list text parses as a date, so a blank or
                // unparsable entry leaves the text box unchanged.
                if (DateTime.TryParse(drpFromDate.SelectedItem.Text, out tempDate))
                {
                    txtFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(drpFromDate.SelectedItem.Text, 6);
                }

                if (DateTime.TryParse(drpToDate.SelectedItem.Text, out tempDate))
                {
                    txtToDate.Text = SpineCommon.GlobalFunctions.FormatDate(drpToDate.SelectedItem.Text, 6);
                }

                if (Convert.ToString(hdnCallFrom.Value ?? "") == "Submit")
                {
                    // In Submit mode the master-id list is aligned to the same Sheet_id, and the
                    // daily rows for that master and date range are bound.
                    drpTimeSheetProjId.SelectedValue = drpTimeSheet.SelectedValue;
                    fillDailyDetails();
                }

                objTimeSheet = new SpineAttendance.TimeSheet();
                // Conversion.Val turns a non-numeric value into 0 instead of throwing. The
                // definition is reloaded to check its status: an IsActive of 2 disables saving
                // with the deactivated message, and any other value re-enables it.
                objTimeSheet.fillTimeSheetDef(Convert.ToInt32(Conversion.Val(drpTimeSheet.SelectedValue ?? "")));
                if (Conversion.Val(Convert.ToString(objTimeSheet.IsActive)) == 2)
                {
                    btnSave.Enabled = false;
                    lblErrMsg.Text = "Selected Time sheet is Deactive";
                }
                else
                {
                    btnSave.Enabled = true;
                    lblErrMsg.Text = string.Empty;
                }
            }
            else
            {
                drpFromDate.SelectedValue = "";
                drpToDate.SelectedValue = "";

                txtFromDate.Text = "";
                txtToDate.Text = "";
            }
        }
        catch (Exception) 
        { 
        }
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // Both workflow checks run before any time-sheet data is read, so an employee without
            // approvers, or a module without a valid rule, gets a message and nothing is saved.
            objWorkFlowRules = new WorkFlowRules(Convert.ToString(Session["Provider"]));
            if (objWorkFlowRules.ValidateWorkflow(Convert.ToInt32(WorkFlowRules.Modules.TimeSheet), General.GetCurrentEmp()) == false)
            {
                lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                return;
            }

            if (objWorkFlowRules.ValidateWorkflowRule(Convert.ToInt32(WorkFlowRules.Modules.TimeSheet)) == false)
            {
                lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator.";
                return;
            }

            objTimeSheet = new SpineAttendance.TimeSheet();

            // Becomes true only if at least one day column has a positive total; Add mode skips
            // this check entirely.
            bool bValidSubmit = false;
            if (Convert.ToString(hdnCallFrom.Value ?? "") == "Submit")
            {
                DateTime dtSheetFromDate = new DateTime();
                DateTime dtSheetToDate = new DateTime();
                decimal dcSheetTotalHrs = 0, dcActualToalHrs = 0, dtHrs = 0;
                int iRecCount = 0;

                DataSet dsTimeSheet = new DataSet();

                // Loads the employee's sheet for the selected period and master id; the from date
                // is returned by reference and is then advanced one day per column in the
                // actual-hours loop.
                dsTimeSheet = objTimeSheet.FillEmpSheet(Convert.ToInt32(drpTimeSheet.SelectedValue), Convert.ToInt32(drpTimeSheetProjId.SelectedItem.Text), General.GetCurrentEmp(), ref dtSheetFromDate, ref dtSheetToDate, ref iRecCount, false, "", "");

                // With the "Y" setting each day's entered hours are compared with attendance;
                // otherwise the code only checks that some hours were entered.
                if (Convert.ToString(ViewState["DoValidateActualHours"] ?? "").Trim().ToUpper() == "Y")
                {
                    objDailyAttendance = new DailyAttendance(Convert.ToString(Session["Provider"]));

                    DataSet dsDailyAttendance = new DataSet();
                    dsDailyAttendance = objDailyAttendance.DailyAttendenceReport(General.GetCurrentEmp(), txtFromDate.Text, txtToDate.Text, "", false);

                    if (dsTimeSheet != null && dsDailyAttendance != null)
                    {
                        if (dsTimeSheet.Tables.Count > 0 && dsDailyAttendance.Tables.Count > 0)
                        {
                            // Columns from index 2 onward are treated as one day each, starting at
                            // the sheet's from date; the first two columns are not summed.
                            for (int i = 2; i < dsTimeSheet.Tables[0].Columns.Count; i++)
                            {
                                // Field<decimal> requires every value in the column to be a
                                // non-null decimal, whereas the branch without attendance checks
                                // reads values through Conversion.Val.
                                dcSheetTotalHrs = dsTimeSheet.Tables[0].AsEnumerable().Select(x => x.Field<decimal>(dsTimeSheet.Tables[0].Columns[i].ColumnName)).Sum();
                                if (dcSheetTotalHrs > 0)
                                {
                                    bValidSubmit = true;
                                }

                                // The decimal total is turned into hours.minutes form before the
                                // comparison; for example, 7.5 hours becomes 7.30.
                                dtHrs = Convert.ToDecimal(getTimeHrsMinsValue(Convert.ToDouble(dcSheetTotalHrs)));

                                dcActualToalHrs = 0;
                                // The filter uses a #MM/dd/yyyy# literal in the invariant culture,
                                // the form DataView expressions read dates in, to find the
                                // attendance row for the current day. With no row the actual hours
                                // stay 0, so any hours entered for that day fail the check.
                                dsDailyAttendance.Tables[0].DefaultView.RowFilter = "dt=#" + Convert.ToDateTime(dtSheetFromDate).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "#";
                                if (dsDailyAttendance.Tables[0].DefaultView.Count > 0)
                                {
                                    dcActualToalHrs = Convert.ToDecimal(Conversion.Val(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[0]["TotHrs"])));
                                }

                                // The first day that exceeds attended hours stops the save, and
                                // the message names that date.
                                if (dtHrs > dcActualToalHrs)
                                {
                                    lblErrMsg.Text = "For date : " + SpineCommon.GlobalFunctions.FormatDate(dtSheetFromDate, 6) + "<br/>Total hours can not be greater than actual hours.";
                                    return;
                                }

                                // Advanced once per column so the date keeps pace with the column
                                // being checked.
                                dtSheetFromDate = dtSheetFromDate.AddDays(1);
                            }
                        }
                    }
                }
                else
                {
                    if (dsTimeSheet != null)
                    {
                        if (dsTimeSheet.Tables.Count > 0)
                        {
                            for (int i = 2; i < dsTimeSheet.Tables[0].Columns.Count; i++)
                            {
                                // Values go through Conversion.Val, so nulls or text count as 0
                                // instead of failing.
                                dcSheetTotalHrs = dsTimeSheet.Tables[0].AsEnumerable().Select(x => Convert.ToDecimal(Conversion.Val(Convert.ToString(x[dsTimeSheet.Tables[0].Columns[i].ColumnName])))).Sum();
                                if (dcSheetTotalHrs > 0)
                                {
                                    bValidSubmit = true;
                                }
                            }
                        }
                    }
                }

                if (!bValidSubmit)
                {
                    lblErrMsg.Text = "* Timesheet is not valid for submission, please check work hours.";
                    return;
                }
            }

            // Add mode saves with master id 0 and SubmitToHOD1 0; the Submit branch below replaces
            // these with the selected master id and 1.
            objTimeSheet.SheetMastId = 0;
            objTimeSheet.SheetId = Convert.ToInt32(drpTimeSheet.SelectedValue);
            objTimeSheet.emp_code = General.GetCurrentEmp();
            objTimeSheet.IsEditable = 1;
            objTimeSheet.AppDate = System.DateTime.Now.Date;
            objTimeSheet.AppTime = SpineCommon.GlobalFunctions.getDateTimeNow();
            // The dates come from the text boxes filled when the period was chosen, not from the
            // date lists.
            objTimeSheet.FromDt = Convert.ToDateTime(txtFromDate.Text);
            objTimeSheet.ToDt = Convert.ToDateTime(txtToDate.Text);
            objTimeSheet.AppStatus = "I";
            objTimeSheet.Remark = "";
            objTimeSheet.SubmitToHOD1 = 0;
            objTimeSheet.EmpEmail_WF = Convert.ToString(Session["EmpEmail"]);
            objTimeSheet.EmpMobile_WF = Convert.ToString(Session["EmpMobile"]);
            objTimeSheet.EmpTcode_WF = Convert.ToString(Session["EmpTCode"]);
            objTimeSheet.EmpName_WF = Convert.ToString(Session["EmpName"]);
            objTimeSheet.RequestFrom = "mobileapp";
            if (Convert.ToString(hdnCallFrom.Value ?? "") == "Submit")
            {
                objTimeSheet.SheetMastId = Convert.ToInt32(drpTimeSheetProjId.SelectedItem.Text);
                objTimeSheet.SubmitToHOD1 = 1;

                // AddTransRecords "n" and the auto-approve flag are set only on submission; the
                // flag follows the "Y" setting stored in hdnTimesheetAutoApprove at first load.
                objTimeSheet.AddTransRecords = "n";

                if (Convert.ToString(hdnTimesheetAutoApprove.Value ?? "") == "Y")
                {
                    objTimeSheet.TimesheetAutoApproveOnSubmit = true;
                }
                else
                {
                    objTimeSheet.TimesheetAutoApproveOnSubmit = false;
                }
            }

            objTimeSheet.IsCallfromMobile = true;

            // On success the redirect passes false, so the response is not ended by a thread
            // abort; on failure the message wording follows the mode.
            if (objTimeSheet.SaveTimeSheeetMast(objTimeSheet.SheetMastId))
            {
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("timesheet"), false);
            }
            else
                lblMsg.Text = "Time sheet not " + (hdnCallFrom.Value == "Add"?"added.":"submitted.");
        }
        catch (Exception)
        {
            // Any exception, including an unparsable date or id, ends with the same message as a
            // refused save.
            lblMsg.Text = "Time sheet not " + (hdnCallFrom.Value == "Add" ? "added." : "submitted.");
        }
    }
    protected void btnClear_Click(object sender, EventArgs e)
    {
        // Index 0 of each list is the blank or "Select" entry inserted at load, so these steps
        // return every list to no selection.
        if (drpTimeSheet.Items.Count > 0)
        {
            drpTimeSheet.SelectedIndex = 0;
        }

        if (drpFromDate.Items.Count > 0)
        {
            drpFromDate.SelectedIndex = 0;
        }

        if (drpToDate.Items.Count > 0)
        {
            drpToDate.SelectedIndex = 0;
        }

        if (drpTimeSheetProjId.Items.Count > 0)
        {
            drpTimeSheetProjId.SelectedIndex = 0;
        }
        
        txtFromDate.Text = "";
        txtToDate.Text = "";
        // Rows from the previous selection are removed before the list is rebound.
        ListView1.Items.Clear();
        ListView1.DataBind();
    }

    /// <summary>
    /// Converts decimal hours to an hours.minutes number by formatting to two decimals and scaling
    /// the fraction to minutes. For example, 8.25 gives "8.25", and 25/100*60 = 15, so the result
    /// is 8.15; 8.05 gives 3 minutes, padded to "8.03". If the formatted text has no '.', the
    /// result is 0.
    /// </summary>
    private double getTimeHrsMinsValue(double NumericValue)
    {
        string[] timehrs = string.Format("{0:0.00}", NumericValue).Split('.');
        string valString = "";
        double minValue = 0, hrsValue = 0;

        if (timehrs.Length > 1)
        {
            minValue = Math.Round(Convert.ToDouble(Conversion.Val(timehrs[1] ?? "")) / 100 * 60);

            valString = Convert.ToString(Conversion.Val(timehrs[0] ?? "")); 
            if (minValue < 10)
            {
                valString = valString + ".0" + minValue;
            }
            else
            {
                valString = valString + "." + minValue;
            }

            hrsValue = Conversion.Val(valString ?? "");
        }

        return hrsValue;
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // An empty list shows "Details not found." only when a period is chosen, so a cleared page
        // stays silent.
        if (ListView1.Items.Count == 0)
        {
            if (drpTimeSheet.SelectedValue != "")
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                lblMsg.Text = "";
            }
        }
        else
        {
            HtmlControl divPagers = null;
            divPagers = (HtmlControl)ListView1.FindControl("divPager");
            if (divPagers != null)
            {
                // The pager is shown only for more than five rows; hdnTotalRecordCount is set by
                // SqlDataSource1_Selected during the select that comes before this event.
                if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
                {
                    divPagers.Visible = false;
                }
                else
                {
                    divPagers.Visible = true;
                }
            }

            // The from/to time header is hidden unless the setting is "Y", matching the per-row
            // time block hidden in ListView1_ItemDataBound.
            if (hdnTSShowFrmTimeToTime.Value != "Y")
            {
                HtmlControl div1 = (HtmlControl)ListView1.FindControl("Div1");
                if (div1 != null)
                {
                    div1.Visible = false;
                }
            }
        }
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblMasterName = null;
        Label lblEffectiveDt = null;
        Label lblActualDt = null;
        Label lblFromTime = null;
        Label lblToTime = null;
        Label lblworkHrs = null;
        HtmlControl divContentListBox = null;

        // The group caption from the time-sheet settings is written to the list's header label as
        // each item is bound.
        Label lblProjHeadG = (Label)ListView1.FindControl("lblProjHeadG");
        lblProjHeadG.Text = hdnTSGrpCaption.Value;

        // Odd data indexes get the alternate-row class, which replaces the class attribute; for
        // example, rows 1, 3 and 5 are shaded.
        if (e.Item.DataItemIndex % 2 != 0)
        {
            divContentListBox = (HtmlControl)e.Item.FindControl("divBox");
            
            if (divContentListBox != null)
            {
                divContentListBox.Attributes.Add("class", "listBox TimeSheetDetailLstAlternateRow");
            }
        }

        if (hdnTSShowFrmTimeToTime.Value != "Y")
        {
            HtmlControl divTime = (HtmlControl)e.Item.FindControl("divTime");
            if (divTime != null)
            {
                divTime.Visible = false;
            }
        }

        lblMasterName = (Label)e.Item.FindControl("lblMasterName");
        lblEffectiveDt = (Label)e.Item.FindControl("lblEffectiveDt");
        lblActualDt = (Label)e.Item.FindControl("lblActualDt");
        lblFromTime = (Label)e.Item.FindControl("lblFromTime");
        lblToTime = (Label)e.Item.FindControl("lblToTime");
        lblworkHrs = (Label)e.Item.FindControl("lblworkHrs");

        if (lblMasterName != null)
        {
            // Names are cut to their first 10 characters after trimming.
            if (lblMasterName.Text.Trim().Length > 10)
            {
                lblMasterName.Text = lblMasterName.Text.Trim().Substring(0, 10);
            }
        }

        if (lblEffectiveDt != null)
        {
            if (lblEffectiveDt.Text.Trim() != "")
            {
                // The effective date is reformatted to month/day and then hidden in every case.
                lblEffectiveDt.Text = string.Format("{0:MM/dd}", Convert.ToDateTime(lblEffectiveDt.Text));
            }
            lblEffectiveDt.Visible = false;
        }

        if (lblActualDt != null)
        {
            if (lblActualDt.Text.Trim() != "")
            {
                lblActualDt.Text = string.Format("{0:MM/dd}", Convert.ToDateTime(lblActualDt.Text));
            }
        }

        if (lblFromTime != null)
        {
            if (lblFromTime.Text.Trim() != "")
            {
                lblFromTime.Text = SpineCommon.GlobalFunctions.FormatDate(lblFromTime.Text, 106);
            }
        }

        if (lblToTime != null)
        {
            if (lblToTime.Text.Trim() != "")
            {
                lblToTime.Text = SpineCommon.GlobalFunctions.FormatDate(lblToTime.Text, 106);
            }
        }

        if (lblworkHrs != null)
        {
            if (lblworkHrs.Text.Trim() != "")
            {
                // Hours with a decimal point show two decimals (7.5 becomes 7.50); whole hours are
                // padded to two digits (8 becomes 08).
                if (lblworkHrs.Text.Trim().Contains("."))
                {
                    lblworkHrs.Text = string.Format("{0:0.00}", Conversion.Val(lblworkHrs.Text ?? ""));
                }
                else
                {
                    lblworkHrs.Text = string.Format("{0:00}", Conversion.Val(lblworkHrs.Text ?? ""));
                }
            }
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // The data source is configured in code, so it is set up again before the new page of rows
        // is bound.
        fillDailyDetails();
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows holds the row count of the select, which ListView1_DataBound uses to decide
        // whether to show the pager.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    private void fillDailyDetails()
    {
        try
        {
            if (drpTimeSheet.SelectedValue != "")
            {
                objTimeSheet = new SpineAttendance.TimeSheet();
                // Configures SqlDataSource1 by reference for the master id shown in the project
                // list's text (0 when blank or non-numeric), the current employee and the date
                // range from the text boxes, then binds the rows.
                objTimeSheet.getTimeSheetMastList(ref SqlDataSource1, Convert.ToInt32(Conversion.Val(drpTimeSheetProjId.SelectedItem.Text ?? "")), 0, General.GetCurrentEmp(), "", "", txtFromDate.Text.Trim(), txtToDate.Text.Trim(), "", "", "", "", "", "");

                ListView1.DataBind();
            }
            else
            {
                ListView1.Items.Clear();
                ListView1.DataBind();
            }
        }
        catch (Exception) 
        { 
        }
    }
}
