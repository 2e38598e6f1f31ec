/*
 * Runs a mobile page on which the current employee adds one daily time-sheet entry. The first
 * request reads the time-sheet settings into hidden fields and ViewState and fills the sheet list.
 * Picking a sheet loads its period, the first group-account level and the project list. Picking a
 * date loads that day's attendance and the hours already used, and stores an in/out/total string
 * in ViewState. The group-account lists cascade from level 1 to level 5, and each change rebuilds
 * the project list. Save checks the entry against all of this before storing it; because each
 * request gets a new page object, lasting state lives in hidden fields, ViewState and the
 * controls.
 */
#region Using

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
using System.Globalization;
using Microsoft.VisualBasic;
using SpineCommon;
using SpineAttendance;


#endregion

/// <summary>
/// Implements IRequiresSessionState so Session can be read in every handler; Session["Provider"]
/// and Session["AppBaseUrl"] are the values taken from it.
/// </summary>
public class Atten_AddTimeSheetDailyDetails : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    #region Controls

    protected ScriptManager ScriptManager1;
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected DropDownList drpTimeSheet;
    /// <summary>
    /// Companion of drpTimeSheet, bound to the same rows with Sheet_id as value and SheetMastId as
    /// text. Keeping its selection equal to drpTimeSheet's lets the save and date handlers read the
    /// master id from SelectedItem.Text.
    /// </summary>
    protected DropDownList drpTimeSheetProjId;
    protected Label Label1;
    protected TextBox txtFromDate;
    protected Label Label2;
    protected TextBox txtToDate;
    protected TextBox txtEffectiveDate;
    protected HtmlGenericControl divEffectiveDate;
    protected TextBox txtActualDate;
    protected Button btnShowFilter;
    protected Label lblGroupAccNo1;
    protected DropDownList drpGroupAccNo1;
    protected Label lblGroupAccNo2;
    protected DropDownList drpGroupAccNo2;
    protected Label lblGroupAccNo3;
    protected DropDownList drpGroupAccNo3;
    protected Label lblGroupAccNo4;
    protected DropDownList drpGroupAccNo4;
    protected Label lblGroupAccNo5;
    protected DropDownList drpGroupAccNo5;
    protected HtmlGenericControl dvShowFilter;
    protected Label lblProjectGroup;
    protected DropDownList drpProjectList;
    protected DropDownList drpInvoiceable;
    protected TextBox txtItemVal;
    protected TextBox txtFromTime;
    protected TextBox txtToTime;
    protected HtmlGenericControl divTime;
    protected Panel pnlEntry;
    protected Label lblDispTotWorkHrs;
    protected Label lblDispInOutTime;
    protected TextBox txtWorkHours;
    protected TextBox txtNumericWorkHours;
    protected Label lblRemarks;
    protected TextBox txtTSRemark;
    protected Label lblErrMsg;
    protected Label lblMsg;
    /// <summary>
    /// Comma-separated dates filled when a sheet is picked and read by DayTypeWorkingValidation;
    /// the dates are written with DateTime.ToString and parsed back with Convert.ToDateTime, both
    /// under the current culture.
    /// </summary>
    protected HiddenField hdnDayTypeWorkingValidDates;
    protected HiddenField hdnDayTypeWorking;
    protected HiddenField hdnInTimeOutTimeValidation;
    protected HiddenField hdnDoValidateActualHours;
    protected HiddenField hdnTSShowEffectiveDate;
    protected HiddenField hdnTSShowFrmTimeToTime;
    protected HiddenField hdnTSMandatoryRemark;
    protected HiddenField hdnDefaultServerTimeMode;
    protected HiddenField hdnShowActiveProject;
    /// <summary>
    /// Each level's selected value passed through General.EncodeData; choosing a level clears the
    /// fields of every level below it.
    /// </summary>
    protected HiddenField hdnGroupAccNo1;
    protected HiddenField hdnGroupAccNo2;
    protected HiddenField hdnGroupAccNo3;
    protected HiddenField hdnGroupAccNo4;
    protected HiddenField hdnGroupAccNo5;
    protected HiddenField hdnEmpcode;
    protected HiddenField hdnProjectFilter;
    protected HiddenField hdnProjectDeptID;
    /// <summary>
    /// Captions for the five group levels, copied from the settings on the first request so that
    /// the cascade handlers can label each level on later postbacks.
    /// </summary>
    protected HiddenField hdnGrpAcc1Caption;
    protected HiddenField hdnGrpAcc2Caption;
    protected HiddenField hdnGrpAcc3Caption;
    protected HiddenField hdnGrpAcc4Caption;
    protected HiddenField hdnGrpAcc5Caption;
    protected Button btnSave;
    protected Button btnClear;

    #endregion

    #region "Properties"

    ///<summary>
    /// Gets the profile for the current user.
    ///</summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)this.Context.Profile; }
    }

    ///<summary>
    /// Gets the application instance of type "global_asax".
    ///</summary>
    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)this.Context.ApplicationInstance; }
    }
    #endregion


    #region Variable Declaration

    /// <summary>
    /// Holds whichever DataSet was loaded last in the current request; when a sheet is picked it is
    /// first the FillEmpSheet result and is then replaced by the group list from BindSubGroup.
    /// </summary>
    private DataSet ds = null;
    private DataSet dsDailyAttendance = null;
    private DataTable dtDATypeHoliday = null;
    /// <summary>
    /// Each handler creates a new instance. BindSubGroup and setIfSingleProject use whatever
    /// instance the caller left here, so a handler must set it before calling them.
    /// </summary>
    private TimeSheet objTimeSheet = null;
    private HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    private DailyAttendance objDailyAttendance = null;
    private SpineWorkFlow.WorkFlowRules objWorkFlowRules = null;
    /// <summary>
    /// Filled by ref from FillEmpSheet with the start and end of the selected sheet's period.
    /// </summary>
    private DateTime tempFrmDate;
    private DateTime tempToDate;
    private DateTime tempDate;
    StringBuilder sb;
    /// <summary>
    /// Filled in btnSave_Click from the ViewState string built in txtEffectiveDate_TextChanged. If
    /// no attendance row matched the date, vActualWrkHrs stays empty, Conversion.Val turns it into
    /// 0, and with the hours check on any positive total is then refused.
    /// </summary>
    string vInTime = "";
    string vOutTime = "";
    string vActualWrkHrs = "";
    DateTime vInDateTime;
    DateTime vOutDateTime;
    /// <summary>
    /// Tokens of the ViewState string split on '$', read in keyword/value pairs.
    /// </summary>
    string[] validationFields = null;
    string strProjectGroup = "";
    #endregion

    #region "Events"

    /// <summary>
    /// The theme has to be assigned in PreInit or earlier, because ASP.NET throws if Page.Theme is
    /// set later in the life cycle.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Messages are cleared at the start of every request, so a message only shows for the
        // request that set it.
        lblMsg.Text = "";
        lblErrMsg.Text = "";
        
        if (!IsPostBack)
        {
            // A readonly input still posts its value, so the server can read hours filled in on
            // the page while the user cannot type into the box.
            txtWorkHours.Attributes.Add("readonly", "readonly");
            txtNumericWorkHours.Attributes.Add("readonly", "readonly");
            
            // The back link is built from the session's base URL plus the encoded section name,
            // and it matches the redirect used after a successful save.
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + SpineCommon.General.EncodeData("timesheet");
            lblTopHeader.Text = "Time Sheet ";
            lblHeader.Text = "Add Daily Progress";
            
            btnShowFilter.Text = "Show Filter";

            // Invoiceable carries "0" or "1", and btnSave_Click converts the selected value to a
            // byte.
            drpInvoiceable.Items.Clear();
            drpInvoiceable.Items.Add(new ListItem("No", "0"));
            drpInvoiceable.Items.Add(new ListItem("Yes", "1"));

            // The settings object is not kept across postbacks. Each value a later handler needs
            // is copied here into a hidden field or ViewState.
            objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetUp.GetTimeSheetSett();
            hdnShowActiveProject.Value = Convert.ToString(objUserSetUp.ShowActiveProject ?? "");
            hdnDefaultServerTimeMode.Value = Convert.ToString(objUserSetUp.TSSysTimeForFilling ?? "");
            hdnTSShowEffectiveDate.Value = objUserSetUp.TSShowEffectiveDate;
            hdnTSShowFrmTimeToTime.Value = objUserSetUp.TSShowFrmTimeToTime;
            lblProjectGroup.Text = Convert.ToString(objUserSetUp.TSGrpCaption ?? "");

            // The effective-date block is hidden with CSS rather than Visible=false. The textbox
            // is therefore still rendered and posted, and the save and date handlers copy the
            // actual date into it.
            if (hdnTSShowEffectiveDate.Value != "Y")
            {
                divEffectiveDate.Style.Add("display", "none");
            }
            // When the from/to time inputs are hidden, the user types the hours directly, so the
            // readonly attribute set above is removed and a different CSS class is applied.
            if (hdnTSShowFrmTimeToTime.Value != "Y")
            {
                divTime.Visible = false;
                txtWorkHours.Enabled = true;
                txtWorkHours.Attributes.Remove("readonly");

                txtWorkHours.CssClass = "workHrs";
            }

            // A setting of "N" disables the sheet list, the buttons and the entry panel, leaving
            // the page read-only with a message.
            if (objUserSetUp.ShowDetailView == "N")
            {
                lblErrMsg.Text = "* This mode is currently not available.";
                drpTimeSheet.Enabled = false;
                btnSave.Enabled = false;
                btnClear.Enabled = false;
                pnlEntry.Enabled = false;
            }
            else
            {
                hdnDayTypeWorking.Value = objUserSetUp.DayTypeWorking;
                // Stored in ViewState because btnSave_Click reads it on a later postback, and
                // there a value of "Y" turns on the check against actual attendance hours.
                ViewState["DoValidateActualHours"] = objUserSetUp.ValidTimeTS;
                hdnTSMandatoryRemark.Value = Convert.ToString(objUserSetUp.TSMandatoryRemark ?? "");
                // A setting of "Y" makes the remark required, which btnSave_Click enforces; the
                // asterisk in the label shows this.
                if (Convert.ToString(hdnTSMandatoryRemark.Value ?? "") == "Y")
                {
                    lblRemarks.Text = "Remarks *";
                }

                SqlDataSource sqdTimeSheet = new SqlDataSource();
                DataTable dtTimeSheet = new DataTable();
                DataTable dtTimeSheetIds = new DataTable();
                // The sheet list is fetched into the same SqlDataSource twice, and the two results
                // feed the visible sheet list and its hidden companion. Both lists get a first
                // item with an empty value, so index 0 lines up in each.
                TimeSheet.TimeSheetDefProjIdList(sqdTimeSheet, Convert.ToString(SpineCommon.General.GetCurrentEmp()), Convert.ToString(Session["Provider"]), "dialyentry");
                if (sqdTimeSheet != null)
                {
                    dtTimeSheet = ((DataView)sqdTimeSheet.Select(DataSourceSelectArguments.Empty)).ToTable();
                    if (dtTimeSheet != null)
                    {
                        drpTimeSheet.DataSource = dtTimeSheet;
                        drpTimeSheet.DataTextField = "SheetDesc";
                        drpTimeSheet.DataValueField = "Sheet_id";
                        drpTimeSheet.DataBind();
                        drpTimeSheet.Items.Insert(0, new ListItem("Select", ""));
                    }
                }
                TimeSheet.TimeSheetDefProjIdList(sqdTimeSheet, Convert.ToString(SpineCommon.General.GetCurrentEmp()), Convert.ToString(Session["Provider"]), "dialyentry");
                if (sqdTimeSheet != null)
                {
                    dtTimeSheetIds = ((DataView)sqdTimeSheet.Select(DataSourceSelectArguments.Empty)).ToTable();
                    if (dtTimeSheetIds != null)
                    {
                        drpTimeSheetProjId.DataSource = dtTimeSheetIds;
                        drpTimeSheetProjId.DataTextField = "SheetMastId";
                        drpTimeSheetProjId.DataValueField = "Sheet_id";
                        drpTimeSheetProjId.DataBind();
                        drpTimeSheetProjId.Items.Insert(0, new ListItem("", ""));
                    }
                }
                
                // Entry stays disabled until a sheet is chosen, and
                // drpTimeSheet_SelectedIndexChanged enables it.
                pnlEntry.Enabled = false;
                txtTSRemark.Enabled = false;

                hdnEmpcode.Value = Convert.ToString(SpineCommon.General.GetCurrentEmp());
                objTimeSheet = new TimeSheet();
                // Conversion.Val turns a non-numeric employee code into 0. The department id found
                // here is later passed to every GetAllGroupAccNoList call.
                hdnProjectDeptID.Value = Convert.ToString(objTimeSheet.GetPojectDeptID(Convert.ToInt32(Conversion.Val(hdnEmpcode.Value ?? "")), 0));

                hdnGrpAcc1Caption.Value = Convert.ToString(objUserSetUp.TSGrpAcc1Caption ?? "");
                hdnGrpAcc2Caption.Value = Convert.ToString(objUserSetUp.TSGrpAcc2Caption ?? "");
                hdnGrpAcc3Caption.Value = Convert.ToString(objUserSetUp.TSGrpAcc3Caption ?? "");
                hdnGrpAcc4Caption.Value = Convert.ToString(objUserSetUp.TSGrpAcc4Caption ?? "");
                hdnGrpAcc5Caption.Value = Convert.ToString(objUserSetUp.TSGrpAcc5Caption ?? "");
                // Only level 1 shows at first; levels 2 to 5 appear as the cascade handlers reach
                // them.
                drpGroupAccNo2.Visible = false;
                drpGroupAccNo3.Visible = false;
                drpGroupAccNo4.Visible = false;
                drpGroupAccNo5.Visible = false;
            }
        }
    }

    /// <summary>
    /// Loads everything that depends on the sheet: its period, the level-1 group list, the project
    /// list and the allowed day-type dates. Clearing the sheet instead empties the period and the
    /// project list and disables entry.
    /// </summary>
    protected void drpTimeSheet_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Keeps the companion list on the same Sheet_id, so its SelectedItem.Text gives the
        // SheetMastId used when saving.
        drpTimeSheetProjId.SelectedValue = drpTimeSheet.SelectedValue;
        if (drpTimeSheet.SelectedValue != "")
        {
            int fillEmpstatus = 0;
            
            objTimeSheet = new TimeSheet();
            // FillEmpSheet returns the sheet period through tempFrmDate and tempToDate and a
            // status through fillEmpstatus; the period fills the read-only From/To boxes.
            ds = objTimeSheet.FillEmpSheet(Convert.ToInt32(drpTimeSheet.SelectedValue), 0, SpineCommon.General.GetCurrentEmp(), ref tempFrmDate, ref tempToDate, ref fillEmpstatus, false, "", "");
            txtFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(tempFrmDate, 6);
            txtToDate.Text = SpineCommon.GlobalFunctions.FormatDate(tempToDate, 6);

            objTimeSheet.emp_code = Convert.ToInt32(SpineCommon.General.GetCurrentEmp());
            objTimeSheet.FillTimeSheetProjList();
            // The employee's project ids are kept, encoded, in a hidden field for the page.
            hdnProjectFilter.Value = General.EncodeData(Convert.ToString(objTimeSheet.ProjectIds));

            // BindSubGroup uses the objTimeSheet created just above, and it replaces ds with the
            // level-1 group list.
            BindSubGroup();
            
            // Builds the project list from the current group selections, none of which are chosen
            // yet.
            setIfSingleProject(ds, "", true);

            dtDATypeHoliday = objTimeSheet.getDATypeHoliday(SpineCommon.General.GetCurrentEmp(), tempFrmDate, tempToDate);

            if (dtDATypeHoliday != null)
            {
                if (dtDATypeHoliday.Rows.Count > 0)
                {
                    // Each date row becomes one entry in the comma-separated list; if the table is
                    // null or empty, the hidden field keeps its earlier value.
                    hdnDayTypeWorkingValidDates.Value = string.Join(",", dtDATypeHoliday.AsEnumerable().Select(x => x.Field<DateTime>("Dt").ToString()).ToArray());
                }
            }

            // Entry is enabled by default, and the status check below can take it back.
            pnlEntry.Enabled = true;
            txtTSRemark.Enabled = true;
            btnSave.Enabled = true;
            lblErrMsg.Text = string.Empty;

            // The code treats status 2 as a deactivated sheet, as its message says: saving and
            // entry are disabled but the period still shows.
            if (fillEmpstatus == 2)
            {
                pnlEntry.Enabled = false;
                txtTSRemark.Enabled = false;
                btnSave.Enabled = false;
                lblErrMsg.Text = "Selected Time sheet is Deactive";
            }
        }
        else
        {
            txtFromDate.Text = "";
            txtToDate.Text = "";
            drpProjectList.Items.Clear();
            drpProjectList.DataSource = null;
            drpProjectList.DataBind();
            pnlEntry.Enabled = false;
            txtTSRemark.Enabled = false;
        }
        // Runs in both branches, so changing the sheet always wipes the date, time, hours, remark
        // and item value typed for the earlier sheet.
        ClearFields();
    }

    /// <summary>
    /// Runs the checks in a fixed order: workflow approvers, day type, date range, item value,
    /// remark, duplicate time range, actual hours. It stops at the first failure with a message.
    /// Conversion errors from bad date or number text are thrown inside the try and end in the
    /// generic message at the bottom.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // With the effective date hidden, the actual date stands in for it, so every later
            // check on txtEffectiveDate uses the date the user typed.
            if(hdnTSShowEffectiveDate.Value != "Y")
            {
                txtEffectiveDate.Text = txtActualDate.Text;
            }

            // Saving is refused unless the workflow rules find approvers for this employee in the
            // time-sheet module.
            objWorkFlowRules = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
            if (!objWorkFlowRules.ValidateWorkflow(SpineWorkFlow.WorkFlowRules.Modules.TimeSheet, SpineCommon.General.GetCurrentEmp()))
            {
                lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                return;
            }

            // Runs before the range check, so an effective date outside the allowed day types is
            // reported first.
            if (!DayTypeWorkingValidation())
            {
                lblErrMsg.Text = "* Entry for selected date is not allowed.";
                return;
            }

            // Both ends of the range are inclusive: with a period of 1 to 15 of a month, the 1st
            // and the 15th are accepted and the 16th is refused.
            if (SpineCommon.GlobalFunctions.ValidateDate(txtFromDate.Text) && SpineCommon.GlobalFunctions.ValidateDate(txtToDate.Text))
            {
                if (Convert.ToDateTime(txtEffectiveDate.Text) < Convert.ToDateTime(txtFromDate.Text) || Convert.ToDateTime(txtEffectiveDate.Text) > Convert.ToDateTime(txtToDate.Text))
                {
                    lblErrMsg.Text = "* Please select a date in proper range.";
                    return;
                }
            }
            else
            {
                lblErrMsg.Text = "* Date range is not proper.";
                return;
            }

            // The string has the form "date$d$intime$i$outtime$o$tothrs$h$". Splitting on '$'
            // gives keyword/value pairs, so each keyword's value is the next token. If several
            // rows were stored, the last one's values win.
            if (Convert.ToString(ViewState["InTimeOutTimeValidation"]) != "")
            {
                validationFields = Convert.ToString(ViewState["InTimeOutTimeValidation"]).Split(new Char[] { '$' }, StringSplitOptions.None);
                if (validationFields != null)
                {
                    for (int i = 0; i < validationFields.Length; i++)
                    {
                        if (validationFields[i] == "intime")
                        {
                            vInTime = validationFields[i + 1];
                        }
                        else if (validationFields[i] == "outtime")
                        {
                            vOutTime = validationFields[i + 1];
                        }
                        else if (validationFields[i] == "tothrs")
                        {
                            vActualWrkHrs = validationFields[i + 1];
                        }
                    }
                }
            }

            // The numeric check runs only when an item value was typed; an empty value is saved as
            // 0.
            if (txtItemVal.Text.Trim() != string.Empty)
            {
                if (!SpineValidators.ValidateNumber(txtItemVal.Text.Trim()))
                {
                    lblErrMsg.Text = "* Item Val should be numeric.";
                    return;
                }
            }

            // Only the integer part is limited: "1234567890.99" passes with 10 digits before the
            // dot, while "12345678901" has 11 and is refused.
            if (txtItemVal.Text.Trim() != string.Empty)
            {
                string[] dotSplit = { "." };
                string[] values = txtItemVal.Text.Trim().Split(dotSplit, StringSplitOptions.RemoveEmptyEntries);
                if (values[0].Length > 10)
                {
                    lblErrMsg.Text = "* Item Val length should be upto 10 digits(9999999999.00) only.";
                    return;
                }
            }


            if (Convert.ToString(hdnTSMandatoryRemark.Value ?? "") == "Y")
            {
                if (txtTSRemark.Text.Trim() == "")
                {
                    lblErrMsg.Text = "* Remark can not be blank.";
                    return;
                }
            }
            objTimeSheet = new TimeSheet();

            // The duplicate check is built from the effective date with the from-time and the
            // actual date with the to-time, together with both dates on their own.
            if (objTimeSheet.CheckIsDuplictaeTSEntry(Convert.ToDateTime(txtEffectiveDate.Text + " " + txtFromTime.Text), Convert.ToDateTime(txtActualDate.Text + " " + txtToTime.Text), Convert.ToDateTime(txtEffectiveDate.Text), Convert.ToDateTime(txtActualDate.Text), 0, false, SpineCommon.General.GetCurrentEmp()))
            {
                lblErrMsg.Text = "* Time range for the entry is already added.";
                return;
            }

            // The master id comes from the companion list's text. An unselected companion has
            // empty text, which Conversion.Val turns into 0.
            objTimeSheet.SheetMastId = Convert.ToInt32(Conversion.Val(drpTimeSheetProjId.SelectedItem.Text ?? ""));
            objTimeSheet.EffectiveDt = Convert.ToDateTime(txtEffectiveDate.Text);
            objTimeSheet.workHrs = Convert.ToDouble(Conversion.Val(txtNumericWorkHours.Text ?? ""));
            
            // With ProjId 0, getTotalWorkHrs gives the hours already recorded for the sheet and
            // date, and the new entry's hours are added to them. The sum is then changed to
            // hours.minutes form before being compared with the attendance total.
            if (Convert.ToString(ViewState["DoValidateActualHours"] ?? "").Trim().ToUpper() == "Y")
            {
                objTimeSheet.ProjId = 0;
                // Example: 6.5 hours already used plus 2 new gives 8.5, which getTimeHrsMinsValue
                // turns into 8.3 (8 h 30 m). Against an attendance total of 8.45 this passes,
                // while 9.0 (9 h 0 m) would be refused.
                objTimeSheet.TotalworkHrs = objTimeSheet.getTotalWorkHrs() + objTimeSheet.workHrs;
                double TotalworkHrsTemp = 0;
                TotalworkHrsTemp = getTimeHrsMinsValue(objTimeSheet.TotalworkHrs);
                
                if (TotalworkHrsTemp > Conversion.Val(vActualWrkHrs ?? ""))
                {
                    lblErrMsg.Text = "* Work hours can not be greater than Actual work hours";
                    return;
                }
            }
            
            // The total is worked out again after ProjId is set to the chosen project, so the
            // value saved is based on that project rather than on the 0 used for the check.
            objTimeSheet.ProjId = Convert.ToInt32(Conversion.Val(drpProjectList.SelectedValue ?? ""));
            objTimeSheet.TotalworkHrs = objTimeSheet.getTotalWorkHrs() + objTimeSheet.workHrs;
            objTimeSheet.SrNo = 0;
            objTimeSheet.emp_code = SpineCommon.General.GetCurrentEmp();
            objTimeSheet.ActualDt = Convert.ToDateTime(txtActualDate.Text);

            // From and to times are set only when the time inputs are shown; otherwise the object
            // keeps whatever its own defaults are.
            if (hdnTSShowFrmTimeToTime.Value == "Y")
            {
                objTimeSheet.FromTime = Convert.ToDateTime(txtEffectiveDate.Text + " " + txtFromTime.Text);
                objTimeSheet.ToTime = Convert.ToDateTime(txtActualDate.Text + " " + txtToTime.Text);
            }

            // Remarks longer than 100 characters are cut to their first 100 after trimming.
            if (txtTSRemark.Text.Trim().Length > 100)
            {
                objTimeSheet.TSRemark = (txtTSRemark.Text.Trim()).Substring(0, 100);
            }
            else
            {
                objTimeSheet.TSRemark = txtTSRemark.Text.Trim();
            }
            
            objTimeSheet.Invoiceable = Convert.ToByte(Conversion.Val(drpInvoiceable.SelectedValue ?? ""));
            objTimeSheet.ItemVal = Convert.ToDouble(Conversion.Val(txtItemVal.Text ?? ""));

            // Passing false to Response.Redirect lets the response end normally instead of
            // aborting the thread, so the redirect does not raise an exception inside this try
            // block.
            if (objTimeSheet.saveTimeSheetMastList())
            {
                Response.Redirect("~/EmpReqHome.aspx?cl=" + SpineCommon.General.EncodeData("timesheet"), false);
            }
            else
            {
                lblMsg.Text = "Record not saved.";
            }
        }
        catch (Exception)
        {
            // Any exception thrown above, such as from Convert.ToDateTime on empty or malformed
            // date text, ends here with a single message.
            lblErrMsg.Text = "* Record not saved. Please check the entered values.";
        }
    }

    /// <summary>
    /// Turns decimal hours into an hours.minutes number. It formats the value with two decimals,
    /// turns the decimal part from hundredths of an hour into minutes, and joins the two parts with
    /// a dot. Example: 7.1 becomes "7.10", 10/100*60 = 6 minutes, giving "7.06", which is 7.06.
    /// </summary>
    private double getTimeHrsMinsValue(double NumericValue)
    {
        string[] arrNumericWorkHrsMins = string.Format("{0:0.00}", NumericValue).Split(new Char[] { '.' });
        string strHrsMinsValue = "";
        double HorsMinsToNumeric = 0;
        double HrsMinsValue = 0;

        // string.Format follows the current culture; where the decimal separator is not '.', the
        // split yields one part and the method returns 0.
        if (arrNumericWorkHrsMins.Length > 1)
        {
            HorsMinsToNumeric = Math.Round((Convert.ToDouble(Conversion.Val(arrNumericWorkHrsMins[1] ?? "")) / 100) * 60);
            strHrsMinsValue = Convert.ToString(Conversion.Val(arrNumericWorkHrsMins[0] ?? ""));
            // A leading zero keeps minutes below 10 in the second decimal place: 6 minutes gives
            // ".06", not ".6", so 7 h 6 m is not read as 7 h 60 m.
            if (HorsMinsToNumeric < 10)
                strHrsMinsValue = strHrsMinsValue + ".0" + HorsMinsToNumeric;
            else
                strHrsMinsValue = strHrsMinsValue + "." + HorsMinsToNumeric;
            HrsMinsValue = Conversion.Val(strHrsMinsValue ?? "");
        }
        return HrsMinsValue;
    }

    /// <summary>
    /// Applies only when the day-type setting is "Y" and the effective date parses; in every other
    /// case it returns true and leaves the later checks to decide.
    /// </summary>
    private bool DayTypeWorkingValidation()
    {
        bool DayTypeWorking = false;
        if (hdnDayTypeWorking.Value == "Y")
        {
            if (SpineCommon.GlobalFunctions.ValidateDate(txtEffectiveDate.Text))
            {
                if (hdnDayTypeWorkingValidDates.Value.Trim() != "")
                {
                    // Each stored date is parsed back and compared with the effective date, and
                    // the loop stops at the first match.
                    string[] vDates = hdnDayTypeWorkingValidDates.Value.Split(new Char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                    for (int i = 0; i < vDates.Length; i++)
                    {
                        if (Convert.ToDateTime(vDates[i]) == (Convert.ToDateTime(txtEffectiveDate.Text)))
                        {
                            DayTypeWorking = true;
                            break;
                        }
                    }
                }
                // When the setting is on, an empty date list means no date is allowed, so the
                // method returns false.
                return DayTypeWorking;
            }
            else
            {
                return true;
            }
        }
        else
        {
            return true;
        }
    }

    /// <summary>
    /// Resets both sheet lists, the period, the project list and all five group levels to their
    /// first item. Lists with no items are skipped, so an empty list does not throw.
    /// </summary>
    protected void btnClear_Click(object sender, EventArgs e)
    {
        if (drpTimeSheet.Items.Count > 0)
        {
            drpTimeSheet.SelectedIndex = 0;
        }

        if (drpTimeSheetProjId.Items.Count > 0)
        {
            drpTimeSheetProjId.SelectedIndex = 0;
        }

        txtFromDate.Text = "";
        txtToDate.Text = "";

        if (drpProjectList.Items.Count > 0)
        {
            drpProjectList.SelectedIndex = 0;
        }
        if (drpGroupAccNo1.Items.Count > 0)
        {
            drpGroupAccNo1.SelectedIndex = 0;
        }

        if (drpGroupAccNo2.Items.Count > 0)
        {
            drpGroupAccNo2.SelectedIndex = 0;
        }

        if (drpGroupAccNo3.Items.Count > 0)
        {
            drpGroupAccNo3.SelectedIndex = 0;
        }

        if (drpGroupAccNo4.Items.Count > 0)
        {
            drpGroupAccNo4.SelectedIndex = 0;
        }

        if (drpGroupAccNo5.Items.Count > 0)
        {
            drpGroupAccNo5.SelectedIndex = 0;
        }

        ClearFields();
    }

    /// <summary>
    /// Clears only the fields of a single entry and leaves the sheet, project and group choices as
    /// they are, so it can run after a sheet change as well as from Clear.
    /// </summary>
    private void ClearFields()
    {
        if (drpInvoiceable.Items.Count > 0)
        {
            drpInvoiceable.SelectedIndex = 0;
        }

        txtEffectiveDate.Text = "";
        txtActualDate.Text = "";
        txtFromTime.Text = "";
        txtToTime.Text = "";
        txtWorkHours.Text = "";
        txtNumericWorkHours.Text = "";
        txtTSRemark.Text = "";
        lblDispInOutTime.Text = "";
        txtItemVal.Text = "";
    }
    #endregion

    /// <summary>
    /// Loads the day's attendance and the hours already used for the chosen date. Both are shown in
    /// lblDispInOutTime, and the in/out/total string that btnSave_Click checks against is stored in
    /// ViewState. Nothing happens unless the effective date text parses as a date.
    /// </summary>
    protected void txtEffectiveDate_TextChanged(object sender, EventArgs e)
    {
        if (txtEffectiveDate.Text.Trim() != "" && SpineCommon.GlobalFunctions.ValidateDate(txtEffectiveDate.Text.Trim()))
        {
            // The two date boxes are kept equal: the actual date wins when the effective date is
            // hidden, and the effective date wins when it is shown.
            if (hdnTSShowEffectiveDate.Value != "Y")
            {
                txtEffectiveDate.Text = txtActualDate.Text;
            }
            else
            {
                txtActualDate.Text = txtEffectiveDate.Text;
            }

            lblDispInOutTime.Text = "";
            // The earlier date's values are cleared first, so if no attendance row matches this
            // date, the save check finds an empty string.
            ViewState["InTimeOutTimeValidation"] = "";

            objDailyAttendance = new DailyAttendance(Convert.ToString(Session["Provider"]));
            // Attendance is fetched for the whole sheet period and then narrowed to the one date,
            // which means the From/To boxes must already hold that period.
            dsDailyAttendance = objDailyAttendance.DailyAttendenceReport(SpineCommon.General.GetCurrentEmp(), Convert.ToString(txtFromDate.Text ?? ""), Convert.ToString(txtToDate.Text ?? ""), "", false);
            if (dsDailyAttendance != null)
            {
                if (dsDailyAttendance.Tables.Count > 0)
                {
                    // DataView filter expressions take date literals between # signs in
                    // month/day/year order. The invariant culture keeps the slash separators
                    // whatever the server's culture is.
                    dsDailyAttendance.Tables[0].DefaultView.RowFilter = "dt=#" + Convert.ToDateTime(txtEffectiveDate.Text).ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) + "#";

                    if (dsDailyAttendance.Tables[0].DefaultView.Count > 0)
                    {
                        sb = new StringBuilder();
                        // Each matching row adds a full keyword/value group to the string. The
                        // label is rewritten on each pass, so it shows only the last row.
                        for (int i = 0; i < dsDailyAttendance.Tables[0].DefaultView.Count; i++)
                        {
                            sb.Append("date$");
                            sb.Append(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["Dt"]));
                            sb.Append("$intime$");
                            sb.Append(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["InTime"]));
                            sb.Append("$outtime$");
                            sb.Append(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["OutTime"]));
                            sb.Append("$tothrs$");
                            sb.Append(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["TotHrs"]));
                            sb.Append("$");

                            lblDispInOutTime.Text = "In : " + (Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["InTime"]).Trim() == "" ? "N.A" : SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["InTime"]), 106));
                            lblDispInOutTime.Text += " | Out : " + (Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["OutTime"]).Trim() == "" ? "N.A" : SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["OutTime"]), 106));
                            lblDispInOutTime.Text += " | Total : " + string.Format("{0:0.00}", Conversion.Val(Convert.ToString(dsDailyAttendance.Tables[0].DefaultView[i]["TotHrs"]))) + " hrs";
                        }
                        ViewState["InTimeOutTimeValidation"] = sb.ToString();
                    }
                }
            }
            // The Used line needs a selected sheet; it shows the hours already recorded in
            // hours.minutes form followed by the raw decimal, for example "Used : 7.3 hrs (7.5)".
            if (drpTimeSheetProjId.SelectedItem.Text != "")
            {
                objTimeSheet = new TimeSheet();
                objTimeSheet.SheetMastId = Convert.ToInt32(Conversion.Val(drpTimeSheetProjId.SelectedItem.Text ?? ""));
                objTimeSheet.ProjId = 0;
                objTimeSheet.EffectiveDt = Convert.ToDateTime(txtEffectiveDate.Text);
                if (lblDispInOutTime.Text.Trim() != "")
                {
                    // The "</br>" text is inserted into the label's HTML, so it breaks the line
                    // only when an attendance line was written first.
                    lblDispInOutTime.Text += "</br>";
                }
                lblDispInOutTime.Text += "Used : " + getTimeHrsMinsValue(objTimeSheet.getTotalWorkHrs()) + " hrs (" + objTimeSheet.getTotalWorkHrs() + ")";
            }
        }
    }

    /// <summary>
    /// When the effective date is hidden, the actual date is copied into it and the effective-date
    /// handler runs, so both ways of entering a date load attendance the same way.
    /// </summary>
    protected void txtActualDate_TextChanged(object sender, EventArgs e)
    {
        if (hdnTSShowEffectiveDate.Value != "Y")
        {
            txtEffectiveDate.Text = txtActualDate.Text;
            txtEffectiveDate_TextChanged(null, null);
        }
    }

    /// <summary>
    /// Loads the employee's projects. If a level-1 group is selected, it keeps only the rows where
    /// any of the five GroupAccNo columns equals that item's text. An empty result clears the list,
    /// and a non-empty one gets a "Select" first item.
    /// </summary>
    protected void BindProject()
    {
        try
        {
            objTimeSheet = new TimeSheet();
            objTimeSheet.emp_code = Convert.ToInt32(SpineCommon.General.GetCurrentEmp());
            objTimeSheet.FillTimeSheetProjList();
            string projectIds = Convert.ToString(objTimeSheet.ProjectIds);
            
            DataSet dsProjectList = objTimeSheet.GetProjectList(SpineCommon.General.GetCurrentEmp(), projectIds);
            DataTable dtProj = new DataTable();
            dtProj = dsProjectList.Tables[0];

            if (drpGroupAccNo1.SelectedValue != "")
            {
                // Single quotes are doubled so that the text can sit inside a quoted literal of
                // the RowFilter expression.
                string vGAC1 = Convert.ToString(drpGroupAccNo1.SelectedItem.Text ?? "").Replace("'", "''");
                string strFilterExpr = "";
                strFilterExpr = " GroupAccNo1 = '" + vGAC1 + "' OR GroupAccNo2 = '" + vGAC1 + "' OR GroupAccNo3 = '" + vGAC1 + "' OR GroupAccNo4 = '" + vGAC1 + "' OR GroupAccNo5 = '" + vGAC1 + "'";

                DataTable filteredTable = new DataView(dtProj)
                {
                    RowFilter = strFilterExpr
                }.ToTable();
                dtProj = filteredTable;
            }

            if (dtProj != null)
            {
                if (dtProj.Rows.Count > 0)
                {
                    drpProjectList.DataSource = dtProj;
                    drpProjectList.DataTextField = "MasterName";
                    drpProjectList.DataValueField = "MasterId";
                    drpProjectList.DataBind();
                    drpProjectList.Items.Insert(0, new ListItem("Select", ""));
                }
                else
                {
                    drpProjectList.Items.Clear();
                    drpProjectList.DataSource = null;
                    drpProjectList.DataBind();
                }
            }
            else
            {
                drpProjectList.Items.Clear();
                drpProjectList.DataSource = null;
                drpProjectList.DataBind();
            }
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Repeats the steps of BindProject line for line: the employee's projects, the level-1 text
    /// filter over five columns, and the list binding.
    /// </summary>
    protected void BindProjectOld()
    {
        try
        {
            objTimeSheet = new TimeSheet();
            objTimeSheet.emp_code = Convert.ToInt32(SpineCommon.General.GetCurrentEmp());
            objTimeSheet.FillTimeSheetProjList();
            string projectIds = Convert.ToString(objTimeSheet.ProjectIds);
            DataSet dsProjectList = objTimeSheet.GetProjectList(SpineCommon.General.GetCurrentEmp(), projectIds);
            DataTable dtProj = new DataTable();
            dtProj = dsProjectList.Tables[0];

            if (drpGroupAccNo1.SelectedValue != "")
            {
                string vGAC1 = Convert.ToString(drpGroupAccNo1.SelectedItem.Text ?? "").Replace("'", "''");
                string strFilterExpr = "";
                strFilterExpr = " GroupAccNo1 = '" + vGAC1 + "' OR GroupAccNo2 = '" + vGAC1 + "' OR GroupAccNo3 = '" + vGAC1 + "' OR GroupAccNo4 = '" + vGAC1 + "' OR GroupAccNo5 = '" + vGAC1 + "'";

                DataTable filteredTable = new DataView(dtProj)
                {
                    RowFilter = strFilterExpr
                }.ToTable();
                dtProj = filteredTable;
            }

            if (dtProj != null)
            {
                if (dtProj.Rows.Count > 0)
                {
                    drpProjectList.DataSource = dtProj;
                    drpProjectList.DataTextField = "MasterName";
                    drpProjectList.DataValueField = "MasterId";
                    drpProjectList.DataBind();
                    drpProjectList.Items.Insert(0, new ListItem("Select", ""));
                }
                else
                {
                    drpProjectList.Items.Clear();
                    drpProjectList.DataSource = null;
                    drpProjectList.DataBind();
                }
            }
            else
            {
                drpProjectList.Items.Clear();
                drpProjectList.DataSource = null;
                drpProjectList.DataBind();
            }
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Fills level 1 from the group list for the employee's projects and department. If the
    /// returned table is empty, the level-1 list is hidden. It relies on objTimeSheet having been
    /// set by the caller.
    /// </summary>
    protected void BindSubGroup()
    {
        try
        {
            ds = new DataSet();
            ds = objTimeSheet.GetAllGroupAccNoList(GetProjectFilter(), "GroupAccNo1", "", "", "", "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
            if (ds != null)
            {
                // The table is looked up by name, so the result must contain a table called
                // "GroupAccNo1".
                if (ds.Tables["GroupAccNo1"].Rows.Count > 0)
                {
                    lblGroupAccNo1.Text = Convert.ToString(hdnGrpAcc1Caption.Value ?? "");
                    bindGroupDDL(drpGroupAccNo1, ds, "GroupAccNo1");
                }
                else
                {
                    drpGroupAccNo1.Visible = false;
                }
            }

        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Fills level 1 from the employee subgroup list, using the subgroup name as both text and
    /// value, with an "All" first item whose value is empty.
    /// </summary>
    protected void BindSubGroupOld()
    {
        try
        {
            SqlDataSource sqsGrpAccNo = new SqlDataSource();
            DataTable dtGrpAccNo = new DataTable();
            SpinePayMaster.EmpGroup objEmpGrp = new SpinePayMaster.EmpGroup(Convert.ToString(Session["Provider"]));
            objEmpGrp.FillEmpSubGroup(ref sqsGrpAccNo, "6");
            dtGrpAccNo = ((DataView)sqsGrpAccNo.Select(DataSourceSelectArguments.Empty)).ToTable();
            if (dtGrpAccNo.Rows.Count > 0)
            {
                drpGroupAccNo1.DataSource = dtGrpAccNo;
                drpGroupAccNo1.DataTextField = "SubGroupName";
                drpGroupAccNo1.DataValueField = "SubGroupName";
                drpGroupAccNo1.DataBind();
                drpGroupAccNo1.Items.Insert(0, new ListItem("All", ""));
            }

        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Choosing a level-1 group resets, hides and clears levels 2 to 5, then loads level 2. If
    /// level 2 has no entries, it is shown with only a blank item and the handler moves on to level
    /// 3 with a blank level-2 value, and so on down to level 5. The project list is then rebuilt
    /// from whatever is selected.
    /// </summary>
    protected void drpGroupAccNo1_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Keeps the filter block shown after this postback by setting its display style.
        dvShowFilter.Style.Add("display", "block");

        // An index of -1 clears the selection, so a value left over from a level does not reach
        // the queries below.
        drpGroupAccNo2.SelectedIndex = -1;
        drpGroupAccNo3.SelectedIndex = -1;
        drpGroupAccNo4.SelectedIndex = -1;
        drpGroupAccNo5.SelectedIndex = -1;
        drpGroupAccNo2.Visible = false;
        drpGroupAccNo3.Visible = false;
        drpGroupAccNo4.Visible = false;
        drpGroupAccNo5.Visible = false;
        lblGroupAccNo2.Visible = false;
        lblGroupAccNo3.Visible = false;
        lblGroupAccNo4.Visible = false;
        lblGroupAccNo5.Visible = false;

        // Encoded values for the lower levels are cleared to match the reset dropdowns.
        hdnGroupAccNo2.Value = "";
        hdnGroupAccNo3.Value = "";
        hdnGroupAccNo4.Value = "";
        hdnGroupAccNo5.Value = "";

        objTimeSheet = new TimeSheet();
        string projectFilter = GetProjectFilter();
        // Each lower level is queried with the values of all the levels above it, and empty
        // strings stand in for levels not yet chosen.
        ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo2", drpGroupAccNo1.SelectedValue, "", "", "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
        if (ds != null && ds.Tables["GroupAccNo2"].Rows.Count > 0)
        {
            lblGroupAccNo2.Text = Convert.ToString(hdnGrpAcc2Caption.Value ?? "");
            bindGroupDDL(drpGroupAccNo2, ds, "GroupAccNo2");
            drpGroupAccNo2.Visible = true;
            lblGroupAccNo2.Visible = true;
        }
        else
        {
            // An empty level is still shown, holding one blank item, so its SelectedValue is ""
            // for the queries of the levels below.
            lblGroupAccNo2.Text = Convert.ToString(hdnGrpAcc2Caption.Value ?? "");
            drpGroupAccNo2.Items.Clear();
            drpGroupAccNo2.Items.Insert(0, new ListItem("", ""));
            drpGroupAccNo2.Visible = true;
            lblGroupAccNo2.Visible = true;
            // setIfSingleProject reads the five dropdowns directly, so the ds and group arguments
            // passed here do not change its result.
            setIfSingleProject(ds, "GroupAccNo2", false);

            ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo3", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, "", "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
            if (ds != null && ds.Tables["GroupAccNo3"].Rows.Count > 0)
            {
                lblGroupAccNo3.Text = Convert.ToString(hdnGrpAcc3Caption.Value ?? "");
                bindGroupDDL(drpGroupAccNo3, ds, "GroupAccNo3");
                drpGroupAccNo3.Visible = true;
                lblGroupAccNo3.Visible = true;
            }
            else
            {
                lblGroupAccNo3.Text = Convert.ToString(hdnGrpAcc3Caption.Value ?? "");
                drpGroupAccNo3.Items.Clear();
                drpGroupAccNo3.Items.Insert(0, new ListItem("", ""));
                drpGroupAccNo3.Visible = true;
                lblGroupAccNo3.Visible = true;
                setIfSingleProject(ds, "GroupAccNo3", false);

                ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo4", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
                if (ds != null && ds.Tables["GroupAccNo4"].Rows.Count > 0)
                {
                    lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
                    bindGroupDDL(drpGroupAccNo4, ds, "GroupAccNo4");
                    drpGroupAccNo4.Visible = true;
                    lblGroupAccNo4.Visible = true;
                }
                else
                {
                    lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
                    drpGroupAccNo4.Items.Clear();
                    drpGroupAccNo4.Items.Insert(0, new ListItem("", ""));
                    drpGroupAccNo4.Visible = true;
                    lblGroupAccNo4.Visible = true;
                    setIfSingleProject(ds, "GroupAccNo4", false);

                    ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo5", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, drpGroupAccNo4.SelectedValue, Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
                    if (ds != null && ds.Tables["GroupAccNo5"].Rows.Count > 0)
                    {
                        lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                        bindGroupDDL(drpGroupAccNo5, ds, "GroupAccNo5");
                        drpGroupAccNo5.Visible = true;
                        lblGroupAccNo5.Visible = true;
                    }
                    else
                    {
                        lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                        drpGroupAccNo5.Items.Clear();
                        drpGroupAccNo5.Items.Insert(0, new ListItem("", ""));
                        drpGroupAccNo5.Visible = true;
                        lblGroupAccNo5.Visible = true;
                        setIfSingleProject(ds, "GroupAccNo5", false);
                    }
                }
            }
        }
        // The chosen level-1 value is kept encoded, and the project list is rebuilt from all five
        // current selections.
        hdnGroupAccNo1.Value = General.EncodeData(drpGroupAccNo1.SelectedValue);
        setIfSingleProject(ds, "", true);
    }

    /// <summary>
    /// Follows the pattern of the level-1 handler one level down: it resets levels 3 to 5, loads
    /// level 3 from the first two selections, and falls through to levels 4 and 5 while each level
    /// comes back empty.
    /// </summary>
    protected void drpGroupAccNo2_SelectedIndexChanged(object sender, EventArgs e)
    {
        drpGroupAccNo3.SelectedIndex = -1;
        drpGroupAccNo4.SelectedIndex = -1;
        drpGroupAccNo5.SelectedIndex = -1;
        drpGroupAccNo3.Visible = false;
        drpGroupAccNo4.Visible = false;
        drpGroupAccNo5.Visible = false;
        lblGroupAccNo3.Visible = false;
        lblGroupAccNo4.Visible = false;
        lblGroupAccNo5.Visible = false;

        hdnGroupAccNo3.Value = "";
        hdnGroupAccNo4.Value = "";
        hdnGroupAccNo5.Value = "";

        objTimeSheet = new TimeSheet();
        string projectFilter = GetProjectFilter();
        ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo3", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, "", "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
        if (ds != null && ds.Tables["GroupAccNo3"].Rows.Count > 0)
        {
            lblGroupAccNo3.Text = Convert.ToString(hdnGrpAcc3Caption.Value ?? "");
            bindGroupDDL(drpGroupAccNo3, ds, "GroupAccNo3");
            drpGroupAccNo3.Visible = true;
            lblGroupAccNo3.Visible = true;
        }
        else
        {
            lblGroupAccNo3.Text = Convert.ToString(hdnGrpAcc3Caption.Value ?? "");
            drpGroupAccNo3.Items.Clear();
            drpGroupAccNo3.Items.Insert(0, new ListItem("", ""));
            drpGroupAccNo3.Visible = true;
            lblGroupAccNo3.Visible = true;
            setIfSingleProject(ds, "GroupAccNo3", false);

            ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo4", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
            if (ds != null && ds.Tables["GroupAccNo4"].Rows.Count > 0)
            {
                lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
                bindGroupDDL(drpGroupAccNo4, ds, "GroupAccNo4");
                drpGroupAccNo4.Visible = true;
                lblGroupAccNo4.Visible = true;
            }
            else
            {
                lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
                drpGroupAccNo4.Items.Clear();
                drpGroupAccNo4.Items.Insert(0, new ListItem("", ""));
                drpGroupAccNo4.Visible = true;
                lblGroupAccNo4.Visible = true;
                setIfSingleProject(ds, "GroupAccNo4", false);

                ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo5", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, drpGroupAccNo4.SelectedValue, Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
                if (ds != null && ds.Tables["GroupAccNo5"].Rows.Count > 0)
                {
                    lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                    bindGroupDDL(drpGroupAccNo5, ds, "GroupAccNo5");
                    drpGroupAccNo5.Visible = true;
                    lblGroupAccNo5.Visible = true;
                }
                else
                {
                    lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                    drpGroupAccNo5.Items.Clear();
                    drpGroupAccNo5.Items.Insert(0, new ListItem("", ""));
                    drpGroupAccNo5.Visible = true;
                    lblGroupAccNo5.Visible = true;
                    setIfSingleProject(ds, "GroupAccNo5", false);
                }
            }
        }
        hdnGroupAccNo2.Value = General.EncodeData(drpGroupAccNo2.SelectedValue);
        setIfSingleProject(ds, "", true);
    }

    /// <summary>
    /// Resets levels 4 and 5 and loads level 4 from the first three selections. If level 4 is
    /// empty, it falls through to level 5, and the project list is rebuilt at the end.
    /// </summary>
    protected void drpGroupAccNo3_SelectedIndexChanged(object sender, EventArgs e)
    {
        drpGroupAccNo4.SelectedIndex = -1;
        drpGroupAccNo5.SelectedIndex = -1;
        drpGroupAccNo4.Visible = false;
        drpGroupAccNo5.Visible = false;
        lblGroupAccNo4.Visible = false;
        lblGroupAccNo5.Visible = false;

        hdnGroupAccNo4.Value = "";
        hdnGroupAccNo5.Value = "";

        objTimeSheet = new TimeSheet();
        string projectFilter = GetProjectFilter();
        ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo4", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, "", Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
        if (ds != null && ds.Tables["GroupAccNo4"].Rows.Count > 0)
        {
            lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
            bindGroupDDL(drpGroupAccNo4, ds, "GroupAccNo4");
            drpGroupAccNo4.Visible = true;
            lblGroupAccNo4.Visible = true;
        }
        else
        {
            lblGroupAccNo4.Text = Convert.ToString(hdnGrpAcc4Caption.Value ?? "");
            drpGroupAccNo4.Items.Clear();
            drpGroupAccNo4.Items.Insert(0, new ListItem("", ""));
            drpGroupAccNo4.Visible = true;
            lblGroupAccNo4.Visible = true;
            setIfSingleProject(ds, "GroupAccNo4", false);

            ds = objTimeSheet.GetAllGroupAccNoList(projectFilter, "GroupAccNo5", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, drpGroupAccNo4.SelectedValue, Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
            if (ds != null && ds.Tables["GroupAccNo5"].Rows.Count > 0)
            {
                lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                bindGroupDDL(drpGroupAccNo5, ds, "GroupAccNo5");
                drpGroupAccNo5.Visible = true;
                lblGroupAccNo5.Visible = true;
            }
            else
            {
                lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                drpGroupAccNo5.Items.Clear();
                drpGroupAccNo5.Items.Insert(0, new ListItem("", ""));
                drpGroupAccNo5.Visible = true;
                lblGroupAccNo5.Visible = true;
                setIfSingleProject(ds, "GroupAccNo5", false);
            }
        }
        hdnGroupAccNo3.Value = General.EncodeData(drpGroupAccNo3.SelectedValue);
        setIfSingleProject(ds, "", true);
    }

    /// <summary>
    /// Resets level 5 and loads it from the first four selections. If nothing comes back, level 5
    /// is shown with one blank item.
    /// </summary>
    protected void drpGroupAccNo4_SelectedIndexChanged(object sender, EventArgs e)
    {
        drpGroupAccNo5.SelectedIndex = -1;
        drpGroupAccNo5.Visible = false;
        lblGroupAccNo5.Visible = false;

        hdnGroupAccNo5.Value = "";

        objTimeSheet = new TimeSheet();
        ds = objTimeSheet.GetAllGroupAccNoList(GetProjectFilter(), "GroupAccNo5", drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, drpGroupAccNo4.SelectedValue, Convert.ToInt32(Conversion.Val(hdnProjectDeptID.Value ?? "")));
        if (ds != null)
        {
            if (ds.Tables["GroupAccNo5"].Rows.Count > 0)
            {
                lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                bindGroupDDL(drpGroupAccNo5, ds, "GroupAccNo5");
                drpGroupAccNo5.Visible = true;
                lblGroupAccNo5.Visible = true;
            }
            else
            {
                lblGroupAccNo5.Text = Convert.ToString(hdnGrpAcc5Caption.Value ?? "");
                drpGroupAccNo5.Items.Clear();
                drpGroupAccNo5.Items.Insert(0, new ListItem("", ""));
                drpGroupAccNo5.Visible = true;
                lblGroupAccNo5.Visible = true;
                setIfSingleProject(ds, "GroupAccNo5", false);
            }
        }
        hdnGroupAccNo4.Value = General.EncodeData(drpGroupAccNo4.SelectedValue);
        setIfSingleProject(ds, "", true);
    }

    /// <summary>
    /// The page is rebuilt on each postback, so objTimeSheet is null at this point. It is recreated
    /// because setIfSingleProject calls a method on it.
    /// </summary>
    protected void drpGroupAccNo5_SelectedIndexChanged(object sender, EventArgs e)
    {
        hdnGroupAccNo5.Value = General.EncodeData(drpGroupAccNo5.SelectedValue);
        objTimeSheet = new TimeSheet();
        setIfSingleProject(ds, "", true);
    }

    /// <summary>
    /// Uses its own TimeSheet instance, so it can be called without changing the objTimeSheet
    /// shared by the handlers.
    /// </summary>
    private string GetProjectFilter()
    {
        TimeSheet objProjects = new TimeSheet();
        objProjects.emp_code = Convert.ToInt32(SpineCommon.General.GetCurrentEmp());
        objProjects.FillTimeSheetProjList();
        return Convert.ToString(objProjects.ProjectIds);
    }

    /// <summary>
    /// Binds one group level using the raw group code as the value and "code - remark" as the text,
    /// with a blank first item for no choice. The blank first item is what the -1/0 resets above
    /// return to.
    /// </summary>
    private void bindGroupDDL(DropDownList ddl, DataSet ds, string group)
    {
        strProjectGroup = "";
        // Adds a computed column to the table: a row with GroupAccNo2 "A1" and Remark "Main" shows
        // "A1 - Main". The column name is fixed, so this expects a table that was loaded fresh and
        // has not been bound before.
        ds.Tables[group].Columns.Add("Group_Remark" , System.Type.GetType("System.String") , group + "+ ' - ' + Remark");
        ddl.DataSource = ds.Tables[group];
        ddl.DataTextField = "Group_Remark";
        ddl.DataValueField = group;
        ddl.DataBind();
        ddl.Items.Insert(0, new ListItem("", ""));
    }

    /// <summary>
    /// Rebuilds the project list from the selections of all five group levels, the server-time and
    /// active-project settings and the employee code. The ds, group and checkProject parameters are
    /// not read by the body.
    /// </summary>
    private void setIfSingleProject(DataSet ds , string group, bool checkProject = false)
    {
        try
        {
            SqlDataSource sqlProj = new SqlDataSource();
            int intStatus = 0;

            // getTSEntryProject fills the SqlDataSource and a status value passed by ref. The
            // project rows come from the data source's Select call below.
            objTimeSheet.getTSEntryProject(ref intStatus, ref sqlProj, "", hdnDefaultServerTimeMode.Value, drpGroupAccNo1.SelectedValue, drpGroupAccNo2.SelectedValue, drpGroupAccNo3.SelectedValue, drpGroupAccNo4.SelectedValue, drpGroupAccNo5.SelectedValue, hdnShowActiveProject.Value, "50", "0", "", "", true, hdnEmpcode.Value);

            DataSourceSelectArguments args = new DataSourceSelectArguments();
            DataView view = (DataView)sqlProj.Select(args);
            DataTable dtprojectname = view.ToTable();
            
            if (dtprojectname != null)
            {
                // A non-empty result gets a "Select" first item with an empty value, so a saved
                // entry without a chosen project gets ProjId 0 through Conversion.Val. An empty or
                // null result clears the list.
                if (dtprojectname.Rows.Count > 0)
                {
                    drpProjectList.DataSource = dtprojectname;
                    drpProjectList.DataTextField = "MasterName";
                    drpProjectList.DataValueField = "MasterId";
                    drpProjectList.DataBind();
                    drpProjectList.Items.Insert(0, new ListItem("Select" , ""));
                }
                else
                {
                    drpProjectList.Items.Clear();
                    drpProjectList.DataSource = null;
                    drpProjectList.DataBind();
                }
            }
            else
            {
                drpProjectList.Items.Clear();
                drpProjectList.DataSource = null;
                drpProjectList.DataBind();
            }
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// The button's own text serves as the toggle state, and it lasts across postbacks through the
    /// control's view state. Visible=false stops the filter block from being rendered at all,
    /// unlike the display style set in the level-1 handler.
    /// </summary>
    protected void btnShowFilter_Click(object sender, EventArgs e)
    {
        try
        {
            if (btnShowFilter.Text == "Show Filter")
            {
                btnShowFilter.Text = "Hide Filter";
                dvShowFilter.Visible = true;
            }
            else
            {
                btnShowFilter.Text = "Show Filter";
                dvShowFilter.Visible = false;
            }
        }
        catch (Exception)
        {
        }
    }

}
