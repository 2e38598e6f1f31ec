/*
 * Renders a one-day team leave and attendance view as an HTML table. On first load, Page_Load
 * copies user-setup flags into hidden fields and FillComboBox binds the employee's teams to
 * cmbTeam. That binding raises cmbTeam_DataBound, which selects the first team and calls
 * GenerateReport for today. GenerateReport loads planned leave, actual leave and team members,
 * writes one row per shown member, and gets each member's day cell from GetPlannerReportLeaveRow,
 * sharing the actual rows through the dvActualLeaves field. The day buttons, the team change and
 * the filter checkboxes all rebuild from the day kept in hdnCurrentDate. Errors go to lblErrMsg
 * and processing continues.
 */
using System;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Collections;
using System.Data;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using System.Data.OracleClient;
using System.Reflection;
using Microsoft.VisualBasic;



public class ViewPlannerReport : System.Web.UI.Page
{
    private const int ConIODt = 3;
    private const int ConIOEntryTime = 4;
    private const int ConIO = 5;
    private const int ConIOSwipDt = 8;
    private const int ConIOEntryDtTime = 9;
    private const int ConIOemp_code = 0;
    private const int ConIOemp_name = 1;
    private const int ConIOemp_t_code = 2;
    private const int ConIOUserIPAdd = 6;
    private const int ConIOUserMacName = 7;

    protected ScriptManager ScriptManager1;
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Label lblMsg;
    protected Label lblErrMsg;
    protected DropDownList cmbTeam;
    protected LinkButton btnPrevMonth;
    protected Label lblMonth;
    protected HiddenField hdnCurrentMonth;
    /// <summary>
    /// Carries the shown day between requests. GenerateReport writes it with DateTime.ToString() in
    /// the current culture, and the day, team and filter handlers read it back with
    /// Convert.ToDateTime. It must therefore hold a value before any of those events fires; on
    /// first load it is set by the GenerateReport call that the team binding triggers.
    /// </summary>
    protected HiddenField hdnCurrentDate;
    protected LinkButton btnNextMonth;
    protected CheckBox chkActlLeaves;
    protected CheckBox chkWeeklyOff;
    protected CheckBox chkCardPunch;
    protected CheckBox chkABSMark;
    protected CheckBox chkLeavesPlaned;
    protected CheckBox chkActualOD;
    protected CheckBox chkPlannedOD;
    protected CheckBox chkPaidHoliday;
    protected CheckBox chkTravelDesk;
    protected CheckBox chkTraining;
    protected HtmlTableCell divPendingTimeSheet;
    protected CheckBox chkTimeSheet;
    protected HtmlTableCell spnPendingTimeSheet;
    protected HtmlTableCell tdpendingExpicon;
    protected CheckBox chkExpense;
    protected HtmlTableCell tdpendingExpchk;
    protected HtmlTableRow trPendingExpense;
    protected Literal divContent;
    protected Panel pnlReportSelection;
    protected UpdatePanel UpdatePanel1;
    protected HiddenField txtSelectedDT;
    protected HiddenField hdnRequestDt;
    protected HiddenField hdnEmpCode;
    protected HiddenField hdnShowNewFeatureDashboardList;
    protected HiddenField hdnHideIPAddrAndMachName;
    /// <summary>
    /// The Show flags are filled once from user setup on first load and come back with each
    /// postback. The row builder compares them only with "Y" and "N", so any other value leaves the
    /// swipe attributes and the pending timesheet and expense marks off.
    /// </summary>
    protected HiddenField hdnShowEmpDtls;
    protected HiddenField hdnShowSwipeDtls;
    protected HiddenField hdnShowPendingTimeSheet;
    protected HiddenField hdnShowPendingExpense;
    /// <summary>
    /// Set by GenerateReport from the current user's own row in the selected team. The row builder
    /// adds swipe attributes only when this is exactly "1".
    /// </summary>
    protected HiddenField hdnSupervisor;
    /// <summary>
    /// Holds the member count as text. It is written before the table is built and then read back
    /// into the header's Total Count cell.
    /// </summary>
    protected HiddenField hdnTotalEmpCount;

    /// <summary>
    /// Both lookup objects are created anew at the start of every GetPlannerReportLeaveRow call, so
    /// each employee row uses its own pair. They are read only by the pending timesheet and expense
    /// marking.
    /// </summary>
    private SpineExpense.OtherExpense objOthExp;
    private SpineAttendance.TimeSheet ObjTimeSheet;
    /// <summary>
    /// Each use creates a new instance from the Provider session value, so nothing loaded by one
    /// request or call carries over to the next.
    /// </summary>
    private HRLeave.LeavePlanner objLeavePlanner = null;
    private HRLeave.TeamMastTrans objTeamMastTrans = null;
    /// <summary>
    /// Shared by GenerateReport and GetPlannerReportLeaveRow. GenerateReport filters it to one
    /// employee's parent rows and passes a copy. The row builder then refilters it to the rows
    /// linked to each parent, which is why GenerateReport sets its filter again for every employee.
    /// </summary>
    DataView dvActualLeaves = null;
    SpineAttendance.DailyAttendance objAttendance = null;

