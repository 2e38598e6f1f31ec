/*
 * Code-behind for a mobile-themed page where an employee, or an admin acting for one, files a
 * swipe, OD or regularization request for one date. For a new request, Page_Load builds the type,
 * category, In/Out mode and shift lists from attendance settings, then loads today's shift timings
 * and punches. Changes to date, type, category or shift re-run fillShiftDetails and
 * dpInout_SelectedIndexChanged, so the shown shift and the suggested times stay in step. Hidden
 * fields carry settings and the employee code across postbacks, because the class fields are
 * rebuilt on every request. btnSave_Click runs lock, workflow, limit and duplicate checks, uploads
 * any document, and saves the request.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Xml.Linq;
using System.IO;
using SpineCommon;

public partial class AddSwipeRequest : System.Web.UI.Page
{
    /// <summary>
    /// Service objects are created again in each handler that needs them. A page instance, and so
    /// each of these fields, lasts for one request only.
    /// </summary>
    SpineAttendance.SwipeRequest objSwipe = null;
    SpineWorkFlow.WorkFlowRules objWorkFlow = null;
    HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    SpineAttendance.TimeSheet objSheet = null;
    ListItem lst = null;
    /// <summary>
    /// Filled through ref arguments by GetAttenMonthDates in btnSave_Click. They start as
    /// DateTime.MinValue, and that same value is what the save checks look for to detect a date
    /// with no defined attendance month.
    /// </summary>
    DateTime dtFromProcess = new DateTime();
    DateTime dtToProcess = new DateTime();
    int MnthYear = 0;
    string LockSt = "";
    /// <summary>
    /// Requests already counted in the chosen category for the period. It is compared with
    /// hdnMaxReqAllow.
    /// </summary>
    int MaxReqDone = 0;


    /// <summary>
    /// Folder name passed to General.GetUserDataPath, both for the existing-file check and for the
    /// path where the document is stored.
    /// </summary>
    private string Attendance_DocPath = "SwipeDoc";

    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            // Messages are cleared on every request, postbacks included, so only messages raised
            // by the current handler are shown.
            lblMsg.Text = "";
            lblErrMsg.Text = "";
            lblShiftDetails.Text = string.Empty;

            if (!IsPostBack)
            {
                // hdnTransNo is read from the trn parameter only when the decoded si parameter
                // equals this session's id. Otherwise it keeps whatever value the markup gives it.
                if (Request.QueryString["si"] != null)
                {
                    if (General.DecodeData(Request.QueryString["si"]) == Session.SessionID)
                    {
                        General.GetCurrentEmp();
                        hdnTransNo.Value = General.DecodeData(Request.QueryString["trn"]);
                    }
                }
                // The back link carries the encoded "swipe" key, the same target used after a save
                // and on cancel.
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("swipe");

                lblTopHeader.Text = "Swipe ";
                lblHeader.Text = "Apply";

                // Categories load on every first visit, while the settings-driven setup below runs
                // only for a new request.
                objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));
                SqlDataSource sds = new SqlDataSource();
                objSwipe.FillSwipeReqCategory(ref sds, Convert.ToString(Session["Provider"]));
                drpSwipeCategory.Items.Clear();
                drpSwipeCategory.DataSource = sds;
                drpSwipeCategory.DataTextField = "SwipeReqCategoryName";
                drpSwipeCategory.DataValueField = "SwipeReqCategoryId";
                drpSwipeCategory.DataBind();
                drpSwipeCategory.Items.Insert(0, new ListItem("", ""));
                // The category table is kept in session so ShowInOutMode can read the ShowIn,
                // ShowOut and ShowInOut flags of the selected category on later postbacks without
                // another query.
                Session["SwipeCategory"] = ((DataView)sds.Select(DataSourceSelectArguments.Empty)).Table;

                // Val returns 0 for an empty or non-numeric string, so a blank hdnTransNo counts
                // as a new request, the same as "0".
                if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value)) == 0)
                {
                    objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                    objUserSetUp.GetAttenSett();
                    // Kept in a hidden field for btnSave_Click, which then requires existing
                    // punches for the date when the value is Y.
                    hdnIsAllowSwipe.Value = objUserSetUp.AllowSwipeReqPunches;


                    // An empty note hides both the label and the note frame. Otherwise the decoded
                    // HTML is placed in the srcdoc attribute.
                    if (objUserSetUp.SwipeNote != "")
                    {
                        lvnote.Attributes.Add("srcdoc", GlobalFunctions.HtmlDecode(Convert.ToString(objUserSetUp.SwipeNote)));
                        spNote.Visible = true;
                        lvnote.Visible = true;
                    }
                    else
                    {
                        spNote.Visible = false;
                        lvnote.Visible = false;
                    }
                   
                    // The mode flags go into hidden fields because ShowInOutMode runs again on
                    // category postbacks, when objUserSetUp is no longer loaded.
                    hdnShowSwipeModeIn.Value = objUserSetUp.ShowSwipeModeIn;
                    hdnShowSwipeModeOut.Value = objUserSetUp.ShowSwipeModeOut;
                    hdnShowSwipeModeBoth.Value = objUserSetUp.ShowSwipeModeBoth;
                    hdnShowInOutModeforSwipecategory.Value = objUserSetUp.ShowInOutModeforSwipecategory;

                    SelmeZo.SelmeZo objChkUser = new SelmeZo.SelmeZo();

                    objChkUser.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));
                    // Shift selection and the auto-shift key are turned on only when
                    // ValidateHRMobile reports the HR function for the module key. Otherwise both
                    // hidden fields keep their markup values.
                    if (objChkUser.HrFunction == true)
                    {
                        hdnAllowShiftSelectForRegularization.Value = Convert.ToString(objUserSetUp.AllowShiftSelectForRegularization).Trim();
                        hdnAutoShiftKey.Value = "Y";
                    }

                    if (hdnAllowShiftSelectForRegularization.Value == "Y")
                    {
                        // hdnEmpCode is set here because the shift filter needs it.
                        // GetApproverShiftsFilter builds the filter string that FillShifts applies
                        // before drpAutoShifts is bound.
                        hdnEmpCode.Value = General.GetCurrentEmp().ToString();
                        string strshiftfilter = SpineAttendance.Shifts.GetApproverShiftsFilter(Convert.ToInt32(hdnEmpCode.Value), Convert.ToString(Session["Provider"]));
                        SqlDataSource dss = new SqlDataSource();
                        SpineAttendance.Shifts objShift = new SpineAttendance.Shifts(Convert.ToString(Session["Provider"]));
                        objShift.FillShifts(ref dss, strshiftfilter);
                        drpAutoShifts.Items.Clear();
                        drpAutoShifts.DataSource = dss;
                        drpAutoShifts.DataTextField = "ShiftCode";
                        drpAutoShifts.DataValueField = "ShiftId";
                        drpAutoShifts.DataBind();
                    }

                    // Types are added in the order Swipe (0), OD (3), Regularization (1), so the
                    // first enabled type becomes the default selection. With none enabled the list
                    // stays empty, and the branches keyed on 0, 1 and 3 are all skipped.
                    drpSwipeType.Items.Clear();
                    if (objUserSetUp.ShowTypeSwipe == "1")
                    {
                        drpSwipeType.Items.Add(new ListItem("Swipe", "0"));
                    }
                    if (objUserSetUp.ShowTypeOD == "1")
                    {
                        drpSwipeType.Items.Add(new ListItem("OD", "3"));

                    }
                    if (objUserSetUp.ShowTypeRegularized == "1")
                    {
                        drpSwipeType.Items.Add(new ListItem("Regularization", "1"));
                    }
                    // No category is selected yet, so Val gives 0 and the filter looks for
                    // SwipeReqCategoryId = 0. If no category has that id, the three category flags
                    // stay 0, and under category-driven modes the In/Out list stays empty until a
                    // category is picked.
                    ShowInOutMode();

                    // When a flag is Y, btnSave_Click uses attendance-cycle bounds from
                    // GetAttenMonthDates instead of the calendar month. The first flag covers the
                    // monthly limit and the second the per-category limit.
                    hdnAttenCycleEmp.Value = Convert.ToString(objUserSetUp.AttenCycleEmp);
                    hdnAttenCycleSwipeCat.Value = Convert.ToString(objUserSetUp.AttenCycleSwipeCat);


                    divAttach.Visible = false;
                    if (objUserSetUp.AttachDocSwipe == "Y")
                    {
                        divAttach.Visible = true;
                    }

                }

                if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value)) == 0)
                {
                    // Order matters here. emptyfill needs hdnEmpCode for the shift and punch
                    // lookups, and an In/Out item must be selected before
                    // drpSwipeType_SelectedIndexChanged copies the just-loaded shift times into
                    // the boxes.
                    hdnEmpCode.Value = General.GetCurrentEmp().ToString();
                    ShowHideAutoShifts();
                    emptyfill();
                    // The guard covers an empty In/Out list, where setting SelectedIndex to 0
                    // would throw. In that case the time boxes are not filled.
                    if (dpInout.Items.Count > 0)
                    { 
                    dpInout.SelectedIndex = 0;
                    drpSwipeType_SelectedIndexChanged(sender, e);
                }
            }
            }
        }
        catch (Exception X)
        {
        }
    }

    /// <summary>
    /// Sets the request date to today, then loads that day's shift timings and punch report for
    /// hdnEmpCode.
    /// </summary>
    private void emptyfill()
    {

        txtFromDate.Text = GlobalFunctions.FormatDate(DateTime.Today.Date, 6);
        fillShiftDetails();        
        fillEmpShiftdtl();
       
    }

    /// <summary>
    /// Fills the shift code and the in and out time labels for the date in txtFromDate, and sets
    /// IsNightShift, which btnSave_Click uses to refuse Both mode on night shifts. A regularization
    /// with a chosen shift reads that shift by id. Every other case reads the employee's rostered
    /// shift for the date.
    /// </summary>
    private void fillShiftDetails()
    {
        try
        {
            DateTime dt;
            DataTable dtShiftDetails = new DataTable();
            // Reset first, so an unreadable date or a failed lookup leaves night-shift mode off.
            IsNightShift.Value = "N";

            if (DateTime.TryParse(txtFromDate.Text, out dt))
            {
                objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));

                // Val gives 0 when no shift is selected, so such a regularization falls through to
                // the roster lookup below.
                if (drpSwipeType.SelectedValue == "1" && Microsoft.VisualBasic.Conversion.Val(drpAutoShifts.SelectedValue) != 0)
                {
                    objSwipe.getShiftDetails(ref SqlDataSource1, string.Empty, string.Empty, true, Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpAutoShifts.SelectedValue)));
                    dtShiftDetails = ((DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty)).ToTable();


                    if (hdnAllowShiftSelectForRegularization.Value == "Y")
                    {
                        // The rostered shift is fetched only to warn when it differs from the
                        // chosen one. This branch does not disable saving.
                        int Todaysshiftid = objSwipe.getTodaysShiftOnly(hdnEmpCode.Value, txtFromDate.Text);
                        if (Microsoft.VisualBasic.Conversion.Val(drpAutoShifts.SelectedValue) != Todaysshiftid)
                        {
                            lblShiftDetails.Text = "It has been observed that allocate shift (as per roster) and the selected shift for regularization for the selected date are not the same.";
                        }
                    }



                    // Columns are read by position: column 1 is shown as the shift code, and
                    // columns 2 and 3 as the in and out times. A blank time leaves its label
                    // unchanged.
                    lShiftCodeDisp.Text = Convert.ToString(dtShiftDetails.Rows[0][1]);
                    if (Convert.ToString(dtShiftDetails.Rows[0][2]).Trim() != "")
                    {
                        lInTimeDisp.Text = GlobalFunctions.FormatTime(Convert.ToString(dtShiftDetails.Rows[0][2]).Trim(), 106);
                    }
                    if (Convert.ToString(dtShiftDetails.Rows[0][3]).Trim() != "")
                    {
                        lOutTimeDisp.Text = GlobalFunctions.FormatTime(Convert.ToString(dtShiftDetails.Rows[0][3]).Trim(), 106);
                    }
                }
                else
                {
                    objSwipe.getShiftDetails(ref SqlDataSource1, hdnEmpCode.Value, txtFromDate.Text, false, 0);
                    dtShiftDetails = ((DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty)).ToTable();

                    if (dtShiftDetails != null)
                    {
                        if (dtShiftDetails.Rows.Count > 0)
                        {

                            // DayOfWeek runs from Sunday 0 to Saturday 6, so adding 1 gives the
                            // digits 1 to 7 that are searched for in AltShiftDays. For example, a
                            // Wednesday gives 3 + 1 = "4".
                            if (Convert.ToString(dtShiftDetails.Rows[0]["AltShiftDays"]).Contains((Convert.ToInt32(dt.DayOfWeek) + 1).ToString()))
                            {
                                // Dropping columns 0 to 3 moves the alternate-day columns 4 to 7
                                // into positions 0 to 3, so the positional reads below pick up the
                                // alternate timings. Removal runs from the highest index down so
                                // that each removal does not shift the ones still to come.
                                dtShiftDetails.Columns.RemoveAt(3);
                                dtShiftDetails.Columns.RemoveAt(2);
                                dtShiftDetails.Columns.RemoveAt(1);
                                dtShiftDetails.Columns.RemoveAt(0);
                                dtShiftDetails.AcceptChanges();

                            }
                            else
                            {
                                // On a regular day the alternate columns 4 to 7 are dropped
                                // instead, which leaves the regular columns at their original
                                // positions.
                                dtShiftDetails.Columns.RemoveAt(7);
                                dtShiftDetails.Columns.RemoveAt(6);
                                dtShiftDetails.Columns.RemoveAt(5);
                                dtShiftDetails.Columns.RemoveAt(4);
                                dtShiftDetails.AcceptChanges();
                            }

                            lShiftCodeDisp.Text = Convert.ToString(dtShiftDetails.Rows[0][1]);
                            if (Convert.ToString(dtShiftDetails.Rows[0][2]).Trim() != "")
                            {
                                lInTimeDisp.Text = GlobalFunctions.FormatTime(Convert.ToString(dtShiftDetails.Rows[0][2]).Trim(), 106);
                            }
                            if (Convert.ToString(dtShiftDetails.Rows[0][3]).Trim() != "")
                            {
                                lOutTimeDisp.Text = GlobalFunctions.FormatTime(Convert.ToString(dtShiftDetails.Rows[0][3]).Trim(), 106);
                            }
                            // Saving is enabled only when rostered shift details exist for the
                            // date, and disabled with a message otherwise.
                            btnSave.Enabled = true;
                            divShiftDetails.Style.Add("display", "block");
                        }
                        else
                        {
                            lblShiftDetails.Text = "Shift details not found.";
                            btnSave.Enabled = false;
                            divShiftDetails.Style.Add("display", "none");
                        }
                    }
                    else
                    {
                        lblShiftDetails.Text = "Shift details not found.";
                        btnSave.Enabled = false;
                        divShiftDetails.Style.Add("display", "none");

                    }
                }
                // Column 5 is read from the table as trimmed above, so in the roster case it comes
                // from the layout left after the four removals. With no rows the indexer throws,
                // the catch ends the method, and IsNightShift stays N.
                IsNightShift.Value = Convert.ToString(dtShiftDetails.Rows[0][5]);
            }
        }
        catch (Exception e)
        {
        }

    }

    /// <summary>
    /// Validates and saves the request. Each failed check sets lblErrMsg and returns before the
    /// request is saved. Checks run in this order: attendance lock and shift rules; then workflow,
    /// date and limit checks for self-service only; then duplicate and per-category limits; then
    /// the upload, time parsing and attendance-type checks; and finally the save. Any exception
    /// shows the generic failure message.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            DateTime CurrentDate = System.DateTime.Today.Date;

            objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetUp.GetAttenSett();
            objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));

            objSwipe = new SpineAttendance.SwipeRequest();

            // Filled by chkDailyAttenEntry. A value of 1 means the date is locked.
            byte AttenLockMode = 0;

            // For Swipe and OD, a missing daily entry is allowed and only a locked one is refused.
            // Regularization, below, needs an existing entry that is not locked.
            if (drpSwipeType.SelectedValue == "0"
             || drpSwipeType.SelectedValue == "3")
            {
                if (objSwipe.chkDailyAttenEntry(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text), ref AttenLockMode))
                {
                    if (AttenLockMode == 1)
                    {
                        lblErrMsg.Text = "* Can not make swipe request as selected date is locked by admin.";
                        return;
                    }
                }
            }
            else if (drpSwipeType.SelectedValue == "1")
            {
                if (!objSwipe.chkDailyAttenEntry(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text), ref AttenLockMode))
                {
                    lblErrMsg.Text = "* Swipe request is not allowed, as In and Out details are not available.";
                    return;
                }

                if (AttenLockMode == 1)
                {
                    lblErrMsg.Text = "* Can not make swipe request as selected date is locked by admin.";
                    return;
                }
                // A chosen shift is passed on with the regularization. Without one,
                // UserSelectedAutoShiftId is set to null, but only after checking the employee:
                // when shift selection is enabled and the employee's EmpAssignAutoShift is 1, a
                // shift must be chosen.
                if (Microsoft.VisualBasic.Conversion.Val(drpAutoShifts.SelectedValue) != 0)
                {
                    objSwipe.UserSelectedAutoShiftId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpAutoShifts.SelectedValue));
                }
                else
                {
                    if (drpSwipeType.SelectedValue == "1" && hdnAllowShiftSelectForRegularization.Value == "Y")
                    {
                        SpineHREss.EmpInfo objEmpInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
                        objEmpInfo.CallFill_EmpInfo(Convert.ToInt32(hdnEmpCode.Value));
                        if (Microsoft.VisualBasic.Conversion.Val(objEmpInfo.EmpAssignAutoShift + string.Empty) == 1)
                        {
                            lblErrMsg.Text = "* Please Select Shift.";
                            return;
                        }
                    }
                    objSwipe.UserSelectedAutoShiftId = null;
                }

            }

            if (drpSwipeCategory.SelectedValue == "")
            {
                lblErrMsg.Text = "* Please select category.";
                return;
            }

            if (hdnSwipeCalledFrom.Value != "admin") //Check Workflow when add swipe request from self service portal
            {
                // The three workflow checks come before any date or count rule, so a missing or
                // incomplete approver setup is reported first.
                if (!objWorkFlow.ValidateWorkflow(((int)SpineWorkFlow.WorkFlowRules.Modules.SwipeRequest), General.GetCurrentEmp()))
                {
                    lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                    return;
                }

                if (!objWorkFlow.ValidateWorkflowRule(((int)SpineWorkFlow.WorkFlowRules.Modules.SwipeRequest)))
                {
                    lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator.";
                    return;
                }

                if (!objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(hdnEmpCode.Value), ((int)SpineWorkFlow.WorkFlowRules.Modules.SwipeRequest), 1))
                {
                    lblErrMsg.Text = "Approvers are not properly defined for you, Contact your administrator.";
                    return;
                }

                // A SwipeReqDays of "0" turns off the age limit. With "3", the cutoff is today
                // minus 3 days, so a date four days back is refused and one three days back is
                // accepted.
                if (objUserSetUp.SwipeReqDays != "0")
                {
                    CurrentDate = CurrentDate.AddDays(-(Convert.ToDouble(objUserSetUp.SwipeReqDays)));
                    if (Convert.ToDateTime(txtFromDate.Text) < CurrentDate)
                    {
                        lblErrMsg.Text = "* Request date is too old.";
                        return;
                    }
                }


                // A MaxDailySwipeReq of 0 means no daily limit. With a limit of 2 and 2 requests
                // already on the date, 2 <= 2 refuses a third.
                if (objUserSetUp.MaxDailySwipeReq != 0)
                {
                    if (objUserSetUp.MaxDailySwipeReq <= objSwipe.GetCountofSwipeRequestsInDay(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text)))
                    {
                        lblErrMsg.Text = "* Swipe Request in a day exceeded,  Maximum allowed Request in a day is (" + objUserSetUp.MaxDailySwipeReq + ")";
                        return;
                    }
                }

                if (drpSwipeType.SelectedValue == "0"
                    || drpSwipeType.SelectedValue == "3")
                {
                    // IsNightShift comes from the last fillShiftDetails run, so it reflects the
                    // shift that was shown for the date when the page was posted.
                    if (dpInout.SelectedValue == "B" && IsNightShift.Value == "Y")
                    {
                        lblErrMsg.Text = "* For night shift In/Out Mode : Both is not allowed.";
                        return;
                    }
                }

                // hdnIsAllowSwipe was set from settings on the first load. When it is Y, the date
                // must already have punches.
                if (hdnIsAllowSwipe.Value == "Y")
                {
                    if (!objSwipe.CheckpunchesFortheswipereq(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text)))
                    {
                        lblErrMsg.Text = "* Swipe request is not allowed for the day as punch is not available.";
                        return;
                    }
                }

                // A MaxMonthlySwipeReq of 0 disables the monthly limit. Otherwise the count must
                // stay strictly below the limit: with a limit of 5, a request is allowed while 4
                // exist and refused once 5 exist.
                if (objUserSetUp.MaxMonthlySwipeReq != 0)
                {
                    bool Ruleissuccess = false;
                    if (hdnAttenCycleEmp.Value == "Y")
                    {
                        SpineHREss.EmpLeave ObjEmpLeave = new SpineHREss.EmpLeave(Convert.ToString(Session["Provider"]));
                        // With attendance-cycle months, counting starts from the cycle start
                        // returned here. A MinValue bound means the date falls in no defined
                        // attendance month.
                        ObjEmpLeave.GetAttenMonthDates(Convert.ToDateTime(txtFromDate.Text), ref dtFromProcess, ref dtToProcess, ref MnthYear, ref LockSt);
                        if (dtFromProcess == DateTime.MinValue || dtToProcess == DateTime.MinValue)
                        {
                            lblErrMsg.Text = "* Can not add request as for Requested Date month is not defined.";
                            return;
                        }

                        if (objUserSetUp.MaxMonthlySwipeReq > objSwipe.GetCountofSwipeRequestsInMonth(Convert.ToInt32(hdnEmpCode.Value), dtFromProcess))
                        {
                            Ruleissuccess = true;
                        }
                    }
                    else
                    {

                        // Otherwise the month is the calendar month of the request date, counted
                        // from its first day.
                        if (objUserSetUp.MaxMonthlySwipeReq > objSwipe.GetCountofSwipeRequestsInMonth(Convert.ToInt32(hdnEmpCode.Value), new DateTime(Convert.ToDateTime(txtFromDate.Text).Year, Convert.ToDateTime(txtFromDate.Text).Month, 1)))
                        {
                            Ruleissuccess = true;
                        }

                    }
                    if (Ruleissuccess == false)
                    {
                        lblErrMsg.Text = "* Swipe Request in current month exceeded Maximum allowed Request in month (" + objUserSetUp.MaxMonthlySwipeReq + ")";
                        return;
                    }
                }


                if (txtFromDate.Text.Trim() != string.Empty)
                {
                    if (objUserSetUp.FutureDateSwipeReqAllow == "N")
                    {
                        DateTime dtFromDate = Convert.ToDateTime(txtFromDate.Text + " " + txtInTime.Text);
                        // In mode compares the in time and Out or Both mode compares the out time,
                        // each joined to the request date. Passing DateTime.Now through ToString
                        // drops fractional seconds from the comparison value.
                        dtFromDate = dpInout.SelectedValue == "I" ? Convert.ToDateTime(txtFromDate.Text + " " + txtInTime.Text) : Convert.ToDateTime(txtFromDate.Text + " " + txtOuttime.Text);
                        if (dtFromDate > Convert.ToDateTime(DateTime.Now.ToString()))
                        {
                            lblErrMsg.Text = "* Swipe Date/Time must be less than or equal to (" + DateTime.Now.ToString("dd-MMM-yyyy hh:mm tt") + ")";
                            return;
                        }
                    }
                }


                // Self-service requests take the applicant's workflow details from session. On the
                // admin path below, the employee's details come from hidden fields and the
                // signed-in user's details fill the approver fields.
                objSwipe.App_date = DateTime.Today.Date;
                objSwipe.EmpEmail_WF = Convert.ToString(Session["EmpEmail"]);
                objSwipe.EmpMobile_WF = Convert.ToString(Session["EmpMobile"]);
                objSwipe.EmpTcode_WF = Convert.ToString(Session["EmpTCode"]);
                objSwipe.EmpName_WF = Convert.ToString(Session["EmpName"]);
            }
            else
            {
                objSwipe.EmpEmail_WF = hdnEmpEmail.Value;
                objSwipe.EmpMobile_WF = hdnEmpMobile.Value;
                objSwipe.EmpTcode_WF = hdnEmpTCode.Value;
                objSwipe.EmpName_WF = hdnEmpName.Value;
                objSwipe.ApproverEmail = Convert.ToString(Session["EmpEmail"]);
                objSwipe.ApproverMobile = Convert.ToString(Session["EmpMobile"]);
                objSwipe.ApproverTCode = Convert.ToString(Session["EmpTCode"]);
                objSwipe.ApproverName = Convert.ToString(Session["EmpName"]);
            }

            // Unless multiple requests per day are allowed, an In Process or Approved request for
            // the same date and In/Out mode blocks a new one. History is read for the signed-in
            // employee, and the block applies only when hdnTransNo is exactly "0".
            if (objUserSetUp.AllowMultipleSwipeReqInDay != "1")
            {
                SqlDataSource sds = new SqlDataSource();
                objSwipe.GetEmpSql(ref sds, General.GetCurrentEmp(), "History");
                DataTable dt = ((DataView)sds.Select(DataSourceSelectArguments.Empty)).ToTable();
                dt.DefaultView.RowFilter = "FromDate='" + Convert.ToDateTime(txtFromDate.Text) + "' and InOutMode='" + dpInout.SelectedValue + "' and (AppFlag = 'In Process' OR AppFlag = 'Approved')";
                if (dt.DefaultView.Count > 0 && hdnTransNo.Value == "0")
                {
                    lblErrMsg.Text = "* Entry for this date already exists.";
                    return;
                }
            }

            // GetMaxReqAllow gives the per-category limit. A value of 0 or less means no limit is
            // checked.
            hdnMaxReqAllow.Value = Convert.ToString(objSwipe.GetMaxReqAllow(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpSwipeCategory.SelectedValue))));

            if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnMaxReqAllow.Value)) > 0)
            {

                SpineHREss.EmpLeave ObjEmpLeave = new SpineHREss.EmpLeave(Convert.ToString(Session["Provider"]));
                // Attendance-month bounds are fetched here but used only when
                // hdnAttenCycleSwipeCat is Y. Otherwise they are replaced with calendar-month
                // bounds.
                ObjEmpLeave.GetAttenMonthDates(Convert.ToDateTime(txtFromDate.Text), ref dtFromProcess, ref dtToProcess, ref MnthYear, ref LockSt);

                if (hdnAttenCycleSwipeCat.Value == "Y")
                {
                    if (dtFromProcess == DateTime.MinValue || dtToProcess == DateTime.MinValue)
                    {
                        lblErrMsg.Text = "* Can not add request as for Requested Date month is not defined.";
                        return;
                    }
                    MaxReqDone = objSwipe.ValidateSwipeMaxReqAllow(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnEmpCode.Value)), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value)), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpSwipeCategory.SelectedValue)), dtFromProcess, dtToProcess, hdnSwipeCalledFrom.Value);

                }
                else
                {
                    // Calendar month example: a request on the 15th of a 30-day month gives the
                    // 1st through the 30th, because the end is the first of the next month minus
                    // one day.
                    dtFromProcess = new DateTime(Convert.ToDateTime(txtFromDate.Text).Year, Convert.ToDateTime(txtFromDate.Text).Month, 1);
                    dtToProcess = dtFromProcess.AddMonths(1).AddDays(-1).Date;
                    MaxReqDone = objSwipe.ValidateSwipeMaxReqAllow(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnEmpCode.Value)), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value)), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpSwipeCategory.SelectedValue)), dtFromProcess, dtToProcess, hdnSwipeCalledFrom.Value);

                }

                // With a category limit of 2 and MaxReqDone at 2, the request is refused.
                if (MaxReqDone >= Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnMaxReqAllow.Value)))
                {
                    lblErrMsg.Text = "* Request for Swipe Category - " + drpSwipeCategory.SelectedItem.Text + " in current month exceeded. Maximum allowed Request for Swipe Category - " + drpSwipeCategory.SelectedItem.Text + " in a month is " + hdnMaxReqAllow.Value;
                    return;
                }
            }


            // UploadFile shows its own message and returns false on failure. With no file selected
            // it returns true and DocName stays empty.
            if (!UploadFile())
            {
                return;
            }
            objSwipe.DocName = hdnUploadedFile.Value;


            objSwipe.EmpCode = Convert.ToInt32(hdnEmpCode.Value);
            objSwipe.Transno = Convert.ToInt32(hdnTransNo.Value);
            objSwipe.FromDate = Convert.ToDateTime(txtFromDate.Text);
            objSwipe.InOutMode = dpInout.SelectedValue;
            objSwipe.SwipeReqType = Convert.ToByte(drpSwipeType.SelectedValue);
            objSwipe.SwipeReqCatId = Convert.ToInt32(drpSwipeCategory.SelectedValue);

            // Times are optional. An empty box leaves InTime or OutTime unset, while text that
            // does not parse stops the save with a message.
            if (txtInTime.Text != "")
            {
                DateTime inTime;
                if (DateTime.TryParse(txtInTime.Text, out inTime))
                {
                    objSwipe.InTime = Convert.ToDateTime(txtInTime.Text);
                }
                else
                {
                    lblErrMsg.Text = "* In time is not valid";
                    return;
                }
            }
            if (txtOuttime.Text != "")
            {
                DateTime outTime;
                if (DateTime.TryParse(txtOuttime.Text, out outTime))
                {
                    objSwipe.OutTime = Convert.ToDateTime(txtOuttime.Text);
                }
                else
                {
                    lblErrMsg.Text = "* Out time is not valid";
                    return;
                }
            }
            // A reason longer than 255 characters after trimming is cut to its first 255.
            if (txtReason.Text.Trim().Length > 255)
            {
                objSwipe.Remark = txtReason.Text.Trim().Substring(0, 255);
            }
            else
            {
                objSwipe.Remark = txtReason.Text.Trim();
            }
            objSwipe.AppStatus = "I";
            objSwipe.IsEditable = "Y";

            // When an admin submits, the signed-in user becomes the final approver.
            if (hdnSwipeCalledFrom.Value == "admin")
            {
                objSwipe.FinalApproverEmpCode = General.GetCurrentEmp();
            }

            // Cleared first so that a regularization is saved with an empty category attendance
            // type.
            objSwipe.SwipeCategoryUserAttenType = string.Empty;

            if (drpSwipeType.SelectedValue == "0"
                || drpSwipeType.SelectedValue == "3")
            {
                objSwipe.SwipeReqCatName = Convert.ToString(drpSwipeCategory.SelectedItem.Text).Trim();
                int UserDefSwipeCatId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpSwipeCategory.SelectedValue));
                objSwipe.SwipeCategoryUserAttenType = objSwipe.GetSwipeCategoryUserAttenType(UserDefSwipeCatId);
                string Current_SwipeTransUserAttenType = string.Empty;
                Current_SwipeTransUserAttenType = objSwipe.GetSwipeTransUserAttenType(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text), false);
                // For Swipe and OD, when SwipeTransDataExists reports existing data for the date,
                // its attendance type must equal the category's. An empty existing type is
                // reported as Blank.
                if (objSwipe.SwipeTransDataExists && Current_SwipeTransUserAttenType.Trim() != objSwipe.SwipeCategoryUserAttenType)
                {
                    lblErrMsg.Text = "* Attendance type " + (Current_SwipeTransUserAttenType.Trim() == string.Empty ? "Blank" : Current_SwipeTransUserAttenType) + " is already in use for the selected date, Currently selected Swipe request category is not allowed as it has different attendance type.";
                    return;
                }
            }
            // hdnAutoShiftKey is set to Y on the first load when the HR function is detected.
            if (hdnAutoShiftKey.Value == "Y")
            {
                objSwipe.AutoShiftKey = true;
            }
            else
            {
                objSwipe.AutoShiftKey = false;
            }
            objSwipe.IsCallfromMobile = true;
            // Passing false to Redirect lets the page finish without Response.End, so no
            // ThreadAbortException reaches the catch below.
            if (objSwipe.SaveSwipeRequest(false, false))
            {
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("swipe"), false);
            }
            else
            {
                lblErrMsg.Text = " * Request can not be sent.";
            }
        }
        catch (Exception X)
        {
            lblErrMsg.Text = " * Request can not be sent.";
        }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("swipe"), false);
    }

    /// <summary>
    /// Refills the time boxes whenever the mode, type, date, category or shift changes. For Swipe
    /// and OD, both boxes start editable and are prefilled from the shift times, or from the
    /// current time when the shift has none; the box the chosen mode does not use is then disabled.
    /// Both boxes are cleared first so that times from the previous mode do not survive a switch.
    /// </summary>
    protected void dpInout_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (drpSwipeType.SelectedValue == "0"
            || drpSwipeType.SelectedValue == "3")
        {
            txtInTime.Enabled = true;
            txtOuttime.Enabled = true;

            txtOuttime.Text = "";
            txtInTime.Text = "";

            if (dpInout.SelectedValue == "I")
            {
                if (Convert.ToString(lInTimeDisp.Text).Trim() != "")
                {
                    txtInTime.Text = Convert.ToString(lInTimeDisp.Text).Trim();
                }
                else
                {
                    txtInTime.Text = GlobalFunctions.FormatTime(DateTime.Now.TimeOfDay.ToString(), 106);
                }
                txtOuttime.Enabled = false;
            }
            else if (dpInout.SelectedValue == "O")
            {
                if (Convert.ToString(lOutTimeDisp.Text).Trim() != "")
                {
                    txtOuttime.Text = Convert.ToString(lOutTimeDisp.Text).Trim();
                }
                else
                {
                    txtOuttime.Text = GlobalFunctions.FormatTime(DateTime.Now.TimeOfDay.ToString(), 106);
                }
                txtInTime.Enabled = false;
            }
            else
            {
                if (Convert.ToString(lInTimeDisp.Text).Trim() != "")
                {
                    txtInTime.Text = Convert.ToString(lInTimeDisp.Text).Trim();
                }
                else
                {
                    txtInTime.Text = GlobalFunctions.FormatTime(DateTime.Now.TimeOfDay.ToString(), 106);
                }
                if (Convert.ToString(lOutTimeDisp.Text).Trim() != "")
                {
                    txtOuttime.Text = Convert.ToString(lOutTimeDisp.Text).Trim();
                }
                else
                {
                    txtOuttime.Text = GlobalFunctions.FormatTime(DateTime.Now.TimeOfDay.ToString(), 106);
                }
            }
        }
        else if (drpSwipeType.SelectedValue == "1")
        {
            // Regularization boxes are read-only and take only the shift times. A shift with no
            // time for a side leaves that box blank.
            txtInTime.Enabled = false;
            txtOuttime.Enabled = false;

            txtOuttime.Text = "";
            txtInTime.Text = "";

            if (dpInout.SelectedValue == "I")
                {
                if (Convert.ToString(lInTimeDisp.Text).Trim() != "")
                {
                    txtInTime.Text = Convert.ToString(lInTimeDisp.Text).Trim();
                }
            }
            else if (dpInout.SelectedValue == "O")
            {
                if (Convert.ToString(lOutTimeDisp.Text).Trim() != "")
                {
                    txtOuttime.Text = Convert.ToString(lOutTimeDisp.Text).Trim();
                }
            }
            else
            {
                if (Convert.ToString(lInTimeDisp.Text).Trim() != "")
                {
                    txtInTime.Text = Convert.ToString(lInTimeDisp.Text).Trim();
                }
                if (Convert.ToString(lOutTimeDisp.Text).Trim() != "")
                {
                    txtOuttime.Text = Convert.ToString(lOutTimeDisp.Text).Trim();
                }
            }
        }
    }

    /// <summary>
    /// The theme can only be set in PreInit, before controls apply their skins.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Shift details load first so the time labels are current before dpInout_SelectedIndexChanged
    /// copies them into the boxes. The punch report is then reloaded for the new date.
    /// </summary>
    protected void txtFromDate_TextChanged(object sender, EventArgs e)
    {
        fillShiftDetails();
        dpInout_SelectedIndexChanged(sender, e);
        fillEmpShiftdtl();
    }

    /// <summary>
    /// ShowHideAutoShifts also resets drpAutoShifts to its first item and shows or hides the shift
    /// selector for regularization.
    /// </summary>
    protected void drpSwipeType_SelectedIndexChanged(object sender, EventArgs e)
    {
        dpInout_SelectedIndexChanged(sender, e);
        ShowHideAutoShifts();
    }

    /// <summary>
    /// Sets up SqlDataSource2 with the single-day in/out report for hdnEmpCode, using the request
    /// date as both start and end, then rebinds ListView1. An unparsable date skips the reload.
    /// </summary>
    private void fillEmpShiftdtl()
    {
        DateTime dt;
        DataTable dtShiftDetails = new DataTable();

        if (DateTime.TryParse(txtFromDate.Text, out dt))
        {
            SpineAttendance.DailyAttendance objAtt = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
            objAtt.DailyInOutReport(ref SqlDataSource2, Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtFromDate.Text), Convert.ToDateTime(txtFromDate.Text), false, false);
            ListView1.DataBind();
        }

    }

    /// <summary>
    /// Rebuilds the In/Out mode list. When hdnShowInOutModeforSwipecategory is Y, the selected
    /// category's ShowIn, ShowOut and ShowInOut flags in the cached table decide the items;
    /// otherwise the mode flags kept in hidden fields do. Items keep the order In, Out, Both, and
    /// the list can end up empty.
    /// </summary>
    private void ShowInOutMode(bool IsSwipeCategorySelection = false)
    {
        try
        {
            int ShowInOut_InCategorySettings = 0;
            int ShowInOut_OutCategorySettings = 0;
            int ShowInOut_InOutCategorySettings = 0;

            if (Session["SwipeCategory"] != null)
            {
                DataView dv = new DataView((DataTable)Session["SwipeCategory"]);
                dv.RowFilter = "";
                // Val turns a blank selection into 0, so the filter expression stays numeric.
                dv.RowFilter = "SwipeReqCategoryId = " + Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpSwipeCategory.SelectedValue));

                DataTable dt1 = dv.ToTable();
                if (dt1 != null)
                {
                    if (dt1.Rows.Count > 0)
                    {
                        ShowInOut_InCategorySettings = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dt1.Rows[0]["ShowIn"])));
                        ShowInOut_OutCategorySettings = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dt1.Rows[0]["ShowOut"])));
                        ShowInOut_InOutCategorySettings = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dt1.Rows[0]["ShowInOut"])));
                    }
                }
            }

            dpInout.Items.Clear();
            if (Convert.ToString(hdnShowInOutModeforSwipecategory.Value ?? "") == "Y")
            {
                if (ShowInOut_InCategorySettings == 1)
                {
                    lst = new ListItem("In", "I");
                    dpInout.Items.Add(lst);
                }
                if (ShowInOut_OutCategorySettings == 1)
                {
                    lst = new ListItem("Out", "O");
                    dpInout.Items.Add(lst);
                }
                if (ShowInOut_InOutCategorySettings == 1)
                {
                    lst = new ListItem("Both", "B");
                    dpInout.Items.Add(lst);
                }
            }
            else
            {


                if (Convert.ToString(hdnShowSwipeModeIn.Value ?? "") == "1")
                {
                    lst = new ListItem("In", "I");
                    dpInout.Items.Add(lst);
                }

                if (Convert.ToString(hdnShowSwipeModeOut.Value ?? "") == "1")
                {
                    lst = new ListItem("Out", "O");
                    dpInout.Items.Add(lst);
                }

                if (Convert.ToString(hdnShowSwipeModeBoth.Value ?? "") == "1")
                {
                    lst = new ListItem("Both", "B");
                    dpInout.Items.Add(lst);
                }
            }

        }
        catch (Exception e)
        {
        }
    }

    /// <summary>
    /// A new category can change the allowed modes, so the list is rebuilt before the times are
    /// refilled for whichever mode is now selected.
    /// </summary>
    protected void drpSwipeCategory_SelectedIndexChanged(object sender, EventArgs e)
    {
        ShowInOutMode(false);
        dpInout_SelectedIndexChanged(sender, e);

    }
    /// <summary>
    /// A new shift changes the displayed timings, so they are reloaded before the times are copied
    /// into the boxes.
    /// </summary>
    protected void drpAutoShifts_SelectedIndexChanged(object sender, EventArgs e)
    {
        fillShiftDetails();
        dpInout_SelectedIndexChanged(sender, e);
    }

    /// <summary>
    /// Resets the shift choice to its first entry. The selector, its label and its container are
    /// shown only for regularization when shift selection is enabled.
    /// </summary>
    private void ShowHideAutoShifts()
    {
        if (drpAutoShifts.Items.Count > 0)
        {
            drpAutoShifts.SelectedIndex = 0;
        }
        if (drpSwipeType.SelectedValue == "1" && hdnAllowShiftSelectForRegularization.Value == "Y")
        {
            lblSelectAutoShift.Visible = true;
            drpAutoShifts.Visible = true;
            divSelectShift.Visible = true;
        }
        else
        {
            lblSelectAutoShift.Visible = false;
            drpAutoShifts.Visible = false;
            divSelectShift.Visible = false;
        }
    }

    /// <summary>
    /// Stores the chosen document under the swipe folder and puts the stored name in
    /// hdnUploadedFile for DocName. Returns false with a message when a file with the uploaded name
    /// already exists, the stored name is too long, validation fails or saving fails. Only the last
    /// two of these, a too-long name and a failed save, clear hdnUploadedFile.
    /// </summary>
    private bool UploadFile()
    {
        try
        {
            System.IO.FileInfo fi;
            hdnUploadedFile.Value = "";
            if (FileUpload1.FileName != "")
            {
                fi = new System.IO.FileInfo(FileUpload1.FileName);

                // The existence check uses the name as uploaded, while the file is stored under a
                // prefixed name.
                if (General.CheckFileExists(General.GetUserDataPath(this.Attendance_DocPath, FileUpload1.FileName)))
                {
                    lblErrMsg.Text = Message.GetFileExistsError(FileUpload1.FileName);
                    return false;
                }
                try
                {
                    // The stored name is a 14-digit timestamp (ddMMyyyyhhmmss, with hh as the
                    // 12-hour hour), an underscore, hdnEmpTCode, another underscore, then the
                    // uploaded name. The whole name must fit in 100 characters.
                    hdnUploadedFile.Value = (string.Format("{0:ddMMyyyyhhmmss}", System.DateTime.Now) + "_" + hdnEmpTCode.Value + "_" + FileUpload1.FileName).Trim();
                    if (hdnUploadedFile.Value.Length <= 100)
                    {
                        string strerr = string.Empty;
                        // The DocOption sets the size range, allowed extensions and name length,
                        // and any failure reason comes back through strerr.
                        if (!General.ValidateUploadDocument(FileUpload1, hdnUploadedFile.Value, new DocOption { DocSize = DocOption.Size.KBto2mb, DocExtensions = General.DocExtensions3, DocLength = 100 }, ref strerr))
                        {
                            lblErrMsg.Text = strerr;
                            return false;
                        }
                        if (!General.SaveFile_CreateDir(FileUpload1, General.GetUserDataPath(this.Attendance_DocPath, hdnUploadedFile.Value), ref strerr))
                        {
                            lblErrMsg.Text = strerr;
                            hdnUploadedFile.Value = string.Empty;
                            return false;
                        }
                    }
                    else
                    {
                        lblErrMsg.Text = "* File Name should not be exceed 70 characters.";
                        hdnUploadedFile.Value = "";
                        return false;
                    }
                }
                catch (Exception ex1)
                {
                }
            }
            else
            {
                // With no file chosen the method still returns true, so the request is saved
                // without a document.
                lblErrMsg.Text = "* Please select file to upload.";
            }
            return true;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = "File not uploaded";
            return false;
        }
    }
}
