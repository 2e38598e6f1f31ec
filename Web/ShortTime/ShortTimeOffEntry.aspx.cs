/*
 * Lets the current employee apply for short time off on one date. Page_Load reads the attendance
 * settings to decide which request types are offered and whether a remark is required, and keeps
 * them in hidden fields for later postbacks. Changing the date shows that day's shift times in
 * GridView1 and loads its day types through FillDayType, which btnSave_Click runs again before
 * saving. btnSave_Click validates in a fixed order, stops at the first failure with a message, and
 * on success saves through ShortLeaves and redirects to the employee request home.
 */
using System;
using System.Linq;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using SpineAttendance;
using SpineWorkFlow;

// Code-behind of ~/ShortTime/ShortTimeOffEntry.aspx (057), which was not shipped: the generated class builds the controls, this class does the work.
public partial class ShortTime_ShortTimeOffEntry : Page
{
    /// <summary>
    /// Each field name must match a control id in the markup so ASP.NET can assign it when the page
    /// is built.
    /// </summary>
    protected Label lblTopHeader, lblHeader, lblRequestDate, lblUDAType, lblSwipeCategoryDisp, lblLeaveRequestType, Label2, lblFromTimeDate, Label1, Label5, Label4,
        lblRemark, lblErrMsg, lblMsg, lblShiftDetails;
    protected HyperLink btnBack;
    protected HtmlGenericControl spNote, divGridDetails, divSelectShift, tdNote, trNightShiftDate;
    protected HtmlIframe lvnote;
    protected TextBox txtReqDate, txtMinutes, txtFromTimeDate, txtToTimeDate, txtFromTime, txtToTime, txtRemark;
    protected GridView GridView1;
    protected SqlDataSource SqlDataSource1, SqlDataSource2, SqlDataSource3;
    protected DropDownList ddlLeaveRequestType;
    protected Button btnSave, btnCancel;
    protected HiddenField HdnEmp, HdnEmpList, txtHFld, hdnEmpCode, hdnIsEditable, hdnCallFrom, hdnTransNo, hdnAllowForLateComing, hdnAllowForEarlyGoing,
        hdnAllowBreakBtwnWrkHrs, hdnDAType, hdnNoDetailMsgShow, hdnIsRemarkMendatory;

    /// <summary>
    /// Compared with trimmed, upper-cased day type entries in btnSave_Click, so the list itself
    /// must stay in upper case.
    /// </summary>
    static readonly string[] AllowedDATypes = { "DP", "ABS", "WOP", "PHP", "CO+" };