    #region Events
    #region Page Events
    /// <summary>
    /// Runs on every request, but only the first GET configures the page and renders. Later
    /// postbacks are handled by the control events, which rebuild the table from hdnCurrentDate.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Called before the postback check so that the current employee is resolved on every
        // request.
        General.GetCurrentEmp();
        // A missing AppBaseUrl concatenates as an empty string, which gives a link of
        // "/homepage.aspx".
        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/homepage.aspx";
        if (!IsPostBack)
        {
            try
            {
                lblHeader.Text = "My Team";
                // The setup object is loaded first and its display flags are copied afterwards
                // into hidden fields, which keep them for postbacks.
                HRUserSetup.PayslipUserSetUp objUserSetup = new HRUserSetup.PayslipUserSetUp();
                objUserSetup.WebUserSetup();
                hdnShowEmpDtls.Value = objUserSetup.ShowEmpDtls;
                hdnShowSwipeDtls.Value = objUserSetup.ShowSwipeDtls;
                hdnShowPendingTimeSheet.Value = objUserSetup.ShowPendingTimeSheet;
                hdnShowPendingExpense.Value = objUserSetup.ShowPendingExpense;

                // An exception from this validation call is caught below. The filter cells then
                // keep their declared visibility and the team list is never bound, so no report is
                // drawn.
                SelmeZo.SelmeZo objSelmeZo = new SelmeZo.SelmeZo();
                Page objPage = new Page();
                objSelmeZo.ValidateHRMobile(Convert.ToString(objPage.Session["ModuleKey"]));

                // The pending timesheet and expense filters start hidden.
                divPendingTimeSheet.Visible = false;
                spnPendingTimeSheet.Visible = false;
                chkTimeSheet.Visible = false;
                tdpendingExpicon.Visible = false;
                tdpendingExpchk.Visible = false;

                // Binding the team list raises cmbTeam_DataBound, and that handler renders the
                // first report.
                FillComboBox();
            }
            catch (Exception err)
            {
                // The page still renders, with lblErrMsg set and no table.
                ReturnToErrorPage(err);
            }
        }
    }

    /// <summary>
    /// Page.Theme can only be assigned during PreInit, which is why the mobile theme is applied
    /// here and not in Page_Load.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }
    #endregion Page Events
    #endregion Events

    #region Methods

    #region FillCombo
    /// <summary>
    /// Binds the teams of the current employee to cmbTeam. DataBind raises cmbTeam_DataBound during
    /// the call, so the first report is already built by the time the empty-list check below runs.
    /// </summary>
    private void FillComboBox()
    {
        try
        {
            // Fill Team Combo
            this.objLeavePlanner = new HRLeave.LeavePlanner(Convert.ToString(Session["Provider"]));
            DataTable dt = this.objLeavePlanner.GetTeamNamesForEmp(General.GetCurrentEmp());
            // ReturnToErrorPage only sets a label. Execution continues after it, so the list is
            // still bound with whatever was returned.
            if (this.objLeavePlanner.ex != null)
                this.ReturnToErrorPage(this.objLeavePlanner.ex);

            // Binding an empty table still raises DataBound. That handler finds no items and skips
            // the report, leaving only the message set here.
            this.cmbTeam.DataSource = dt;
            this.cmbTeam.DataBind();

            // Hides the filter and navigation panel so that none of the handlers that parse
            // hdnCurrentDate can be triggered when no team exists.
            if (dt.Rows.Count == 0)
            {
                this.pnlReportSelection.Visible = false;
                this.lblMsg.Text = "No Team is Assigned to you.";
            }
        }
        catch (Exception e)
        {
            this.ReturnToErrorPage(e);
        }
    }
    #endregion Fill combo

    #region ReturnToErrorPage
    /// <summary>
    /// Shows the message on the page without redirecting. Callers carry on after calling it.
    /// </summary>
    private void ReturnToErrorPage(Exception ex)
    {
        this.lblErrMsg.Text = ex.Message;
    }
    #endregion ReturnToErrorPage

    #region GenerateReport
    /// <summary>
    /// Builds the one-day team table for pDt and writes it into divContent as raw HTML. Any
    /// exception is shown in lblErrMsg instead of rendering the table.
    /// </summary>
    private void GenerateReport(DateTime pDt)
    {
        try
        {
            // Prepare Header - Dates
            this.hdnCurrentDate.Value = pDt.ToString();
            this.lblMonth.Text = pDt.ToString("dd-MMM-yy");
            // fromDate and toDate both equal the report day. Every query, clipping step and day
            // count below therefore covers a single day.
            DateTime dtMonth = pDt;
            DateTime fromDate = pDt;
            DateTime toDate = pDt;

            //----------------------------------------------
            StringBuilder str = new StringBuilder();
            int mTeamCode = 0;
            string birthdate = "";
            // With no team selected, team code 0 is passed to the data calls.
            if (this.cmbTeam.SelectedValue != "")
                mTeamCode = Convert.ToInt32(this.cmbTeam.SelectedValue);

            this.objLeavePlanner = new HRLeave.LeavePlanner(Convert.ToString(Session["Provider"]));
            // Planned leave rows for the team and day. Employees are taken from this view, and
            // later each employee's planned rows are passed to the row builder as a copy.
            DataView dvLeaveRecords = this.objLeavePlanner.GetLeavePlannerDataForTeamEmp(mTeamCode, fromDate, toDate, General.GetCurrentEmp());
            // Actual leave rows go into the shared field so that the row builder can refilter the
            // same view to find rows linked by RefTransNo.
            this.dvActualLeaves = this.objLeavePlanner.GetActualLeavesDataForTeamEmp(mTeamCode, fromDate, toDate, General.GetCurrentEmp());

            this.objTeamMastTrans = new HRLeave.TeamMastTrans(Convert.ToString(Session["Provider"]));
            // One view of the team's members serves three purposes in turn, each with its own row
            // filter: the supervisor lookup, the count and the rows to display.
            DataView dvAttendees = this.objTeamMastTrans.GetTeamTransData(mTeamCode);
            // Looks up the current user's own row to read the supervisor flag. A missing or blank
            // flag is treated as "0".
            dvAttendees.RowFilter = "emp_code=" + Session["EmpCode"] + " ";
            if (dvAttendees.Count > 0)
            {
                this.hdnSupervisor.Value = dvAttendees[0]["Team_IsSupervisor"].ToString() != "" ? dvAttendees[0]["Team_IsSupervisor"].ToString() : "0";
            }
            else
            {
                this.hdnSupervisor.Value = "0";
            }
            // The filter is cleared before the next one is set, because one view is reused for
            // several purposes.
            dvAttendees.RowFilter = string.Empty;

            // The count covers members marked public, plus the current user even if not public.
            dvAttendees.RowFilter = " (ispublic=1 or (IsPublic=0 and emp_code =" + General.GetCurrentEmp() + " ))";
            // For example, five members with IsPublic 1 plus a current user with IsPublic 0 give a
            // Total Count of "6".
            this.hdnTotalEmpCount.Value = Convert.ToString(dvAttendees.Count);
            dvAttendees.RowFilter = string.Empty;

            // The table is built as a string and assigned to the Literal at the end. Every text
            // value taken from data is HTML-encoded before it is appended.
            str.Append("<table id='tbEmployeeDays' style='margin-bottom:20px;' cellspacing='0'>");
            str.Append("<tr class='clsHead'>");
            str.Append(@"<td class='clsBold' colspan='2'>");
            str.Append(@"<span style='margin-left: 10px;color:#006699;font-size: 15px;'>");
            str.Append(" Total Count : ");
            str.Append(Convert.ToString(this.hdnTotalEmpCount.Value ?? ""));
            str.Append("</span>");
            str.Append("</td>");
            str.Append("</tr>");
            // The name heading spans three header rows: the count row, the date row and the
            // weekday row.
            str.Append(@"<tr class='clsHead'><td rowspan='3' class='clsEmpName clsBold day_heading'> ");
            str.Append(" <i class='fas fa-user'></i> ");
            str.Append("Employees | Days</td>");
            str.Append("</tr>");
            StringBuilder strDays = new StringBuilder();
            StringBuilder strWeekDayforTable = new StringBuilder();
            // With datediff at 1, the loop writes one date cell and one weekday cell; each title
            // holds the 1-based position, here "1".
            int datediff = 1;
            for (int i = 0; i < datediff; i++)
            {
                strDays.Append("<td class='clsBold days' title='");
                strDays.Append(i + 1);
                strDays.Append("'>");
                strDays.Append(dtMonth.ToString("dd-MMM-yy"));
                strDays.Append("</td>");
                strWeekDayforTable.Append("<td title='");
                strWeekDayforTable.Append(i + 1);
                strWeekDayforTable.Append("' class='clsBold ");

                // Enum names are culture-independent, so this test matches Sunday on any server
                // culture and sets the 'sunday' class.
                if (Convert.ToString(dtMonth.DayOfWeek) == "Sunday")
                {
                    strWeekDayforTable.Append(" sunday'>");
                }
                else
                {
                    strWeekDayforTable.Append(" weekday'>");
                }

                // Appending the enum writes its English name, such as "Monday", into the cell.
                strWeekDayforTable.Append(dtMonth.DayOfWeek);
                strWeekDayforTable.Append("</td>");
            }
            str.Append("<tr class='clsHead'>");
            str.Append(strDays.ToString());
            str.Append("</tr>");
            str.Append("<tr class='clsHead'>");
            str.Append(strWeekDayforTable.ToString());
            str.Append("</tr>");
            // Gives one row per distinct employee code among the planned leave records.
            DataTable dtEmployees = dvLeaveRecords.ToTable(true, "Emp_code");
            for (int i = 0; i < dtEmployees.Rows.Count; i++)
            {
                int totalDays = 0;
                // The filter narrows the planned rows to one employee so that that employee's days
                // can be summed.
                dvLeaveRecords.RowFilter = "emp_code=" + dtEmployees.Rows[i]["emp_code"];
                for (int j = 0; j < dvLeaveRecords.Count; j++)
                {
                    // Each planned row contributes its own clipped length. Two overlapping rows on
                    // the same day therefore add 2.
                    DateTime monthFromDate = Convert.ToDateTime(dvLeaveRecords[j]["fromDate"]);
                    DateTime monthToDate = Convert.ToDateTime(dvLeaveRecords[j]["toDate"]);
                    // Leave ranges are clipped to the report day. For example, leave from the 1st
                    // to the 10th, viewed on the 5th, is clipped to 5–5, so the total is 0 + 1 = 1
                    // day.
                    if (monthFromDate.Date < fromDate.Date)
                        monthFromDate = fromDate;
                    if (monthToDate.Date > toDate.Date)
                        monthToDate = toDate;
                    totalDays += Convert.ToInt32(monthToDate.Subtract(monthFromDate).TotalDays) + 1;
                }
                // Finds the member's row in the team view so that the total can be written back
                // onto it.
                dvAttendees.RowFilter = "emp_code=" + dtEmployees.Rows[i]["emp_code"];
                if (dvAttendees.Count > 0)
                {
                    // This writes through the view into the team table. Rows for employees with no
                    // planned leave keep their original value.
                    dvAttendees[0]["TotalPlannedDays"] = totalDays;
                }
            }
            // The rows shown are members with IsPublic 1, plus the current user's row whatever its
            // IsPublic value.
            dvAttendees.RowFilter = " IsPublic = 1 or emp_code = " + General.GetCurrentEmp();
            dvAttendees.Sort = "TotalPlannedDays desc";
            dvAttendees.Sort = "emp_name asc";
            // The loop works on a copy of the filtered view. Later filter changes on the team view
            // cannot change which rows are drawn.
            DataTable dtAttendees = dvAttendees.ToTable();
            for (int i = 0; i < dtAttendees.Rows.Count; i++)
            {
                // This employee's planned rows. They are copied into the row builder call as its
                // last argument.
                dvLeaveRecords.RowFilter = "emp_code=" + dtAttendees.Rows[i]["emp_code"];
                // Only parent actual rows (RefTransNo null) go into the row builder. The linked
                // rows are read there through the same dvActualLeaves field.
                this.dvActualLeaves.RowFilter = "emp_code=" + dtAttendees.Rows[i]["emp_code"] + " and RefTransNo is null";
                // The name cell spans a single row.
                str.Append("<tr><td rowspan='");
                str.Append(1);
                birthdate = "";
                // A birthday is detected by month and day only, so the year of birth does not
                // matter.
                if (Convert.ToDateTime(dtAttendees.Rows[i]["do_birth"]).Month == dtMonth.Month && Convert.ToDateTime(dtAttendees.Rows[i]["do_birth"]).Day == dtMonth.Day)
                {
                    // The raw date value is kept as text. A non-empty string later switches on the
                    // cake icon and is parsed again for its title.
                    birthdate = Convert.ToString(dtAttendees.Rows[i]["do_birth"]);
                }
                str.Append("' class='u_name'>");

                // Folder name used both for the existence check and for building the image URL.
                string strPath = "EmpPhotoes";
                string strImageName = string.Empty;
                // Trimmed, so a name made only of spaces is treated as no photo and gets the
                // default image.
                string strProductPhoto = Convert.ToString(dtAttendees.Rows[i]["Photo"]).Trim();
                str.Append(" <div class='row' style='width: 300px;'> ");
                str.Append(" <div class='col-sm-4'  style='padding-left:15px;'> <div class=''>");
                str.Append("<img class='uImg' src='");
                // When no photo name is stored, or the file is missing, the default image is
                // shown.
                if (strProductPhoto != string.Empty && General.CheckFileExists(General.GetUserDataPath(strPath, strProductPhoto)))
                {
                    strImageName = General.GetImagePath(strPath, strProductPhoto, "");
                }
                else
                {
                    strImageName = General.GetImagePath(strPath, "EmpPhoto.jpg", "");
                }
                // The path is encoded because it is placed inside a single-quoted src attribute.
                str.Append(HttpUtility.HtmlEncode(strImageName)); 
                str.Append("' alt='Photo' />");
                str.Append(" </div> ");
                str.Append(" </div> ");
                str.Append(" <div class='col-sm-6' style='padding-left:0px;'> ");
                // The name is encoded twice, for the title attribute and for the visible text,
                // because both come from data.
                str.Append(" <span title='" + HttpUtility.HtmlEncode(dtAttendees.Rows[i]["emp_name"].ToString()) + "' class='u_name topheader-email' style='white-space:normal;'>");
                str.Append(HttpUtility.HtmlEncode(dtAttendees.Rows[i]["emp_name"].ToString()));
                str.Append(" </span><br /> ");
                str.Append(" <span class='user_code'> ");
                str.Append(HttpUtility.HtmlEncode(dtAttendees.Rows[i]["emp_t_code"].ToString()));
                str.Append(" </span> ");
                str.Append(" </div> ");
                // The icon appears only when the member's birth month and day match the report
                // day.
                if (birthdate != "")
                {
                    str.Append(" <div style='cursor: pointer;' title='Birthday On ");
                    // The title shows only day and month, for example "Birthday On 05-Mar", and
                    // not the year.
                    str.Append(Convert.ToDateTime(birthdate).ToString("dd") + "-" + Convert.ToDateTime(birthdate).ToString("MMM"));
                    str.Append(" ' ");
                    str.Append(" class='col-sm-2 '> ");
                    str.Append(" <i class='fas fa-birthday-cake cake_icon'></i> ");
                    str.Append(" </div> ");
                }
                str.Append(" </div> ");
                str.Append("</td>");
                // Both tables are passed as ToTable() copies, so the row builder can add columns
                // without affecting these views.
                str.Append(this.GetPlannerReportLeaveRow(dvActualLeaves.ToTable(), dtMonth, true, birthdate, Convert.ToInt32(Conversion.Val(dtAttendees.Rows[i]["emp_code"].ToString())), dvLeaveRecords.ToTable()));
                str.Append("</tr>");
                str.Append("<tr>");
                str.Append("</tr>");
            }
            str.Append("</table>");
            // The Literal is assigned only here. An exception part-way leaves divContent as it was
            // before this call.
            this.divContent.Text = str.ToString();
        }
        catch (Exception ex)
        {
            // An exception thrown inside the row builder is caught there and does not reach this
            // handler.
            this.ReturnToErrorPage(ex);
        }
    }
    #endregion GenerateReport

    #region GetPlannerReportLeaveRow
    /// <summary>
    /// Builds the day cell(s) for one employee. dtLeaveRecords holds that employee's actual rows
    /// with RefTransNo null; dtEmpLeavePlanned holds the planned rows. Returns the cell markup, or
    /// "" after showing the error in lblErrMsg.
    /// </summary>
    private string GetPlannerReportLeaveRow(DataTable dtLeaveRecords, DateTime dtMonth, bool IsActualLeave, string birthdate, int mEmpCode, DataTable dtEmpLeavePlanned = null)
    {
        try
        {
            
            // Works in three stages. It gathers the days each actual row covers, builds a
            // pipe-separated class list and a tooltip for the one cell from actual, planned and
            // pending sources, and then writes the td with at most one icon. mEmpCode comes from
            // Conversion.Val on the code text, so "12ab" becomes 12 and non-numeric text becomes
            // 0.
            bool isNonEditable = false;
            DateTime monthFromDate = DateTime.Today;
            DateTime monthToDate = DateTime.Today;
            DateTime monthDayDate = dtMonth;
            StringBuilder str = new StringBuilder();
            ArrayList arrList = new ArrayList();
            // Created on every call and used only when the timesheet or expense filter is checked
            // and a pending mark is being considered.
            objOthExp = new SpineExpense.OtherExpense();
            ObjTimeSheet = new SpineAttendance.TimeSheet();
            bool isBirthday = false;

            // A new column is added to the table passed in. The caller passes a fresh ToTable()
            // copy each time; passing the same table twice would throw a duplicate-column error.
            DataColumn col = new DataColumn();
            col.ColumnName = "UtiFlag";
            // Every row gets "N" by default, and nothing here changes it. So the UtiFlag='N'
            // clause in the filter below keeps all rows.
            col.DefaultValue = "N";
            dtLeaveRecords.Columns.Add(col);

            // dv is the table's own DefaultView, so the UtiFlag column added above can be used in
            // its filter.
            DataView dv = dtLeaveRecords.DefaultView;
            string tooltipMessage = "";
            string cssstyles = string.Empty;
            string requestedDtText = "";
            string[] req_arr = null;
            string appType = "";
            bool IsWeeklyOff = false;
            bool IsPaidHoliday = false;
            // Collects the day numbers each actual row covers into arrList. A day is left out when
            // a linked row (RefTransNo = this Transno) already covers that day.
            for (int j = 0; j < dtLeaveRecords.Rows.Count; j++)
            {
                // Each actual row's own date range, before it is clipped to the report day.
                DateTime fDate = Convert.ToDateTime(dtLeaveRecords.Rows[j]["fromDate"]);
                DateTime tDate = Convert.ToDateTime(dtLeaveRecords.Rows[j]["toDate"]);
                // Switches the shared view to the rows linked to this parent. The switch replaces
                // the per-employee filter that GenerateReport set, and the next employee sets it
                // again.
                if (IsActualLeave)
                    this.dvActualLeaves.RowFilter = "RefTransNo=" + Convert.ToInt32(Conversion.Val(Convert.ToString(dtLeaveRecords.Rows[j]["Transno"])));
                // Dates before the report day are clipped up to it. The walk then starts at the
                // report day at the earliest.
                if (fDate.Date < dtMonth.Date)
                    fDate = dtMonth;
                // Steps one day at a time. It stops at the row's end date or at the report day,
                // whichever it reaches first.
                for (DateTime date = fDate; true; date = date.AddDays(1).Date)
                {
                    // Reset for each day, so a linked row covering one day does not hide the next.
                    isNonEditable = false;
                    if (IsActualLeave)
                    {
                        // Any linked row whose day range contains this day excludes it.
                        for (int i = 0; i < this.dvActualLeaves.Count; i++)
                        {
                            monthFromDate = Convert.ToDateTime(this.dvActualLeaves[i]["fromDate"]);
                            monthToDate = Convert.ToDateTime(this.dvActualLeaves[i]["toDate"]);
                            // Only the day-of-month numbers are compared, not full dates. A linked
                            // row from 28 to 3 therefore matches no day.
                            if (date.Day >= monthFromDate.Day && date.Day <= monthToDate.Day)
                            {
                                isNonEditable = true;
                            }
                        }
                    }
                    // Collects the day numbers that no linked row covers.
                    if (!isNonEditable)
                        arrList.Add(date.Day);
                    // Example: a row from the 3rd to the 7th, viewed on the 5th, is clipped to
                    // start on the 5th. Day 5 is added unless a linked row covers it, and the loop
                    // breaks at once because the date equals the report day. A row that starts
                    // after the report day stops only when it reaches its own end date.
                    if (date.Date == tDate.Date || monthDayDate.Date == date.Date)
                        break;
                }
            }
            // The page shows a single day, so this loop runs once, with i = 1.
            int datediff = 1;

            for (int i = 1; i <= datediff; i++)
            {
                // Each cell starts with no classes, no tooltip and cleared flags.
                cssstyles = string.Empty;
                tooltipMessage = string.Empty;
                IsWeeklyOff = false;
                IsPaidHoliday = false;
                isBirthday = false;
                if (birthdate.Trim() != "")
                {
                    if (Convert.ToDateTime(birthdate).Day == i)
                    {
                        isBirthday = true;
                        cssstyles = "";
                    }
                }
                // Keeps the rows whose from–to range contains the report day.
                dv.RowFilter = "fromDate <= #" + dtMonth.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# And toDate >= #" + dtMonth.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# and UtiFlag='N'";
                // Dates are written in invariant MM/dd/yyyy between # signs, the literal form
                // DataView expressions read, so the filter does not depend on the server culture.
                // With no matching row, the else branch clears the tooltip and the request date.
                if (dv.Count > 0)
                {
                    // Every matching row can replace the tooltip. The later rows in the view
                    // therefore usually decide which remark is shown.
                    for (int j = 0; j < dv.Count; j++)
                    {

                        // The branches are tried in order and only the first true one runs. A
                        // CardPunch row with the actual-leave filter checked takes this branch,
                        // not the card-punch branch below.
                        if ((Convert.ToString(dv[j]["LeaveType"]) == "---" || Convert.ToString(dv[j]["Module"]) == "CardPunch") && chkActlLeaves.Checked)
                        {
                            // The previous remark is kept and joined with a comma only when the
                            // tooltip so far is exactly "0.5". Otherwise the newest remark
                            // replaces it.
                            tooltipMessage = tooltipMessage == "0.5" ? tooltipMessage + ", " + Convert.ToString(dv[j]["Remark"]) : Convert.ToString(dv[j]["Remark"]);
                        }
                        else if ((Convert.ToString(dv[j]["LeaveType"]) == "O" || Convert.ToString(dv[j]["Module"]) == "CardPunch") && chkActualOD.Checked)
                        {
                            tooltipMessage = tooltipMessage == "0.5" ? tooltipMessage + ", " + Convert.ToString(dv[j]["Remark"]) : Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "TravelDesk" && chkTravelDesk.Checked)
                        {
                            // Travel desk, training, holiday and card punch rows use their remark
                            // alone, replacing any earlier tooltip.
                            tooltipMessage = Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "Training" && chkTraining.Checked)
                        {
                            tooltipMessage = Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "Holiday" && chkPaidHoliday.Checked)
                        {
                            tooltipMessage = Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "Holiday" && chkWeeklyOff.Checked)
                        {
                            // A Holiday row reaches this branch only when the paid-holiday filter
                            // is off. Both Holiday branches set the same remark.
                            tooltipMessage = Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "CardPunch" && chkCardPunch.Checked)
                        {
                            tooltipMessage = Convert.ToString(dv[j]["Remark"]);
                        }
                        else if (Convert.ToString(dv[j]["Module"]) == "Absent" && chkABSMark.Checked)
                        {
                            // An absence remark is used only when no earlier row gave a tooltip.
                            // If one did, the tooltip is cleared instead.
                            tooltipMessage = tooltipMessage == "" ? Convert.ToString(dv[j]["Remark"]) : "";
                        }
                        // Format code 133 is passed to the shared date formatter. Any matching row
                        // sets the request date shown in the cell title.
                        requestedDtText = SpineCommon.GlobalFunctions.FormatDate(dtMonth, 133);
                        // Actual mode adds class names from LeaveType, AppType and Module. The
                        // LeaveType and AppType tests form one else-if chain, while the Module
                        // tests below are separate, so one row can add both a leave class and a
                        // module class.
                        if (IsActualLeave)
                        {
                            //actual Leaves
                            isBirthday = true;
                            // Classes build up as a pipe-separated list. The icon step below only
                            // tests whether the list contains a name, so the order of the list
                            // does not matter.
                            if (Convert.ToString(dv[j]["LeaveType"]).Trim() == "---" && Convert.ToString(dv[j]["AppType"]).Trim() != string.Empty)
                            {
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|actualLeave";
                                }
                                else
                                {
                                    cssstyles = "actualLeave";
                                }
                            }
                            else if (Convert.ToString(dv[j]["LeaveType"]).Trim() == "O" && Convert.ToString(dv[j]["AppType"]).Trim() == string.Empty)
                            {
                                // An "O" row counts as an actual OD only when its AppType is
                                // blank.
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|actual_OD";
                                }
                                else
                                {
                                    cssstyles = "actual_OD";
                                }
                            }
                            else if (Convert.ToString(dv[j]["AppType"]).Trim() == "WO")
                            {
                                // Example: a first row gives "actualLeave" and a later row with
                                // AppType WO turns the list into "actual_weeklyOff". The cell then
                                // draws the weekly-off icon, not the leave icon.
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    if (cssstyles.Contains("actualLeave"))
                                    {
                                        // Replace changes every occurrence of the name, so other
                                        // classes in the list keep their place.
                                        cssstyles = cssstyles.Replace("actualLeave", "actual_weeklyOff");
                                    }
                                    else
                                    {
                                        cssstyles += "|actual_weeklyOff";
                                    }
                                }
                                else
                                {
                                    cssstyles = "actual_weeklyOff";
                                }
                            }
                            else if (Convert.ToString(dv[j]["AppType"]).Trim() == "PH")
                            {
                                // The same rule applies to paid holidays, which also take over
                                // from an actual leave already in the list.
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    if (cssstyles.Contains("actualLeave"))
                                    {
                                        cssstyles = cssstyles.Replace("actualLeave", "actual_paidHoliday");
                                    }
                                    else
                                    {
                                        cssstyles += "|actual_paidHoliday";
                                    }
                                }
                                else
                                {
                                    cssstyles = "actual_paidHoliday";
                                }
                            }

                            // The punch mark needs both a CardPunch count of at least 1 and a row
                            // whose Module is CardPunch.
                            if (Conversion.Val(Convert.ToString(dv[j]["CardPunch"])) >= 1 && Convert.ToString(dv[j]["Module"]).Trim() == "CardPunch")
                            {
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|singleCardPunch";
                                }
                                else
                                {
                                    cssstyles = "singleCardPunch";
                                }
                            }

                            // The Absent class is added whether or not the absence filter is
                            // checked. The icon step checks the filter later.
                            if (Convert.ToString(dv[j]["Module"]).Trim() == "Absent")
                            {
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|Absent";
                                }
                                else
                                {
                                    cssstyles = "Absent";
                                }
                            }
                            // Travel desk rows are marked from the Module column alone, with no
                            // date or flag condition.
                            if (Convert.ToString(dv[j]["Module"]).Trim() == "TravelDesk")
                            {
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|lvPlnrTravelDesk";
                                }
                                else
                                {
                                    cssstyles = "lvPlnrTravelDesk";
                                }
                            }
                            if (Convert.ToString(dv[j]["Module"]).Trim() == "Training")
                            {
                                // For training on a future date, a willing flag of 1 is enough.
                                // For today or earlier dates, the attended flag must be 1.
                                if (DateTime.Today < new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date)
                                {
                                    // For example, on a future day a row with TT_WILLING 1 marks
                                    // training even if TT_ATTENDED is 0.
                                    if (Conversion.Val(Convert.ToString(dv[j]["TT_WILLING"])) == 1)
                                    {
                                        if (cssstyles.Trim() != string.Empty)
                                        {
                                            cssstyles += "|lvPlnrTraining";
                                        }
                                        else
                                        {
                                            cssstyles = "lvPlnrTraining";
                                        }
                                    }
                                }
                                else
                                {
                                    // Today and past days need TT_ATTENDED 1. Conversion.Val turns
                                    // a blank or non-numeric value into 0, which leaves the day
                                    // unmarked.
                                    if (Conversion.Val(Convert.ToString(dv[j]["TT_ATTENDED"])) == 1)
                                    {
                                        if (cssstyles.Trim() != string.Empty)
                                        {
                                            cssstyles += "|lvPlnrTraining";
                                        }
                                        else
                                        {
                                            cssstyles = "lvPlnrTraining";
                                        }
                                    }
                                }
                                
                            }
                        }
                    }
                }
                else
                {
                    // No actual row covers the day, so the cell title has no request date unless a
                    // planned or pending step sets a tooltip.
                    tooltipMessage = "";
                    requestedDtText = "";
                }

                // Planned entries are marked only when one of the planned filters is checked.
                if (this.chkLeavesPlaned.Checked || this.chkPlannedOD.Checked)
                {
                    // These flags record whether an actual leave or OD that is shown exists for
                    // the day. They only decide the tooltip, never the class.
                    bool actualLveExists = false;
                    bool actualODExists = false;
                    // An actual leave or OD that is shown (its filter is checked) takes priority
                    // over the planned remark. The planned class is still appended.
                    if (dv.Count > 0)
                    {
                        if (dv.Count > 0)
                        {
                            for (int m = 0; m < dv.Count; m++)
                            {
                                // Only the LeaveType codes are checked here, each together with
                                // its own filter.
                                if (Convert.ToString(dv[m]["LeaveType"]) == "---" && this.chkActlLeaves.Checked)
                                {
                                    actualLveExists = true;
                                }
                                else if (Convert.ToString(dv[m]["LeaveType"]) == "O" && this.chkActualOD.Checked)
                                {
                                    actualODExists = true;
                                }
                            }
                        }
                    }

                    // A fresh view over the planned copy leaves dv and its filter untouched for
                    // the steps that follow.
                    DataView dvLeaveRecords = new DataView(dtEmpLeavePlanned);
                    // Same one-day range as the actual-row filter, with no UtiFlag clause because
                    // the planned table has no such column.
                    dvLeaveRecords.RowFilter = "fromDate <= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# And toDate >= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# ";
                    if (dvLeaveRecords.Count > 0)
                    {
                        for (int j = 0; j < dvLeaveRecords.Count; j++)
                        {
                            // PlannerType "1" is marked as planned leave and "2" as planned OD.
                            if (Convert.ToString(dvLeaveRecords[j]["PlannerType"]).Trim() == "1")
                            {
                                // The class is appended with a leading pipe even when the list is
                                // empty, for example "|plannedLeave". The icon step uses Contains,
                                // so the pipe does no harm.
                                cssstyles += "|plannedLeave";
                                if (!actualLveExists)
                                {
                                    tooltipMessage = Convert.ToString(dvLeaveRecords[j]["Remark"]);
                                }
                            }
                            if (Convert.ToString(dvLeaveRecords[j]["PlannerType"]).Trim() == "2")
                            {
                                cssstyles += "|planned_OD";
                                // Each planned row of either type can replace the tooltip, so the
                                // last matching planned row wins unless an actual row that is
                                // shown takes priority.
                                if (!actualODExists)
                                {
                                    tooltipMessage = Convert.ToString(dvLeaveRecords[j]["Remark"]);
                                }
                            }
                        }
                    }
                }

                //Timesheet and expense mark in planner
                if (this.chkTimeSheet.Checked || this.chkExpense.Checked)
                {
                    // cp holds a card-punch count from the matching actual rows, and weekdef holds
                    // "WO" or "PH" if any matching row has that AppType.
                    int cp = 0;
                    string weekdef = "";
                    // A separate view over the actual rows keeps dv's filter intact. Its filter
                    // has no UtiFlag clause, but every row carries "N", so it gives the same rows.
                    DataView dvLeaveRecords = new DataView(dtLeaveRecords);
                    dvLeaveRecords.RowFilter = "fromDate <= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# And toDate >= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# ";
                    if (dvLeaveRecords.Count > 0)
                    {
                        for (int j = 0; j < dvLeaveRecords.Count; j++)
                        {
                            // Only positive counts are kept, so cp ends as the last positive
                            // CardPunch value among the matching rows.
                            if (Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[j]["CardPunch"]))) > 0)
                            {
                                cp = Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[j]["CardPunch"])));
                            }
                            if (Convert.ToString(dvLeaveRecords[j]["AppType"]) == "WO" || Convert.ToString(dvLeaveRecords[j]["AppType"]) == "PH")
                            {
                                // Keeps the last WO or PH seen, so any such row blocks the
                                // punch-based pending marks below.
                                weekdef = Convert.ToString(dvLeaveRecords[j]["AppType"]);
                            }
                        }
                    }
                    // A day with at least one punch is marked only when no matching row is a
                    // weekly off or paid holiday. It also has to be before today and in
                    // actual-leave mode.
                    if (cp >= 1 && weekdef != "WO" && weekdef != "PH")
                    {
                        // cp can reach 1 only after at least one row matched, so dvLeaveRecords[0]
                        // exists in every branch below. For example, a past day with CardPunch 2
                        // and AppType blank passes both tests.
                        if ((new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date) && IsActualLeave == true)
                        {
                            // The two setup flags decide which pending marks can appear. The
                            // employee code is taken from the first matching row.
                            if (Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y")
                            {
                                // An expense group ID other than 0 allows the expense mark. A
                                // timesheet week definition with a project assigned allows the
                                // timesheet mark.
                                if (objOthExp.getEmpExpenseGroupID(Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))) != 0
                                    && ObjTimeSheet.CheckTSWeekDefAndProjAssigned(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))))
                                {

                                    // Both lookups pass: the expense group is not 0 and a
                                    // timesheet week definition with a project exists. The next
                                    // two branches add only the expense mark or only the timesheet
                                    // mark. When both lookups fail, nothing is added.
                                    if (cssstyles.Trim() != string.Empty)
                                    {
                                        cssstyles += "|pendingTimesheet|pendingExpense";
                                    }
                                    else
                                    {
                                        cssstyles = "pendingTimesheet|pendingExpense";
                                    }
                                }
                                else if (objOthExp.getEmpExpenseGroupID(Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))) != 0
                                    && !ObjTimeSheet.CheckTSWeekDefAndProjAssigned(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))))
                                {
                                    if (cssstyles.Trim() != string.Empty)
                                    {
                                        cssstyles += "|pendingExpense";
                                    }
                                    else
                                    {
                                        cssstyles = "pendingExpense";
                                    }
                                }
                                else if (objOthExp.getEmpExpenseGroupID(Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))) == 0
                                     && ObjTimeSheet.CheckTSWeekDefAndProjAssigned(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))))
                                {

                                    if (cssstyles.Trim() != string.Empty)
                                    {
                                        cssstyles += "|pendingTimesheet";
                                    }
                                    else
                                    {
                                        cssstyles = "pendingTimesheet";
                                    }
                                }

                            }
                            else if (Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "N")
                            {
                                // With only timesheets enabled, the mark is added here without a
                                // timesheet lookup.
                                if (cssstyles.Trim() != string.Empty)
                                {
                                    cssstyles += "|pendingTimesheet";
                                }
                                else
                                {
                                    cssstyles = "pendingTimesheet";
                                }
                            }
                            else if (Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "N")
                            {
                                // With only expenses enabled, the mark needs a non-zero expense
                                // group for the code taken from the first matching row.
                                if (objOthExp.getEmpExpenseGroupID(Convert.ToInt32(Conversion.Val(Convert.ToString(dvLeaveRecords[0]["emp_code"])))) != 0)
                                {

                                    if (cssstyles.Trim() != string.Empty)
                                    {
                                        cssstyles += "|pendingExpense";
                                    }
                                    else
                                    {
                                        cssstyles = "pendingExpense";
                                    }
                                }
                            }
                        }
                    }
                    else
                    {
                        // With no qualifying punch, only planned rows of type "3" or "4" can lead
                        // to a pending mark.
                        bool processflag = false;
                        // Reads the planned copy, because without a punch only planned rows can
                        // trigger a pending mark.
                        DataView dvLeavesRecords = new DataView(dtEmpLeavePlanned);
                        dvLeavesRecords.RowFilter = "fromDate <= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# And toDate >= #" + new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "# ";
                        // Same one-day range filter as the planned-leave step above.
                        if (dvLeavesRecords.Count > 0)
                        {
                            for (int j = 0; j < dvLeavesRecords.Count; j++)
                            {
                                if (Convert.ToString(dvLeavesRecords[j]["PlannerType"]).Trim() == "4")
                                {
                                    processflag = true;
                                }
                                else if (Convert.ToString(dvLeavesRecords[j]["PlannerType"]).Trim() == "3")
                                {
                                    processflag = true;
                                }
                            }
                        }
                        // IsWeeklyOff and IsPaidHoliday are reset to false for each cell and are
                        // not set anywhere else in this method. So these branches are decided by
                        // the setup flags, the date and the lookups.
                        if (processflag)
                        {
                            // The first branch requires both setup flags "Y" and a day before
                            // today, and needs no lookup.
                            if (IsWeeklyOff == false && IsPaidHoliday == false && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y" && (new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date))
                            {
                                // This assignment replaces every class gathered so far for the
                                // cell.
                                cssstyles = "pendingTimesheet|pendingExpense";
                            }
                            else if (IsWeeklyOff == false && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "N" && (new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date) && ObjTimeSheet.CheckTSWeekDefAndProjAssigned(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, mEmpCode))
                            {
                                cssstyles += "pendingTimesheet";
                            }
                            else if (IsWeeklyOff == false && IsPaidHoliday != false && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y" && (new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date) && ObjTimeSheet.CheckTSWeekDefAndProjAssigned(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, mEmpCode))
                            {
                                cssstyles += "pendingTimesheet";
                            }
                            else if (IsPaidHoliday == false && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "N" && (new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date) && (objOthExp.getEmpExpenseGroupID(mEmpCode) != 0))
                            {
                                // Expense-only setup: the mark needs a past day and a non-zero
                                // expense group for the employee code passed in.
                                cssstyles += "pendingExpense";
                            }
                            else if (IsPaidHoliday == false && IsWeeklyOff != false && Convert.ToString(hdnShowPendingExpense.Value ?? "") == "Y" && Convert.ToString(hdnShowPendingTimeSheet.Value ?? "") == "Y" && (new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date < DateTime.Today.Date) && (objOthExp.getEmpExpenseGroupID(mEmpCode) != 0))
                            {
                                cssstyles += "pendingExpense";
                            }
                        }
                    }
                }
                // The title attribute is opened here and closed at data-date. The remark is
                // HTML-encoded because it is data; the formatted date is not encoded.
                if (requestedDtText != "")
                {
                    // The title attribute is opened on both paths. Its text is completed below and
                    // closed just before data-date.
                    str.Append("<td title='");
                    str.Append("Request Date: ");
                    str.Append(requestedDtText);
                }
                else
                {
                    str.Append("<td title='");
                }
                // A whitespace-only tooltip counts as empty and adds no remark.
                if (tooltipMessage.Trim() != "")
                {
                    if (requestedDtText == "")
                    {
                        // A tooltip from a planned or pending source can come with no request
                        // date; the report day is then formatted here. This also feeds the swipe
                        // data-Dt attribute below.
                        requestedDtText = SpineCommon.GlobalFunctions.FormatDate(new DateTime(dtMonth.Year, dtMonth.Month, dtMonth.Day).Date, 133);
                        str.Append("Request Date: ");
                        str.Append(requestedDtText);
                    }
                    str.Append(" Remark: ");
                    str.Append(HttpUtility.HtmlEncode(tooltipMessage));
                }
                // data-date holds the loop position, which here is 1.
                str.Append("' data-date='");
                str.Append(i);
                str.Append("'");
                // Swipe-entry attributes are added only when swipe details are enabled and the
                // viewer is a supervisor of the selected team.
                if (Convert.ToString(hdnShowSwipeDtls.Value ?? "") == "Y" && Convert.ToString(this.hdnSupervisor.Value ?? "") == "1")
                {
                    // data-Dt is empty when the day has neither a matching actual row nor a
                    // tooltip.
                    str.Append(" class='clsApplySwipe' data-Dt='");
                    str.Append(HttpUtility.HtmlEncode(requestedDtText));
                    str.Append("'");
                    str.Append(" data-id = '");
                    // The numeric employee code from mEmpCode, which is 0 when the code text had
                    // no leading number.
                    str.Append(mEmpCode);
                    str.Append("'");
                }
                // Closes the opening td tag. The icon, if any, follows inside the cell.
                str.Append(">");
                // Only one icon is drawn per cell. The first class in this order that is present,
                // and whose filter is checked, wins.
                if (cssstyles.Contains("actualLeave") && chkActlLeaves.Checked)
                {
                    // The class test is a substring match, so "|plannedLeave" and
                    // "actualLeave|plannedLeave" both satisfy the planned-leave test.
                    str.Append(" <i class='fas fa-umbrella-beach'></i> ");
                }
                else if (cssstyles.Contains("plannedLeave") && chkLeavesPlaned.Checked)
                {
                    str.Append(" <i class='far fa-calendar-plus'></i> ");
                }
                else if (cssstyles.Contains("actual_OD") && chkActualOD.Checked)
                {
                    str.Append(" <i class='fas fa-walking'></i> ");
                }
                else if (cssstyles.Contains("planned_OD") && chkPlannedOD.Checked)
                {
                    str.Append(" <i class='fas fa-running'></i> ");
                }
                else if (cssstyles.Contains("actual_paidHoliday") && chkPaidHoliday.Checked)
                {
                    str.Append(" <i class='fas fa-money-bill-wave'></i> ");
                }
                else if (cssstyles.Contains("actual_weeklyOff") && chkWeeklyOff.Checked)
                {
                    str.Append(" <i class='fas fa-couch'></i> ");
                }
                else if (cssstyles.Contains("singleCardPunch") && chkCardPunch.Checked)
                {
                    str.Append(" <i class='far fa-hand-point-up'></i> ");
                }
                else if (cssstyles.Contains("lvPlnrTravelDesk") && chkTravelDesk.Checked)
                {
                    str.Append(" <i class='fas fa-atlas'></i> ");
                }
                else if (cssstyles.Contains("lvPlnrTraining") && chkTraining.Checked)
                {
                    str.Append(" <i class='fas fa-user-graduate'></i> ");
                }
                else if (cssstyles.Contains("Absent") && chkABSMark.Checked)
                {
                    str.Append(" <i class='fa fa-ban'></i> ");
                }
                else if (cssstyles.Contains("pendingTimesheet") && chkTimeSheet.Checked)
                    str.Append(" <i class='fas fa-history'></i> ");
                else if (cssstyles.Contains("pendingExpense") && chkExpense.Checked)
                    str.Append(" <i class='fas fa-rupee-sign'></i> ");
                // An empty td is still written when no class and filter pair matched.
                str.Append("</td>");
            }

            // The returned markup is the cell only. GenerateReport wraps it in the row tags.
            return str.ToString();
        }
        catch (Exception e)
        {
            // An empty string lets GenerateReport still close the row, which then shows only the
            // name cell.
            this.ReturnToErrorPage(e);
            return "";
        }
    }
    #endregion GetPlannerReportLeaveRow
    #endregion Methods

    #region Events

    #region ControlEvents
    /// <summary>
    /// Despite the name, this moves forward by one day from the stored report day.
    /// </summary>
    protected void btnNextMonth_Click(object sender, EventArgs e)
    {
        try
        {
            // AddDays works on the full date, so month and year boundaries roll over; one day
            // after the last of a month gives the 1st of the next.
            this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value).AddDays(1));
        }
        catch (Exception ex)
        {
            this.ReturnToErrorPage(ex);
        }
    }
    /// <summary>
    /// Despite the name, this moves back by one day from the stored report day.
    /// </summary>
    protected void btnPrevMonth_Click(object sender, EventArgs e)
    {
        try
        {
            // An empty or unparsable stored day throws a FormatException here, which the catch
            // shows in lblErrMsg.
            this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value).AddDays(-1));
        }
        catch (Exception ex)
        {
            this.ReturnToErrorPage(ex);
        }
    }
    /// <summary>
    /// The card-punch filter is switched on by default. The first team is selected and today's
    /// report is rendered. An empty list renders nothing.
    /// </summary>
    protected void cmbTeam_DataBound(object sender, EventArgs e)
    {
        try
        {
            // Set each time the team list is bound, so a fresh load starts with punch marks shown.
            this.chkCardPunch.Checked = true;
            if (this.cmbTeam.Items.Count > 0)
            {
                // The first team is selected, so a team chosen earlier is not kept across a
                // rebind.
                this.cmbTeam.SelectedValue = this.cmbTeam.Items[0].Value;
                // Starts from today whatever day was shown before.
                this.GenerateReport(DateTime.Today.Date);
            }
        }
        catch (Exception ex)
        {
            this.ReturnToErrorPage(ex);
        }
    }
    /// <summary>
    /// Keeps the stored day and rebuilds for the newly selected team.
    /// </summary>
    protected void cmbTeam_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            // GenerateReport reads cmbTeam.SelectedValue itself, so the new team is used without
            // passing it in.
            this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
        }
        catch (Exception ex)
        {
            this.ReturnToErrorPage(ex);
        }
    }

    /// <summary>
    /// Every filter change rebuilds the whole table for the stored day.
    /// </summary>
    protected void chkActlLeaves_CheckedChanged(object sender, EventArgs e)
    {
        // These handlers have no try block. A stored day that cannot be parsed raises the
        // exception out of the handler, while errors inside GenerateReport are caught there.
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkLeavesPlaned_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkActualOD_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkPlannedOD_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkPaidHoliday_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkWeeklyOff_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkCardPunch_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkTravelDesk_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkTraining_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkTimeSheet_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkExpense_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    protected void chkABSMark_CheckedChanged(object sender, EventArgs e)
    {
        this.GenerateReport(Convert.ToDateTime(this.hdnCurrentDate.Value));
    }
    #endregion ControlEvents
    #endregion Events
}
