/*
 * Lets a signed-in user add one daily entry to a chosen timesheet in an ASP.NET Web Forms page. On
 * the first request, Page_Load checks the user's role rights and whether the user is, or manages,
 * an employee. It then copies a set of BAL configuration flags into hidden fields as string
 * tokens, binds the timesheet list, and loads that timesheet's date window and cut-off dates into
 * ViewState-backed properties. Changing the timesheet reloads those dates, and changing any
 * group-account dropdown rebinds the project list through BindProjectDrpDwn. btnSave_Click runs a
 * fixed chain of checks against the hidden-field tokens and ViewState dates, asks the BAL for an
 * existence/overlap code, and saves only when that code is none of -1 to -4. Postbacks rely on the
 * hidden fields and ViewState values written earlier by Page_Load,
 * drpTimeSheet_SelectedIndexChanged or btnShowFilter_Click, so those must run before a save is
 * attempted.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Security;
using System.Web.Configuration;
using Microsoft.Security.Application;
using SpineBAL;

/// <summary>
///   Description: This page used to administer add time sheet daily details
///  </summary>
public partial class Atten_AddTimeSheetDailyDetails : System.Web.UI.Page
{
    /// <summary>
    /// Plain instance field, not kept in ViewState. ASP.NET builds a new page object for each
    /// request, so this holds a timesheet's employee code only for the rest of the request that
    /// assigns it, and is 0 at the start of every postback.
    /// </summary>
    private Int32 GlobalEmpCode = 0;
    /// <summary>
    /// Kept in ViewState so it survives postbacks. btnSave_Click refuses any effective date on or
    /// before this value. It comes from the timesheet row's CutOffDate, or from the per-employee
    /// date when EmployeeWiseCutOffDate is "Yes".
    /// </summary>
    private DateTime LastTimeSheetCutOffDate { get { return ViewStateDate("LastTimeSheetCutOffDate"); } set { ViewState["LastTimeSheetCutOffDate"] = value; } }
    /// <summary>
    /// ViewState-backed lower limit for the actual date. btnSave_Click refuses an actual date on or
    /// before it, so a finalized day cannot receive new entries.
    /// </summary>
    private DateTime LastDailyEntryFinalizedDate { get { return ViewStateDate("LastDailyEntryFinalizedDate"); } set { ViewState["LastDailyEntryFinalizedDate"] = value; } }
    /// <summary>
    /// ViewState-backed start of the window that both the effective date and the actual date must
    /// fall in. Both ends of the window are inclusive in the comparisons in btnSave_Click.
    /// </summary>
    private DateTime TimeSheetEntryFormDate { get { return ViewStateDate("TimeSheetEntryFormDate"); } set { ViewState["TimeSheetEntryFormDate"] = value; } }
    /// <summary>
    /// ViewState-backed end of the entry window. It is set when a timesheet is loaded, and
    /// btnSave_Click may replace it with the last approved date returned by the BAL. That
    /// replacement stays in ViewState for later postbacks too.
    /// </summary>
    private DateTime TimeSheetEntryToDate { get { return ViewStateDate("TimeSheetEntryToDate"); } set { ViewState["TimeSheetEntryToDate"] = value; } }

    /// <summary>
    /// Returns DateTime.MinValue when the key was never stored, for example when no date row came
    /// back for the timesheet. Worked case: with all four properties at MinValue, a save with
    /// actual date 10 Jan passes the cut-off checks (10 Jan &lt;= MinValue is false). It then fails
    /// the window check, because 10 Jan &gt; MinValue as the end date, so no entry can be saved.
    /// </summary>
    private DateTime ViewStateDate(string key)
    {
        object value = ViewState[key];
        // The stored object is unboxed, so anything other than a DateTime under the key would
        // throw InvalidCastException. The setters above store only DateTime values.
        return value == null ? DateTime.MinValue : (DateTime)value;
    }
    ElmahErrorLogging heandleErorLog = new ElmahErrorLogging();

    #region Load Method
    /// <summary>
    /// Client-side hooks are attached on every request, postbacks included, because control
    /// attributes are not rebuilt from ViewState for scripts registered this way. The data loading
    /// below runs only on the first request.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Re-activates the timesheet tab on the client after each round trip. Without it, a
        // postback would render the page with a different tab active.
        ClientScript.RegisterStartupScript(this.GetType(), "activetab", "JavaScript:setActiveTab1('dvTimeSheet',1);", true);
        // Pressing Enter in the effective-date box fires the save button through the client
        // clickButton helper. The button's ClientID is generated by the server, so it is injected
        // here rather than written by hand.
        txtEffectiveDate.Attributes.Add("onkeypress", "return clickButton(event,'" + btnSave.ClientID + "')");
        // The numeric-key filter is client-side only. The server still parses the time and hours
        // text itself and can receive any characters.
        txtFromTime.Attributes.Add("onkeypress", "javascript:return isNumber(event)");
        txtToTime.Attributes.Add("onkeypress", "javascript:return isNumber(event)");
        txtWorkHours.Attributes.Add("onkeypress", "javascript:return isNumber(event)");

        // Initial state is built once. On postbacks the hidden fields, ViewState dates and bound
        // dropdowns carry it forward, and the event handlers refresh parts of it.
        if (!IsPostBack)
        {
            DataTable dtRecTimeSheet = new DataTable();
            // The BAL is created with the user id and the page name. Every flag and lookup below
            // goes through this one instance.
            TimeSheetEntryBAL empblal = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
            DataTable dtDateForTimeSheetEntry;
            DataRow drDateForTimeSheetEntry;


            // Starts as the logged-in user's id. The timesheet lookup below overwrites it with the
            // timesheet owner's code when rows are read. btnSave_Click later requires the two to
            // match.
            hdnEmpcode.Value = Settings.Instance.UserID.ToString();
            //Below Method to Check User Having Rights to Access this Form
            if (CheckGroupRight() == true)
            {
                bool temp;
                TxtCommonFunctionality commonfun = TxtCommonFunctionality.GetInstance();
                //to get Data Format
                commonfun.SetDateTimeFormat(Settings.Instance.DateFormat);
                //Below Step Is Used to Eable/Disable  To Date - From Date By Type of Leave Category
                temp = IsTimeSheetExists();

                if (temp == true)
                {
                    int tempTimeSheetVal;
                    //To Get/Store Day Type Details with Its Effective date
                    hdnDayTypeWorkingValidDates.Value = empblal.EployeeForDayTypeWorkingValidDates().ToString();

                    hdnDayTypeWorking.Value = empblal.GetDayTypeWorking().ToString();

                    //To Get/Store Time Sheet In Time/Out Time Mandatory
                    tempTimeSheetVal = empblal.CheckInTimeOutTimeValidation();
                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnInTimeOutTimeValidation.Value = "Optional";
                    }
                    else
                    {
                        hdnInTimeOutTimeValidation.Value = "Mandatory";
                    }
                    //To Get/Store Time Sheet Effectiva Date Display
                    tempTimeSheetVal = empblal.CheckTimeSheetEffectiveDate();
                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnTSShowEffectiveDate.Value = "Hide";
                    }
                    else
                    {
                        hdnTSShowEffectiveDate.Value = "Show";
                    }
                    //To Get/Store Time Sheet From Time/To Time Mandatory
                    tempTimeSheetVal = empblal.CheckFromTimeToTime();
                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnTSShowFrmTimeToTime.Value = "Optional";
                    }
                    else
                    {
                        hdnTSShowFrmTimeToTime.Value = "Mandatory";
                    }
                    //To Get/Store Time Sheet Remark Man  datory/Optional
                    tempTimeSheetVal = empblal.CheckTSMandatoryRemark();

                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnTSMandatoryRemark.Value = "Mandatory";
                    }
                    else
                    {
                        hdnTSMandatoryRemark.Value = "Optional";
                    }

                    //To Get/Store Time Sheet Current Time Disable/Enable
                    tempTimeSheetVal = empblal.CheckDefaultServerTimeMode();

                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnDefaultServerTimeMode.Value = "zero";
                    }
                    else
                    {
                        hdnDefaultServerTimeMode.Value = "one";
                    }

                    // To check if project drop down should contain only Active projects or all projects
                    tempTimeSheetVal = empblal.SetActiveProjectsFilter();

                    if (tempTimeSheetVal.Equals(1))
                    {
                        hdnShowActiveProject.Value = "zero";
                    }
                    else
                    {
                        hdnShowActiveProject.Value = "one";
                    }

                    //To Set Time Sheet From Date/To Date Text Box VisiBility

                    dtRecTimeSheet = empblal.GetTimeSheetDate();
                    if (dtRecTimeSheet.Rows.Count > 0)
                    {
                        drpTimeSheet.DataValueField = "TimeSheetID";
                        drpTimeSheet.DataTextField = "TimeSheetProjId";
                        drpTimeSheet.DataSource = dtRecTimeSheet;
                        drpTimeSheet.DataBind();
                        // Selecting index 0 means the SelectedIndex <= 0 test further down clears
                        // txtFromDate and txtToDate on first load, even after the first row's
                        // dates are read. The date boxes fill only once the user picks a later
                        // entry, through drpTimeSheet_SelectedIndexChanged.
                        drpTimeSheet.SelectedIndex = 0;
                    }

                    // Purely visual: the border colour changes on focus and returns on blur, with
                    // no server effect.
                    drpTimeSheet.Attributes.Add("onfocus", "this.style.borderColor='#ff7f27'");
                    drpTimeSheet.Attributes.Add("onBlur", "this.style.borderColor='#CCC'");


                    // If the reader returns several rows, each assignment is overwritten, so the
                    // last row's dates and employee code are the ones kept.
                    MyWebDataSource mySource = empblal.GetTimeSheetApprovalStatusAndDate(Convert.ToInt32(drpTimeSheet.SelectedValue));
                    if (mySource.GetSchemaTable().Rows.Count > 0)
                    {
                        MyDataReader dr = mySource.GetReader();
                        while (dr.Read())
                        {
                            txtFromDate.Text = dr["TimeSheetFromDate"].ToString();
                            txtToDate.Text = dr["TimeSheetToDate"].ToString();
                            hdnEmpcode.Value = dr["TimeSheetEmpCode"].ToString();
                            GlobalEmpCode = Convert.ToInt32(dr["TimeSheetEmpCode"].ToString());
                        }
                        dr.Close();
                    }
                    if (drpTimeSheet.SelectedIndex <= 0)
                    {
                        txtFromDate.Text = "";
                        txtToDate.Text = "";
                    }

                    // Row 0 of this table supplies the entry window and both cut-off dates that
                    // the save checks depend on. When the table is empty, the ViewState properties
                    // keep their earlier values, or MinValue on a first request.
                    dtDateForTimeSheetEntry = empblal.GetDateForTimeSheetEntry(Convert.ToInt32(drpTimeSheet.SelectedValue));
                    if (dtDateForTimeSheetEntry.Rows.Count > 0)
                    {
                        drDateForTimeSheetEntry = dtDateForTimeSheetEntry.Rows[0];
                        DateTime tempFromDate, tempToDate;
                        Int32 tempTimeSheetIdForTimeEntry = Convert.ToInt32(drpTimeSheet.SelectedValue);

                        tempFromDate = Convert.ToDateTime(drDateForTimeSheetEntry["TimeSheetEntryFormDate"].ToString());
                        tempToDate = Convert.ToDateTime(drDateForTimeSheetEntry["TimeSheetEntryToDate"].ToString());
                        LastTimeSheetCutOffDate = DateTime.Parse(drDateForTimeSheetEntry["CutOffDate"].ToString());
                        LastDailyEntryFinalizedDate = DateTime.Parse(drDateForTimeSheetEntry["LastDailyEntryFinalizedDate"].ToString());
                        DataSet dsEmpName = empblal.GetEmployeeProcessDate(Convert.ToInt32(drpTimeSheet.SelectedValue));
                        if (tempTimeSheetIdForTimeEntry <= 0)
                        {
                            txtFromDate.Text = "";
                            txtToDate.Text = "";
                        }
                        // Whatever default is put into txtEffectiveDate here, the box is blanked
                        // again before this block ends, so the user must type the effective date.
                        // btnSave_Click refuses an empty one.
                        if (txtEffectiveDate.Text.Equals(""))
                        {
                            txtEffectiveDate.Text = string.Format(Convert.ToDateTime(DateTime.Now.Date).ToString(), Settings.Instance.GetDateFormat()).ToString();
                        }

                        if (dsEmpName.Tables.Count > 0)
                        {
                            if (dsEmpName.Tables[1].Rows.Count > 0)
                            {
                                DateTime data_process_cutoff_date;
                                DataRow row;
                                row = dsEmpName.Tables[1].Rows[0];
                                data_process_cutoff_date = Convert.ToDateTime(row["data_process_cutoff_date"].ToString());
                                if (tempFromDate < data_process_cutoff_date)
                                {
                                    if (data_process_cutoff_date < tempToDate)
                                    {
                                        tempFromDate = data_process_cutoff_date;
                                    }
                                    else
                                    {
                                        tempFromDate = tempToDate;
                                    }
                                }
                            }
                        }
                        // The row's CutOffDate is the default. When EmployeeWiseCutOffDate is
                        // exactly "Yes", the per-employee date from empcutOfDate replaces it, and
                        // btnSave_Click's cut-off alerts then quote that date in dd-MMM-yyyy form.
                        LastTimeSheetCutOffDate = DateTime.Parse(drDateForTimeSheetEntry["CutOffDate"].ToString());
                        if (Settings.Instance.EmployeeWiseCutOffDate.Equals("Yes"))
                        {
                            // The BAL result is unboxed straight to DateTime, so a result that is
                            // not a DateTime throws here and stops the page load.
                            DateTime EmployeecutOffDates = (DateTime)empblal.empcutOfDate();
                            LastTimeSheetCutOffDate = Convert.ToDateTime(EmployeecutOffDates);
                        }

                        LastDailyEntryFinalizedDate = DateTime.Parse(drDateForTimeSheetEntry["LastDailyEntryFinalizedDate"].ToString());
                        // Both window ends are written to ViewState here. The end date goes
                        // through ToString and Parse under the current culture, which keeps it
                        // only to the whole second.
                        TimeSheetEntryFormDate = DateTime.Parse(drDateForTimeSheetEntry["TimeSheetEntryFormDate"].ToString());
                        TimeSheetEntryToDate = DateTime.Parse(tempToDate.ToString());

                        // Clears the effective date, then puts focus on the invoiceable dropdown
                        // so entry starts from there.
                        txtEffectiveDate.Text = "";
                        drpInvoiceable.Focus();



                    }
                    // hdnEmpcode now holds either the user id or the timesheet owner's code read
                    // above. Convert.ToInt32 requires it to be numeric text.
                    GlobalEmpCode = Convert.ToInt32(hdnEmpcode.Value);
                    // Reads the same row again and unboxes the two columns directly. A DBNull in
                    // either column throws InvalidCastException. If no row comes back, the values
                    // set earlier stand.
                    dtDateForTimeSheetEntry = empblal.GetDateForTimeSheetEntry(Convert.ToInt32(drpTimeSheet.SelectedValue));
                    if (dtDateForTimeSheetEntry.Rows.Count > 0)
                    {
                        TimeSheetEntryFormDate = (DateTime)dtDateForTimeSheetEntry.Rows[0]["TimeSheetEntryFormDate"];
                        LastDailyEntryFinalizedDate = (DateTime)dtDateForTimeSheetEntry.Rows[0]["LastDailyEntryFinalizedDate"];
                    }


                    // The clock time is used as the format string and no placeholders are present,
                    // so the date-format argument is ignored. At 14:05 the result is "14:05 ", in
                    // 24-hour form with a trailing space, whatever the configured time format.
                    string TxtValue = string.Format(DateTime.Now.ToString("HH:mm "), Settings.Instance.GetDateFormat()).ToString(); ;


                    // With mode "one" the box gets a single space, which btnSave_Click's Trim
                    // treats as empty. So when From/To time is mandatory, the user must type a
                    // from time.
                    txtFromTime.Text = (hdnDefaultServerTimeMode.Value == "zero") ? TxtValue : " ";


                    // The project list is bound only after a timesheet is selected, because the
                    // filter passes drpTimeSheet.SelectedValue together with the five
                    // group-account selections.
                    BindProjectDrpDwn();
                }
                else
                {
                    // No timesheet exists for this user, so only the message is set. None of the
                    // hidden flags or ViewState dates are loaded, and later saves see their
                    // defaults.
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_NOT_FOUND);
                    pnlEntry.Visible = true;


                }
            }

        }
    }

    #endregion
    #region Button Save Click Method

    /// <summary>
    /// Runs a fixed sequence of checks where the first failure sets an alert and returns, so
    /// nothing is written. Only when every check passes, and the BAL existence code is none of -1
    /// to -4, is SaveTimeSheetDetails called.
    /// </summary>
    protected void btnSave_Click(Object sender, EventArgs e)
    {
        // Ends up as the number of the highest enabled group-account slot, or 0 when none are
        // enabled. It is then copied into all five entries of GroupAccno.
        int TempGroupAccNoCount = 0;
        // Button click events are raised only on postback in Web Forms, so all the work is in the
        // else branch.
        if (!IsPostBack)
        {
        }
        else
        {
            if (txtEffectiveDate.Text.Equals(""))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.EFFECTIVE_DATE_NOT_BE_EMPTY);
                return;
            }
            if (txtActualDate.Text.Equals(""))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ACTUAL_DATE_NOT_BE_EMPTY);
                return;
            }
            if (drpProjectList.SelectedIndex <= 0)
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.PROJECT_NOT_BE_EMPTY);
                return;
            }
            if (drpInvoiceable.SelectedIndex <= 0)
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.INVOICEABLE_NOT_BE_EMPTY);
                return;
            }
            // These compare text only: a trimmed empty value and exactly "0" are refused, and text
            // starting with "-" is refused. The number itself is parsed only at save time by
            // Convert.ToDecimal, which throws on text that is not numeric.
            if (txtItemVal.Text.Trim().Equals(""))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ITEM_VALUE_NOT_BE_EMPTY);
                return;
            }
            if (txtItemVal.Text.Trim().Equals("0"))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ITEM_VALUE_NOT_BE_ZERO);
                return;
            }
            if (txtItemVal.Text.StartsWith("-"))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ITEM_VALUE_NOT_BE_NEGATIVE);
                return;
            }
            // From/to times are required only when the hidden token is exactly "Mandatory". Any
            // other value, including an empty one left when the first load never set it, skips
            // both checks.
            if (hdnTSShowFrmTimeToTime.Value == "Mandatory")
            {
                if (txtFromTime.Text.Trim().Equals(""))
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_FROMTIME_NOT_BE_EMPTY);
                    return;
                }
                if (txtToTime.Text.Trim().Equals(""))
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_TOTIME_NOT_BE_EMPTY);
                    return;
                }
            }
            if (hdnTSMandatoryRemark.Value == "Mandatory")
            {
                if (txtTSRemark.Text.Trim().Equals(""))
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_REMARK_NOT_BE_EMPTY);
                    return;
                }
            }
            // Only under "zero" is the project checked against the active list. The hidden field
            // is set on first load and by btnShowFilter_Click.
            if (hdnShowActiveProject.Value == "zero")
            {
                TimeSheetEntryBAL TSbal1cls = new TimeSheetEntryBAL(Settings.Instance.UserID);

                int N = Convert.ToInt32(TSbal1cls.CheckActiveProject(drpProjectList.SelectedValue.ToString()));
                if (N == 0)
                {
                    Alert.Show("InValid Project Id");
                    return;
                }
            }

            string Msg;
            DateTime tempEffectiveDate;
            DateTime tempActualDate;
            // With a comma decimal separator every dot in the work-hours text becomes a comma, so
            // "7.5" becomes "7,5" before any later use.
            if (Settings.Instance.GetDecimalSeparator() == ",")
            {
                this.txtWorkHours.Text = this.txtWorkHours.Text.Replace(".", ",");
            }

            //Code to find the last record, if  existens of  timesheet

            decimal sum1 = 0;
            // Sum of the entered numeric hours and sum1. It is passed through
            // OutPutHoursCalculationValue, and the result is compared with 24.
            decimal sum = 0;

            decimal value1, value2;
            TimeSheetEntryBAL TSbalcls = new TimeSheetEntryBAL(Settings.Instance.UserID);
            if (hdnShowActiveProject.Value == "zero")
            {
                if (TSbalcls.CheckActiveProject(drpProjectList.SelectedValue.ToString()) == 0)
                {
                    Alert.Show("Invalid Project");
                    return;
                }
            }

            // Convert.ToInt64 requires the dropdown to have a numeric selected value, so an
            // unbound timesheet list throws here.
            Int64 TimeSheetId = Convert.ToInt64(drpTimeSheet.SelectedValue);
            // "-1" means there is no approved last date. Any other string is parsed as a date and
            // becomes the new window end, both for this save and, through ViewState, for later
            // postbacks.
            string dates = TSbalcls.GetTimesheetApproveLastdates(TimeSheetId);
            if (dates != "-1")
            {
                TimeSheetEntryToDate = Convert.ToDateTime(dates);
            }

            MyWebDataSource mySource = TSbalcls.GetLatestTimesheetDetails(Convert.ToInt32(drpTimeSheet.SelectedValue));
            if (mySource.GetSchemaTable().Rows.Count > 0)
            {
                MyDataReader dr = mySource.GetReader();
                // Each row overwrites value1 and sum1, so the last row read gives the hours that
                // are added.
                while (dr.Read())
                {
                    value1 = Convert.ToDecimal(dr["TSNumericWorkHrs"]);
                    sum1 = value1;
                }
                dr.Close();

            }
            decimal s = 0;
            if (Settings.Instance.GetDecimalSeparator() == ",")
            {

                // The comma branch swaps commas for dots in both operands and uses the
                // Indian-format sum helper. The other branch sums the values as they are. Either
                // way, s is the converted total, and anything above 24 is refused, so a total of
                // exactly 24 passes.
                sum = (decimal)TSbalcls.SumAmountInTextToDecimalByIndianFormat(Convert.ToDecimal(txtNumericWorkHours.Text.ToString().Replace(",", ".")), Convert.ToDecimal(sum1.ToString().Replace(",", ".")));
                s = (decimal)TSbalcls.SumAmountInTextToDecimalByIndianFormat(Convert.ToDecimal(TSbalcls.OutPutHoursCalculationValue(sum)), 0m);
            }
            else
            {
                sum = TSbalcls.SumAmountInTextToDecimal(Convert.ToDecimal(txtNumericWorkHours.Text.ToString()), Convert.ToDecimal(sum1));
                s = TSbalcls.SumAmountInTextToDecimal(Convert.ToDecimal(TSbalcls.OutPutHoursCalculationValue(sum)), 0m);
            }
            if (s > 24)
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_WORK_HOURS_NOT_BE_GREATER_THAN_24);
                return;
            }

            //End code to find the last record

            tempEffectiveDate = Convert.ToDateTime(txtEffectiveDate.Text);
            tempActualDate = Convert.ToDateTime(txtActualDate.Text);
            // The effective date must be inside the window only when TimesheetApproval is "No".
            // Worked case: with a window of 1–15 Mar, an effective date of 16 Mar is refused under
            // "No" and accepted under any other setting.
            if (((Convert.ToDateTime(tempEffectiveDate) > Convert.ToDateTime(TimeSheetEntryToDate) || Convert.ToDateTime(tempEffectiveDate) < Convert.ToDateTime(TimeSheetEntryFormDate))) && Settings.Instance.TimesheetApproval == "No")
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.EFFECTIVE_DATE_SHOULD_BE_BETWEEN_PAYROLL_PERIOD);
                return;
            }

            // The actual date must always fall inside the window, both ends included. With a
            // window of 1–15 Mar, 15 Mar passes and 16 Mar is refused.
            if (Convert.ToDateTime(tempActualDate) > Convert.ToDateTime(TimeSheetEntryToDate) || Convert.ToDateTime(tempActualDate) < Convert.ToDateTime(TimeSheetEntryFormDate))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ACTUAL_DATE_SHOULD_BE_BETWEEN_TIMESHEET_PERIOD);
                return;
            }

            // Equality counts as too early. With a cut-off of 31 Mar, an effective date of 31 Mar
            // is refused and 1 Apr passes.
            if (Convert.ToDateTime(tempEffectiveDate) <= Convert.ToDateTime(LastTimeSheetCutOffDate))
            {
                if (Settings.Instance.EmployeeWiseCutOffDate.Equals("Yes"))
                {
                    SetAlertMessage("Effective date not allowed before " + LastTimeSheetCutOffDate.ToString("dd-MMM-yyyy"));
                }
                else
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.EFFECTIVE_DATE_SHOULD_BE_GREATER_THAN_LAST_DAILY_ENTRY_FINALIZED + LastTimeSheetCutOffDate);
                }
                return;
            }

            // Equality is refused here too. With a finalized date of 10 Mar, an actual date of 10
            // Mar is refused and 11 Mar passes.
            if (Convert.ToDateTime(tempActualDate) <= Convert.ToDateTime(LastDailyEntryFinalizedDate))
            {
                if (Settings.Instance.EmployeeWiseCutOffDate.Equals("Yes"))
                {
                    SetAlertMessage("Actual date not allowed before " + LastTimeSheetCutOffDate.ToString("dd-MMM-yyyy"));
                }
                else
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.ACTUAL_DATE_SHOULD_BE_GREATER_THAN_LAST_DAILY_ENTRY_FINALIZED + LastDailyEntryFinalizedDate);
                }
                return;
            }

            Int64 TimesheetInOutTimeRes;

            // GetTimeFormat true selects findIntimeOutTimeToCurrenttime, and false selects the
            // 24Hrs variant. The same result is used for the order check below and is passed to
            // both the existence check and the save.
            if (Settings.Instance.GetTimeFormat() == true)
            {

                TimesheetInOutTimeRes = TSbalcls.findIntimeOutTimeToCurrenttime(Convert.ToString(txtFromTime.Text.Trim()), Convert.ToString(txtToTime.Text.Trim()));
            }
            else
            {

                TimesheetInOutTimeRes = TSbalcls.findIntimeOutTimeToCurrenttime24Hrs(Convert.ToString(txtFromTime.Text.Trim()), Convert.ToString(txtToTime.Text.Trim()));
            }

            // A positive result is refused with the from-time-before-to-time message, unless the
            // validation token is "Optional". Zero and negative results pass.
            if (hdnInTimeOutTimeValidation.Value != "Optional")
            {
                if (TimesheetInOutTimeRes > 0)
                {
                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.FROMTIME_SHOULD_BE_LESS_THAN_TOTIME);
                    return;
                }
            }
            // The timesheet's owner must match hdnEmpcode. When the lookup reads no rows,
            // GetTimeSheetEmpCode returns 0, which fails this check unless the hidden field also
            // holds 0.
            Int32 timeSheetEmpCode = GetTimeSheetEmpCode(Convert.ToInt32(drpTimeSheet.SelectedValue));
            if (timeSheetEmpCode != Convert.ToInt32(hdnEmpcode.Value))
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.SELECTED_TIMESHEET_EMPCODE_AND_LOGGED_IN_EMPCODE_DOSENT_MATCH);
                return;
            }



            int tempTimeSheetDetailExists;
            Object tempTimeSheetDetailID;




            // Slot n of these arrays belongs to drpGroupAccNon. Disabled slots carry an empty
            // string, so the BAL always receives five values.
            String[] GroupAccNoString = new String[5];
            int[] GroupAccno = new int[5];

            TimeSheetEntryBAL empblalcls = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
            // A hidden value of "1" marks the slot as enabled. Index 0 of each dropdown counts as
            // no selection.
            if (hdnGroupAccNo1.Value == "1")
            {
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    // On a missing selection, the entry popup and timesheet tab are reopened on
                    // the client so the user lands back in the form where the empty field is
                    // shown.
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }
                TempGroupAccNoCount = 1;
            }
            else
            {
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo2.SelectedValue;
                }


                TempGroupAccNoCount = 2;
            }
            else
            {
                GroupAccNoString[1] = "";
            }

            if (hdnGroupAccNo3.Value == "1")
            {
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo3.SelectedValue;
                }


                TempGroupAccNoCount = 3;
            }
            else
            {
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo4.SelectedValue;
                }


                TempGroupAccNoCount = 4;
            }
            else
            {
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {

                    GroupAccNoString[4] = drpGroupAccNo5.SelectedValue;
                }


                TempGroupAccNoCount = 5;
            }
            else
            {
                GroupAccNoString[4] = "";
            }

            // Every entry gets the same count. Worked case: with slots 1 and 3 enabled and filled,
            // TempGroupAccNoCount ends at 3, and GroupAccno becomes [3,3,3,3,3].
            GroupAccno[0] = TempGroupAccNoCount;
            GroupAccno[1] = TempGroupAccNoCount;
            GroupAccno[2] = TempGroupAccNoCount;
            GroupAccno[3] = TempGroupAccNoCount;
            GroupAccno[4] = TempGroupAccNoCount;


            // Returns -2 when the record already exists, -1 on failure, -3 when work hours exceed
            // 24, and -4 when the actual date clashes with the from/to range. Any other value lets
            // the save run.
            tempTimeSheetDetailExists = empblalcls.CheckTimeSheetDetailExists("", GroupAccNoString[0], GroupAccNoString[1], GroupAccNoString[2], GroupAccNoString[3], GroupAccNoString[4], Convert.ToInt32(drpTimeSheet.SelectedValue), Convert.ToDateTime(txtActualDate.Text), Convert.ToDateTime(txtEffectiveDate.Text), Convert.ToInt32(drpProjectList.SelectedValue), TimesheetInOutTimeRes);
            if (tempTimeSheetDetailExists == -2)
            {

                ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvTimeSheet',1);</Script>", false);

                // Reopens the entry popup only when slot 1 is enabled. The tab script above is
                // registered regardless.
                if (hdnGroupAccNo1.Value == "1")
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "popup1", "<script language=javascript>EntryPopUp();setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</script>");
                }

                SetAlertMessage(MessageCatalog.Common.TIMESHEET_RECORDS_EXISTS);
                // Clearing the reference ends this branch. Control then falls out of the if chain
                // and the method returns without saving.
                empblalcls = null;
            }
            else if (tempTimeSheetDetailExists == -1)
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_RECORDS_SAVED_FAILED);
                empblalcls = null;
            }
            else if (tempTimeSheetDetailExists == -3)
            {
                SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_WORK_HOURS_GREATER_THAN_24);
                empblalcls = null;
            }
            else if (tempTimeSheetDetailExists == -4)
            {
                SetAlertMessage("Actual date should not between the selected from date and time and  to date and time");
                return;
            }

            else
            {
                // Work hours are converted by replacing ":" with ".", so "7:30" becomes 7.30, not
                // 7.5. DateTime.Now is passed as a string stamp, and the timesheet owner's code
                // from the ownership check is saved with the entry.
                tempTimeSheetDetailID = empblalcls.SaveTimeSheetDetails(GroupAccno, 0, GroupAccNoString[0], GroupAccNoString[1], GroupAccNoString[2], GroupAccNoString[3], GroupAccNoString[4], Convert.ToInt32(drpTimeSheet.SelectedValue), Convert.ToDateTime(txtActualDate.Text), Convert.ToDateTime(txtEffectiveDate.Text), Convert.ToInt32(drpProjectList.SelectedValue), Convert.ToInt32(drpInvoiceable.SelectedValue), Convert.ToDecimal(txtItemVal.Text), DateTime.Now.ToString(), TimesheetInOutTimeRes, txtFromTime.Text, txtToTime.Text, Convert.ToDecimal(txtWorkHours.Text.Replace(":", ".")), Convert.ToDecimal(txtNumericWorkHours.Text), timeSheetEmpCode, txtTSRemark.Text, Settings.Instance.Client, Settings.Instance.DefaultDimInt);

                // A returned id greater than 0 means success. Convert.ToInt64 throws if the BAL
                // returns something that cannot be converted.
                if (Convert.ToInt64(tempTimeSheetDetailID) > 0)
                {
                    ClientScript.RegisterClientScriptBlock(this.GetType(),
                                   "AlertWindow", "<Script language='javascript'>setActiveTab1('dvDayType',0);setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);

                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_RECORDS_SAVED);
                    // Clears the entry fields for the next entry while keeping the selected
                    // timesheet, the group-account selections and the ViewState dates.
                    setTimeWhenSaveSucceds();
                    fillgridentry(Convert.ToInt32(drpTimeSheet.SelectedValue));
                }
                else
                {
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvDayType',0);setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);

                    SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_RECORDS_SAVED_FAILED);

                }
            }






        }
    }
    #endregion

    #region Method Check Group Right
    /// <summary>
    /// Used to check the User Account right
    /// </summary>
    /// <returns>Return the True if user have right access to this page otherelse return False</returns>
    private Boolean CheckGroupRight()
    {
        // Reads the rights row for the user's role from UserMaster with a parameterised query, and
        // uses only the first row.
        DataSet dsetGrpAccNo = new DataSet();
        SqlDataAdapter adpGrpAccNo = new SqlDataAdapter("Select [HR & PayRoll] as [HR & Payroll], TimeSheetEntry,TimeSheetProjId, isnull(GrpAccNo1,'')GrpAccNo1  , isnull(GrpAccNo2,'')GrpAccNo2, isnull(GrpAccNo3,'')GrpAccNo3" +
            ",isnull(GrpAccNo4,'')GrpAccNo4, isnull(GrpAccNo5,'')GrpAccNo5  from UserMaster where RoleId=@RoleId", Settings.Instance.GetConnection());
        adpGrpAccNo.SelectCommand.Parameters.AddWithValue("@RoleId", Settings.Instance.GetUserRole());

        adpGrpAccNo.Fill(dsetGrpAccNo);
        // With no row for the role, neither right is checked, hdnProjectFilter is left unchanged,
        // and the method returns true.
        if (dsetGrpAccNo.Tables[0].Rows.Count > 0)
        {
            DataRow drGrpAccNo;
            drGrpAccNo = dsetGrpAccNo.Tables[0].Rows[0];
            // Both the module right and the timesheet-entry right must be set. Either one being
            // false shows the rights message, hides the entry panel and returns false.
            if (ConvertIndexBool(drGrpAccNo["HR & Payroll"]) == false)
            {
                SetAlertMessage(Message.CheckUserRight());
                pnlEntry.Visible = false;
                return false;
            }
            else if (ConvertIndexBool(drGrpAccNo["TimeSheetEntry"]) == false)
            {
                SetAlertMessage(Message.CheckUserRight());
                pnlEntry.Visible = false;
                return false;
            }



            // The role's project filter is kept in a hidden field so it travels with later
            // postbacks.
            hdnProjectFilter.Value = drGrpAccNo["TimeSheetProjId"].ToString();
        }
        return true;


    }
    #endregion

    #region drpTimeSheet_SelectedIndexChanged Method

    /// <summary>
    /// Rebuilds the date window and cut-offs whenever a different timesheet is picked. Index 0 acts
    /// as the placeholder, so picking it only clears the two date boxes before the project list is
    /// rebound.
    /// </summary>
    protected void drpTimeSheet_SelectedIndexChanged(object sender, EventArgs e)
    {

        DataTable dtDateForTimeSheetEntry;
        DataRow drDateForTimeSheetEntry;

        TimeSheetEntryBAL empblalcls = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
        if (Convert.ToInt32(drpTimeSheet.SelectedIndex) > 0)
        {
            // The last row read decides the date boxes and hdnEmpcode, which btnSave_Click's
            // ownership check later compares against.
            MyWebDataSource mySource = empblalcls.GetTimeSheetApprovalStatusAndDate(Convert.ToInt32(drpTimeSheet.SelectedValue));
            if (mySource.GetSchemaTable().Rows.Count > 0)
            {
                MyDataReader dr = mySource.GetReader();
                while (dr.Read())
                {
                    txtFromDate.Text = dr["TimeSheetFromDate"].ToString();
                    txtToDate.Text = dr["TimeSheetToDate"].ToString();
                    hdnEmpcode.Value = dr["TimeSheetEmpCode"].ToString();
                    GlobalEmpCode = Convert.ToInt32(dr["TimeSheetEmpCode"].ToString());
                }
                dr.Close();
            }
            if (drpTimeSheet.SelectedIndex <= 0)
            {
                txtFromDate.Text = "";
                txtToDate.Text = "";
            }
            else
            {
                // This follows the same steps as the first load: the row supplies the window and
                // cut-offs, and the employee-wise setting can replace the cut-off.
                dtDateForTimeSheetEntry = empblalcls.GetDateForTimeSheetEntry(Convert.ToInt32(drpTimeSheet.SelectedValue));
                if (dtDateForTimeSheetEntry.Rows.Count > 0)
                {

                    drDateForTimeSheetEntry = dtDateForTimeSheetEntry.Rows[0];
                    DateTime tempFromDate, tempToDate;
                    Int32 tempTimeSheetIdForTimeEntry = Convert.ToInt32(drpTimeSheet.SelectedValue);
                    tempFromDate = Convert.ToDateTime(drDateForTimeSheetEntry["TimeSheetEntryFormDate"].ToString());
                    tempToDate = Convert.ToDateTime(drDateForTimeSheetEntry["TimeSheetEntryToDate"].ToString());

                    LastTimeSheetCutOffDate = DateTime.Parse(drDateForTimeSheetEntry["CutOffDate"].ToString());

                    LastDailyEntryFinalizedDate = DateTime.Parse(drDateForTimeSheetEntry["LastDailyEntryFinalizedDate"].ToString());
                    DataSet dsEmpName = empblalcls.GetEmployeeProcessDate(Convert.ToInt32(drpTimeSheet.SelectedValue));
                    if (tempTimeSheetIdForTimeEntry <= 0)
                    {
                        txtFromDate.Text = "";
                        txtToDate.Text = "";
                    }
                    if (txtEffectiveDate.Text.Equals(""))
                    {
                        txtEffectiveDate.Text = string.Format(Convert.ToDateTime(DateTime.Now.Date).ToString(), Settings.Instance.GetDateFormat()).ToString();
                    }

                    if (dsEmpName.Tables.Count > 0)
                    {
                        if (dsEmpName.Tables[1].Rows.Count > 0)
                        {
                            DateTime data_process_cutoff_date;
                            DataRow row;
                            row = dsEmpName.Tables[1].Rows[0];
                            data_process_cutoff_date = Convert.ToDateTime(row["data_process_cutoff_date"].ToString());

                            if (tempFromDate < data_process_cutoff_date)
                            {
                                if (data_process_cutoff_date < tempToDate)
                                {
                                    tempFromDate = data_process_cutoff_date;
                                }
                                else
                                {
                                    tempFromDate = tempToDate;
                                }
                            }
                        }
                    }
                    // With EmployeeWiseCutOffDate set to "Yes", the per-employee date overrides
                    // the row's CutOffDate. That date is the one btnSave_Click compares the
                    // effective date against.
                    LastTimeSheetCutOffDate = DateTime.Parse(drDateForTimeSheetEntry["CutOffDate"].ToString());
                    if (Settings.Instance.EmployeeWiseCutOffDate.Equals("Yes"))
                    {
                        DateTime EmployeecutOffDates = (DateTime)empblalcls.empcutOfDate();
                        LastTimeSheetCutOffDate = Convert.ToDateTime(EmployeecutOffDates);
                    }
                    LastDailyEntryFinalizedDate = DateTime.Parse(drDateForTimeSheetEntry["LastDailyEntryFinalizedDate"].ToString());

                    TimeSheetEntryFormDate = DateTime.Parse(drDateForTimeSheetEntry["TimeSheetEntryFormDate"].ToString());
                    TimeSheetEntryToDate = DateTime.Parse(tempToDate.ToString());

                    // Both branches leave the effective date blank and move focus to the
                    // invoiceable dropdown. When no row is found, the ViewState dates keep their
                    // earlier values.
                    txtEffectiveDate.Text = "";
                    drpInvoiceable.Focus();
                }
                else
                {
                    txtEffectiveDate.Text = "";
                    drpInvoiceable.Focus();
                }
                GlobalEmpCode = Convert.ToInt32((hdnEmpcode.Value));
                // Reads the same row again and unboxes the columns directly. A DBNull value throws
                // InvalidCastException.
                dtDateForTimeSheetEntry = empblalcls.GetDateForTimeSheetEntry(Convert.ToInt32(drpTimeSheet.SelectedValue));


                if (dtDateForTimeSheetEntry.Rows.Count > 0)
                {
                    TimeSheetEntryFormDate = (DateTime)dtDateForTimeSheetEntry.Rows[0]["TimeSheetEntryFormDate"];
                    LastDailyEntryFinalizedDate = (DateTime)dtDateForTimeSheetEntry.Rows[0]["LastDailyEntryFinalizedDate"];

                }

            }
        }
        else
        {
            txtFromDate.Text = "";
            txtToDate.Text = "";
        }

        // As on first load, this yields the server's 24-hour time with a trailing space, and it is
        // used only when the mode token is "zero".
        string TxtValue = string.Format(DateTime.Now.ToString("HH:mm "), Settings.Instance.GetDateFormat()).ToString(); ;

        txtFromTime.Text = (hdnDefaultServerTimeMode.Value == "zero") ? TxtValue : " ";

        // Rebinding here makes the project list follow the newly selected timesheet, since
        // BindProjectDrpDwn passes its value to the filter.
        BindProjectDrpDwn();

    }

    #endregion

    #region drlGroupAccNo1_SelectedIndexChanged Method

    /// <summary>
    /// The project list is rebound first, so it follows the new selection even if the validation
    /// below returns early. Validation is skipped when the chosen value equals the token derived
    /// from ShowDecimal.
    /// </summary>
    protected void drpGroupAccNo1_SelectedIndexChanged(object sender, EventArgs e)
    {
        BindProjectDrpDwn();
        DropDownList tempAccNo = (DropDownList)sender;
        String SelectedTextAcc = tempAccNo.SelectedValue;
        String[] GroupAccNoString = new String[5];
        int[] GroupAccno = new int[5];


        // ShowDecimal "1" gives the token "0", and anything else gives "1". Worked case: with
        // ShowDecimal "1" and the user choosing value "0", doValidate becomes false and the slot
        // checks are skipped.
        if (Settings.Instance.ShowDecimal == "1")
        {
            hdnDoValidateActualHours.Value = "0";
        }
        else
        {
            hdnDoValidateActualHours.Value = "1";
        }

        Boolean doValidate = true;

        if (hdnDoValidateActualHours.Value == SelectedTextAcc)
        {
            doValidate = false;
        }

        if (doValidate)
        {
            // Enabled slots are checked in order 1 to 5. The first one left at index 0 reopens the
            // popup, shows the alert and returns before the second rebind and before the filter
            // panel is shown.
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = 1;
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }
            }
            else
            {
                GroupAccno[0] = 0;
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = 2;
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo2.SelectedValue;
                }
            }
            else
            {
                GroupAccno[1] = 0;
                GroupAccNoString[1] = "";
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = 3;
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo3.SelectedValue;
                }
            }
            else
            {
                GroupAccno[2] = 0;
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = 4;
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo4.SelectedValue;
                }
            }
            else
            {
                GroupAccno[3] = 0;
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = 5;
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[4] = drpGroupAccNo5.SelectedValue;
                }
            }
            else
            {
                GroupAccno[4] = 0;
                GroupAccNoString[4] = "";
            }



            // Runs only when every enabled slot has a selection. The list is rebound again and the
            // filter panel is made visible.
            BindProjectDrpDwn();
            dvShowFilter.Visible = true;
        }
        else
        {
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = 1;
            }
            else
            {
                GroupAccno[0] = 0;
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = 2;
            }
            else
            {
                GroupAccno[1] = 0;
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = 3;
            }
            else
            {
                GroupAccno[2] = 0;
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = 4;
            }
            else
            {
                GroupAccno[3] = 0;
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = 5;
            }
            else
            {
                GroupAccno[4] = 0;
            }
        }


    }
    #endregion



    #region drlGroupAccNo2_SelectedIndexChanged Method

    /// <summary>
    /// Checks the enabled group slots in order and returns at the first unselected one. Because
    /// BindProjectDrpDwn runs only at the end, an early return leaves the project list filtered by
    /// the previous selections.
    /// </summary>
    protected void drpGroupAccNo2_SelectedIndexChanged(object sender, EventArgs e)
    {
        DropDownList tempAccNo = (DropDownList)sender;
        String[] GroupAccNoString = new String[5];
        int[] GroupAccno = new int[5];

        int TempGroupAccNoCount = 1;
        if (TempGroupAccNoCount != 0)
        {
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = TempGroupAccNoCount;
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[0] = 0;
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = TempGroupAccNoCount;
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[1] = 0;
                GroupAccNoString[1] = "";
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = TempGroupAccNoCount;
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[2] = 0;
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = TempGroupAccNoCount;
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[3] = 0;
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = TempGroupAccNoCount;
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[4] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[4] = 0;
                GroupAccNoString[4] = "";
            }
        }
        else
        {
            GroupAccno[0] = 0;
            GroupAccno[1] = 0;
            GroupAccno[2] = 0;
            GroupAccno[3] = 0;
            GroupAccno[4] = 0;
        }
        BindProjectDrpDwn();
    }
    #endregion

    #region drlGroupAccNo3_SelectedIndexChanged Method

    /// <summary>
    /// Follows the same slot-by-slot check as the handler for slot 2. The project list is rebound
    /// only when no enabled slot is empty.
    /// </summary>
    protected void drpGroupAccNo3_SelectedIndexChanged(object sender, EventArgs e)
    {
        DropDownList tempAccNo = (DropDownList)sender;
        String SelectedTextAcc = tempAccNo.SelectedValue;
        String[] GroupAccNoString = new String[5];
        int[] GroupAccno = new int[5];
        int TempGroupAccNoCount = 2;
        if (TempGroupAccNoCount != 0)
        {
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = TempGroupAccNoCount;
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[0] = 0;
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = TempGroupAccNoCount;
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo2.SelectedValue;
                }

            }
            else
            {
                GroupAccno[1] = 0;
                GroupAccNoString[1] = "";
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = TempGroupAccNoCount;
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo3.SelectedValue;
                }

            }
            else
            {
                GroupAccno[2] = 0;
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = TempGroupAccNoCount;
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[3] = 0;
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = TempGroupAccNoCount;
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[4] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[4] = 0;
                GroupAccNoString[4] = "";
            }

        }
        else
        {
            GroupAccno[0] = 0;
            GroupAccno[1] = 0;
            GroupAccno[2] = 0;
            GroupAccno[3] = 0;
            GroupAccno[4] = 0;
        }
        BindProjectDrpDwn();
    }
    #endregion

    #region drlGroupAccNo4_SelectedIndexChanged Method

    /// <summary>
    /// Checks each enabled slot in order and stops with an alert at the first empty one. Otherwise
    /// it rebinds the project list from all five current selections.
    /// </summary>
    protected void drpGroupAccNo4_SelectedIndexChanged(object sender, EventArgs e)
    {
        DropDownList tempAccNo = (DropDownList)sender;
        String SelectedTextAcc = tempAccNo.SelectedValue;
        String[] GroupAccNoString = new String[5];
        int[] GroupAccno = new int[5];
        int TempGroupAccNoCount = 3;
        if (TempGroupAccNoCount != 0)
        {
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = TempGroupAccNoCount;
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[0] = 0;
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = TempGroupAccNoCount;
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo2.SelectedValue;
                }

            }
            else
            {
                GroupAccno[1] = 0;
                GroupAccNoString[1] = "";
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = TempGroupAccNoCount;
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo3.SelectedValue;
                }

            }
            else
            {
                GroupAccno[2] = 0;
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = TempGroupAccNoCount;
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[3] = 0;
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = TempGroupAccNoCount;
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[4] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[4] = 0;
                GroupAccNoString[4] = "";
            }
        }
        else
        {
            GroupAccno[0] = 0;
            GroupAccno[1] = 0;
            GroupAccno[2] = 0;
            GroupAccno[3] = 0;
            GroupAccno[4] = 0;
        }
        BindProjectDrpDwn();
    }
    #endregion

    #region drlGroupAccNo5_SelectedIndexChanged Method
    /// <summary>
    /// As with the other group handlers, an empty enabled slot stops processing before the rebind.
    /// When all are filled, the project list reflects the five current selections.
    /// </summary>
    protected void drpGroupAccNo5_SelectedIndexChanged(object sender, EventArgs e)
    {
        DropDownList tempAccNo = (DropDownList)sender;
        String SelectedTextAcc = tempAccNo.SelectedValue;
        String[] GroupAccNoString = new String[5];
        int[] GroupAccno = new int[5];

        int TempGroupAccNoCount = 4;
        if (TempGroupAccNoCount != 0)
        {
            if (hdnGroupAccNo1.Value == "1")
            {
                GroupAccno[0] = TempGroupAccNoCount;
                if (drpGroupAccNo1.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo1.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[0] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[0] = 0;
                GroupAccNoString[0] = "";
            }

            if (hdnGroupAccNo2.Value == "1")
            {
                GroupAccno[1] = TempGroupAccNoCount;
                if (drpGroupAccNo2.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo2.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[1] = drpGroupAccNo2.SelectedValue;
                }

            }
            else
            {
                GroupAccno[1] = 0;
                GroupAccNoString[1] = "";
            }
            if (hdnGroupAccNo3.Value == "1")
            {
                GroupAccno[2] = TempGroupAccNoCount;
                if (drpGroupAccNo3.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo3.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[2] = drpGroupAccNo3.SelectedValue;
                }

            }
            else
            {
                GroupAccno[2] = 0;
                GroupAccNoString[2] = "";
            }
            if (hdnGroupAccNo4.Value == "1")
            {
                GroupAccno[3] = TempGroupAccNoCount;
                if (drpGroupAccNo4.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo4.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[3] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[3] = 0;
                GroupAccNoString[3] = "";
            }
            if (hdnGroupAccNo5.Value == "1")
            {
                GroupAccno[4] = TempGroupAccNoCount;
                if (drpGroupAccNo5.SelectedIndex <= 0)
                {
                    ClientScript.RegisterStartupScript(this.GetType(), "script1", " <script type=\"text/JavaScript\"> EntryPopUp(); </script>");
                    ClientScript.RegisterClientScriptBlock(this.GetType(), "AlertWindow", "<Script language='javascript'>setActiveTab1('dvEntry',0);setActiveTab1('dvTimeSheet',1);</Script>", false);
                    SetAlertMessage(lblGroupAccNo5.Text + " should not be empty");
                    return;
                }
                else
                {
                    GroupAccNoString[4] = drpGroupAccNo1.SelectedValue;
                }

            }
            else
            {
                GroupAccno[4] = 0;
                GroupAccNoString[4] = "";
            }

        }
        else
        {
            GroupAccno[0] = 0;
            GroupAccno[1] = 0;
            GroupAccno[2] = 0;
            GroupAccno[3] = 0;
            GroupAccno[4] = 0;
        }
        BindProjectDrpDwn();
    }
    #endregion


    /*------ClearTimeSheetEntry---------*/
    public void ClearTimeSheetEntry()
    {
        // Resets only the timesheet selection and its two date boxes. The ViewState window and
        // cut-off dates are left as they were.
        drpTimeSheet.SelectedIndex = 0;
        txtFromDate.Text = "";
        txtToDate.Text = "";

    }





    /*-----setTimeWhenSaveSucceds-------------*/
    public void setTimeWhenSaveSucceds()
    {
        // Resets the entry inputs after a successful save or a Clear click. drpInvoiceable must
        // contain an item with value "2", or setting SelectedValue throws
        // ArgumentOutOfRangeException.
        txtItemVal.Text = "0.00";
        txtToTime.Text = "";
        txtFromTime.Text = "";
        txtActualDate.Text = "";
        drpInvoiceable.SelectedValue = "2";

        drpProjectList.SelectedIndex = 0;




        // The empty work-hours text follows the time format: "0:0" when GetTimeFormat is true,
        // "00:00" otherwise.
        if (Settings.Instance.GetTimeFormat() == true)
        {
            txtWorkHours.Text = "0:0";
        }
        else
        {
            txtWorkHours.Text = "00:00";
        }
        txtNumericWorkHours.Text = "0.0";
        txtTSRemark.Text = "";
    }




    #region Method Check Time Sheet Exists
    ///<Summary>
    ///Method is used to check the EmpCode have the permission to view, add edit and delete the time sheet
    ///</summary>
    ///<returns>Returns true or false</returns>
    private Boolean IsTimeSheetExists()
    {

        // Counts rows where the user is the employee or the reporting manager. Any row means the
        // user may enter timesheets, and an empty result returns false.
        DataTable dtSelectTimeSheet = new DataTable();
        Int32 empCode = Settings.Instance.UserID;
        string getLoginEmpCode = "SELECT [EmpCode] FROM [EmployeeMaster] where [EmpCode]=@EmpCode or [RepEmpCode]=@EmpCode";
        SqlDataAdapter adpLoginEmpCode = new SqlDataAdapter(getLoginEmpCode, Settings.Instance.GetConnection());
        adpLoginEmpCode.SelectCommand.Parameters.AddWithValue("@EmpCode", empCode);


        adpLoginEmpCode.Fill(dtSelectTimeSheet);
        if (dtSelectTimeSheet.Rows.Count > 0)
        {
            return true;
        }
        else
        {
            return false;
        }
    }
    #endregion

    #region Method Bind Project Dropdown

    /// <summary>
    /// Rebuilds the project dropdown from the BAL filter using the selected timesheet and the five
    /// group-account values. A dropdown with no selected value contributes an empty string.
    /// </summary>
    private void BindProjectDrpDwn()
    {
        TimeSheetEntryBAL empblalcls = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
        SqlDataAdapter adpProjectAccList;

        string selectedGrpAcc1, selectedGrpAcc2, selectedGrpAcc3, selectedGrpAcc4, selectedGrpAcc5;
        selectedGrpAcc1 = string.Empty;
        selectedGrpAcc2 = string.Empty;
        selectedGrpAcc3 = string.Empty;
        selectedGrpAcc4 = string.Empty;
        selectedGrpAcc5 = string.Empty;

        if (!string.IsNullOrEmpty(drpGroupAccNo1.SelectedValue))
        {
            selectedGrpAcc1 = drpGroupAccNo1.SelectedValue;
        }
        if (!string.IsNullOrEmpty(drpGroupAccNo2.SelectedValue))
        {
            selectedGrpAcc2 = drpGroupAccNo2.SelectedValue;
        }
        if (!string.IsNullOrEmpty(drpGroupAccNo3.SelectedValue))
        {
            selectedGrpAcc3 = drpGroupAccNo3.SelectedValue;
        }
        if (!string.IsNullOrEmpty(drpGroupAccNo4.SelectedValue))
        {
            selectedGrpAcc4 = drpGroupAccNo4.SelectedValue;
        }
        if (!string.IsNullOrEmpty(drpGroupAccNo5.SelectedValue))
        {
            selectedGrpAcc5 = drpGroupAccNo5.SelectedValue;
        }



        // The BAL returns a data adapter rather than data, so the page fills the DataSet itself.
        // The first table's ProjId and ProjName become the item values and texts.
        adpProjectAccList = empblalcls.GetProjectListFilter(drpTimeSheet.SelectedValue.ToString(), selectedGrpAcc1, selectedGrpAcc2, selectedGrpAcc3, selectedGrpAcc4, selectedGrpAcc5 );
        DataSet dsProjectAccList = new DataSet();
        adpProjectAccList.Fill(dsProjectAccList);
        drpProjectList.DataSource = dsProjectAccList;
        drpProjectList.DataValueField = "ProjId";
        drpProjectList.DataTextField = "ProjName";
        drpProjectList.DataBind();
        // The inserted first item always has value "-1" and sits at index 0, which btnSave_Click's
        // SelectedIndex <= 0 check refuses. ProjectMaster "0" only changes its text to "No
        // Project".
        if (Settings.Instance.ProjectMaster.Equals("0"))
        {
            drpProjectList.Items.Insert(0, new ListItem("No Project", "-1"));
        }
        else
        {
            drpProjectList.Items.Insert(0, new ListItem("Select Project", "-1"));
        }

    }
    #endregion




    /// <summary>
    /// Reloads every configuration flag into the hidden fields with the same mappings as the first
    /// load, then shows the filter panel and rebinds the project list.
    /// </summary>
    protected void btnShowFilter_Click(object sender, EventArgs e)
    {
        TimeSheetEntryBAL empblalcls = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
        hdnDayTypeWorkingValidDates.Value = empblalcls.EployeeForDayTypeWorkingValidDates().ToString();
        hdnDayTypeWorking.Value = empblalcls.GetDayTypeWorking().ToString();
        hdnTSMandatoryRemark.Value = empblalcls.CheckTSMandatoryRemark().Equals(1) ? "Mandatory" : "Optional";
        int TimesheetInOutTime;
        // Adds the five enabled-slot flags. Each hidden value must be numeric text, or
        // Convert.ToInt16 throws FormatException. Worked case: "1","0","1","0","0" sums to 2, and
        // no alert is raised.
        int temp = Convert.ToInt16(hdnGroupAccNo1.Value) + Convert.ToInt16(hdnGroupAccNo2.Value) + Convert.ToInt16(hdnGroupAccNo3.Value) + Convert.ToInt16(hdnGroupAccNo4.Value) + Convert.ToInt16(hdnGroupAccNo5.Value);
        hdnInTimeOutTimeValidation.Value = empblalcls.CheckInTimeOutTimeValidation().Equals(1) ? "Optional" : "Mandatory";
        hdnTSShowEffectiveDate.Value = empblalcls.CheckTimeSheetEffectiveDate().Equals(1) ? "Hide" : "Show";

        hdnTSShowFrmTimeToTime.Value = empblalcls.CheckFromTimeToTime().Equals(1) ? "Optional" : "Mandatory";
        hdnDefaultServerTimeMode.Value = empblalcls.CheckDefaultServerTimeMode().Equals(1) ? "zero" : "one";
        hdnShowActiveProject.Value = empblalcls.SetActiveProjectsFilter().Equals(1) ? "zero" : "one";

        // The time comparison is computed only when both boxes hold non-blank text.
        // Convert.ToDateTime throws if either text is not a parseable time.
        if (txtFromTime.Text.Trim() != "" && txtToTime.Text.Trim() != "")
        {
            TimesheetInOutTime = empblalcls.findIntimeOutTimeToCurrenttime(Convert.ToDateTime(txtFromTime.Text.Trim()), Convert.ToDateTime(txtToTime.Text.Trim()));
        }

        dvShowFilter.Visible = true;
        // A sum of 0 or 1 raises the filter message. The project list is still rebound afterwards.
        if (temp <= 1)
        {
            SetAlertMessage(MessageCatalog.Attendance.TimeSheet.TIMESHEET_FILTER_SHOULD_BE_MAX_ONE);
        }
        BindProjectDrpDwn();
    }

    protected void btnClear_Click(object sender, EventArgs e)
    {
        // Clears the same entry fields as after a successful save. The selected timesheet, group
        // selections and ViewState dates stay as they are.
        setTimeWhenSaveSucceds();
    }

    /// <summary>
    /// Looks up the owner of a timesheet for the ownership check in btnSave_Click. It returns 0
    /// when no rows are read, and the last row's code when several are.
    /// </summary>
    private Int32 GetTimeSheetEmpCode(Int32 timeSheetId)
    {
        Int32 empCode = 0;
        TimeSheetEntryBAL empblalcls = new TimeSheetEntryBAL(Settings.Instance.UserID, MenuPageUsers.PageName);
        MyWebDataSource mySource = empblalcls.GetTimeSheetApprovalStatusAndDate(timeSheetId);
        if (mySource.GetSchemaTable().Rows.Count > 0)
        {
            MyDataReader dr = mySource.GetReader();
            while (dr.Read())
            {
                empCode = Convert.ToInt32(dr["TimeSheetEmpCode"].ToString());
            }
            dr.Close();
        }
        return empCode;
    }



    #region fillgridentry
    public void fillgridentry(int TimeSheetId)
    {
        TimeSheetEntryBAL TSbalCls = new TimeSheetEntryBAL();



    }
    #endregion
}