    /// <summary>
    /// Setting the theme is only allowed in PreInit.
    /// </summary>
    void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Setup runs only on the first request; on postbacks the list items and hidden settings
        // keep their values.
        if (IsPostBack) return;
        hdnCallFrom.Value = General.DecodeData(Request["reqfr"]);
        hdnEmpCode.Value = General.GetCurrentEmp().ToString();
        lblTopHeader.Text = "Short Time Off";
        lblHeader.Text = "Apply";
        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("ShortTime");
        // The settings go into hidden fields so btnSave_Click can test the mandatory remark
        // without loading them again.
        var setup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        setup.GetAttenSett();
        hdnAllowForLateComing.Value = setup.AllowForLateComing;
        hdnAllowForEarlyGoing.Value = setup.AllowForEarlyGoing;
        hdnAllowBreakBtwnWrkHrs.Value = setup.AllowBreakBtwnWrkHrs;
        hdnIsRemarkMendatory.Value = setup.ShortTimeRemarkMandatory;
        // The request types the settings allow.
        if (hdnAllowForLateComing.Value == "Y") ddlLeaveRequestType.Items.Add(new ListItem("Late Coming", "1"));
        // Values 1, 2 and 3 are saved as LeaveReqTypetxt and turned back into names on the
        // approval list; if no setting is Y the list stays empty.
        if (hdnAllowForEarlyGoing.Value == "Y") ddlLeaveRequestType.Items.Add(new ListItem("Early Going", "2"));
        if (hdnAllowBreakBtwnWrkHrs.Value == "Y") ddlLeaveRequestType.Items.Add(new ListItem("Break Between Working Hours", "3"));
        // These start hidden; GridView1_DataBound shows divGridDetails once a shift with rows is
        // bound.
        lvnote.Visible = divGridDetails.Visible = trNightShiftDate.Visible = false;
    }

    // The day's shift and day type.
    protected void txtReqDate_TextChanged(object sender, EventArgs e)
    {
        DateTime day;
        // The grid is hidden first, so after a failed parse no shift from an earlier date stays on
        // screen.
        divGridDetails.Visible = false;
        if (!DateTime.TryParse(txtReqDate.Text, out day))
        {
            lblErrMsg.Text = "* Please enter a valid request date.";
            return;
        }
        lblErrMsg.Text = "";
        // SqlDataSource3 is prepared by reference, then selected and bound by hand, which raises
        // GridView1_RowDataBound and GridView1_DataBound.
        new ShortLeaves().GetShiftDetails(ref SqlDataSource3, General.GetCurrentEmp(), day);
        GridView1.DataSource = SqlDataSource3.Select(DataSourceSelectArguments.Empty);
        GridView1.DataBind();
        FillDayType(day);
    }

    /// <summary>
    /// Only column 3 decides whether second values are added, and the label and hdnDAType both use
    /// that one test. The row ("A", "B", "DP", "---") gives "A" and "DP"; with column 3 set to
    /// "ABS" they become "A | B" and "DP,ABS".
    /// </summary>
    void FillDayType(DateTime day)
    {
        var t = new ShortLeaves { EmpCode = General.GetCurrentEmp(), ReqDate = day }.getUDAType();
        bool two = t.Rows.Count > 0 && Convert.ToString(t.Rows[0][3]) != "---";
        lblUDAType.Text = t.Rows.Count == 0 ? "" : t.Rows[0][0] + (two ? " | " + t.Rows[0][1] : "");
        hdnDAType.Value = t.Rows.Count == 0 ? "" : t.Rows[0][2] + (two ? "," + t.Rows[0][3] : "");
    }

    /// <summary>
    /// Cell 0 is left as it is; any other cell that parses as a date or time is shown as 24-hour
    /// HH:mm, so "1900-01-01 18:05" becomes 18:05.
    /// </summary>
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType != DataControlRowType.DataRow) return;
        for (int i = 1; i < e.Row.Cells.Count; i++)
        {
            DateTime time;
            if (DateTime.TryParse(e.Row.Cells[i].Text, out time)) e.Row.Cells[i].Text = time.ToString("HH:mm");
        }
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        divGridDetails.Visible = GridView1.Rows.Count > 0;
        // The not-found text appears only when hdnNoDetailMsgShow is "1"; otherwise an empty grid
        // just stays hidden.
        lblShiftDetails.Text = GridView1.Rows.Count == 0 && hdnNoDetailMsgShow.Value == "1" ? "Shift details not found." : "";
    }

    // A break between working hours needs its from and to time.
    protected void ddlLeaveRequestType_SelectedIndexChanged(object sender, EventArgs e)
    {
        bool isBreak = ddlLeaveRequestType.SelectedValue == "3";
        Label5.Text = isBreak ? "From Time *" : "From Time";
        Label4.Text = isBreak ? "To Time *" : "To Time";
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        DateTime day;
        int minutes, emp = General.GetCurrentEmp();
        TimeSpan from, to;
        lblErrMsg.Text = "";
        // Only the first failing check sets lblErrMsg. Times are required for type 3 and checked
        // whenever either box has text; both must parse as TimeSpan with to after from, so 10:00
        // to 09:30 fails. Minutes must be a whole number above zero.
        if (!DateTime.TryParse(txtReqDate.Text, out day))
            lblErrMsg.Text = "* Please enter a valid request date.";
        else if (!int.TryParse(txtMinutes.Text.Trim(), out minutes) || minutes <= 0)
            lblErrMsg.Text = "* Please enter the minutes.";
        else if ((ddlLeaveRequestType.SelectedValue == "3" || txtFromTime.Text.Trim() + txtToTime.Text.Trim() != "")
            && (!TimeSpan.TryParse(txtFromTime.Text, out from) || !TimeSpan.TryParse(txtToTime.Text, out to) || to <= from))
            lblErrMsg.Text = "* Please enter a valid from and to time.";
        else if (hdnIsRemarkMendatory.Value == "Y" && txtRemark.Text.Trim() == "")
            lblErrMsg.Text = "* Remark can not be blank.";
        else if (txtRemark.Text.Trim().Length > 255)
            lblErrMsg.Text = "* Remark should not be more than 255 characters.";
        else if (!General.SpecialChars(txtRemark.Text.Trim()))
            lblErrMsg.Text = "* Remark can not contain special characters.";
        else if (!new WorkFlowRules(Convert.ToString(Session["Provider"])).ValidateWorkflow(WorkFlowRules.Modules.ShortTimeOff, emp))
            lblErrMsg.Text = "Approver is not defined, Contact your administrator.";
        else
        {
            // hdnDAType is loaded again from the date being saved instead of relying on the value
            // from the last date change.
            FillDayType(day);
            byte locked = 0;
            // The locked flag is set by reference, and a value of 1 blocks the save.
            new SwipeRequest().chkDailyAttenEntry(emp, day, ref locked);
            // A past date needs a day type, and any non-empty type must contain an allowed entry.
            // Entries are trimmed and upper-cased, so "dp, wo" passes on DP; an empty type on
            // today or a later date skips the check.
            if ((day < DateTime.Today || hdnDAType.Value != "") && !hdnDAType.Value.Split(',').Any(t => AllowedDATypes.Contains(t.Trim().ToUpper())))
                lblErrMsg.Text = "* To make request, day type should be marked with any of the following DP, ABS, WOP, PHP, CO +";
            else if (locked == 1)
                lblErrMsg.Text = "* Can not apply Short Time Off as selected date is locked by admin.";
            else
            {
                // The request carries today as AppDate and the trimmed times and remark as text.
                var request = new ShortLeaves { EmpCode = emp, AppDate = DateTime.Today, ReqDate = day, LeaveReqTypetxt = ddlLeaveRequestType.SelectedValue, LeaveMinutes = minutes,
                    TimeTxt = txtFromTime.Text.Trim(), ToTimeTxt = txtToTime.Text.Trim(), Remark = txtRemark.Text.Trim() };
                // On success the redirect ends the response, so the error line runs only when the
                // save returns false.
                if (request.SaveShortLeaveTrans(true, false))
                    Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("ShortTime"));
                lblErrMsg.Text = request.ErrorMsg;
            }
        }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("ShortTime"));
    }

    // The employee pickers of an entry for others; this entry is the employee's own (reqfr "emp").
    protected void hdnEmpCode_ValueChanged(object sender, EventArgs e) { }

    protected void HdnEmpList_ValueChanged(object sender, EventArgs e) { }
}
