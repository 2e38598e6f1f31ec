/*
 * Runs a mobile-themed shift change request form. The user picks an effective date, the page finds
 * the shift already assigned on that date, and the user picks a shift to move to. On the first
 * request, Page_Load reads the caller value from the query string, fills the shift lists and
 * copies attendance settings into hidden fields. Later postbacks read their state from those
 * hidden fields and from view state. Saving runs ValidateData, then checks the monthly request
 * limit, locked days, duplicate requests and the existing shift, and finally fills a SwipeRequest
 * and calls SaveSwipeRequest.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Microsoft.VisualBasic;
using System.Data.SqlClient;
using System.Data.OleDb;
using SpineAttendance;
using SpineWorkFlow;
using HRUserSetup;

public partial class Atten_ShiftChangeRequest : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    #region "Class Level Declarations"
    /// <summary>
    /// These fields are rebuilt inside each method that uses them, and a page instance lasts only
    /// one request, so nothing in them carries over between postbacks.
    /// </summary>
    Shifts objShift = null;
    SwipeRequest objSwipe = null;
    WorkFlowRules objWorkFlow = null;
    PayslipUserSetUp objUserSetUp = null;
    #endregion

    #region Handling Events

    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            // Both message labels are cleared on every request so that only messages raised by the
            // current postback are shown.
            lblMsg.Text = "";
            lblErrMsg.Text = "";
            // Setup runs only on the first request; on postback the lists and hidden fields are
            // restored from view state.
            if (IsPostBack == false)
            {
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("shiftchange");
                lblTopHeader.Text = "Shift Change ";
                lblHeader.Text = "Apply";

                hdnEmpCode.Value = Convert.ToString( General.GetCurrentEmp());
                // The decoded reqfr value is stored in hdnCallFrm and compared later with "emp"
                // and "hod". It decides which validation branch runs and whose employee code is
                // used.
                if (Convert.ToString(Request.QueryString["reqfr"] ?? "").Trim() != "")
                {
                    hdnCallFrm.Value = General.DecodeData(Request.QueryString["reqfr"]);
                    // This list stays hidden and only maps a shift id to its formatted time text
                    // for the selection handlers.
                    drpShiftTimeDisp.Visible = false;
                    FillDropDown();

                    objUserSetUp = new PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                    objUserSetUp.GetAttenSett();
                    // The settings go into hidden fields before FillNewShift runs, because
                    // FillNewShift reads hdnShiftFilterAsAttenGroupShift to decide whether to
                    // filter shifts by group.
                    hdnMaxNoOfShiftChangeReq.Value = objUserSetUp.MaxNoOfShiftChangeReq;
                    hdnShiftFilterAsAttenGroupShift.Value = objUserSetUp.ShiftFilterAsAttenGroupShift;

                    // Every key release in the remark box calls the client function keyPressChk
                    // with the box's client id.
                    txtEmpRemark.Attributes.Add("onkeyup", "keyPressChk('" + txtEmpRemark.ClientID + "')");
                    FillNewShift();
                }
                else
                {
                    lblErrMsg.Text = "Invalid request!";
                }
                hdnAllowPastDaysRequest.Value = Convert.ToString(objUserSetUp.AllowPastShiftChangeReq ?? "");
            }
        }
        catch (Exception ex)
        {
 
        }
    }

    private void Page_PreInit(Object sender, EventArgs e)
    {
        // The theme must be set in PreInit; ASP.NET rejects a theme change made later in the page
        // life cycle.
        Page.Theme = General.MobileTheme;
    }

    #endregion

    #region "Methods"

    /// <summary>
    /// Loads the shift list twice. The first copy is bound to the existing-shift list with shift
    /// codes as text. The second becomes a table with an HTML DispTime column for the hidden lookup
    /// list. Both lists use shiftid as the value, so a selected id can be found in either.
    /// </summary>
    private void FillDropDown()
    {
        //Handling Custom Exception 
        try
        {
            SqlDataSource objDS = new SqlDataSource();
            objShift = new Shifts(Convert.ToString(Session["Provider"]));
            objShift.FillShift(ref objDS, false, false);
            drpExistingShift.Items.Clear();
            drpExistingShift.DataSource = objDS;
            drpExistingShift.DataTextField = "shiftcode";
            drpExistingShift.DataValueField = "shiftid";
            drpExistingShift.DataBind();
            // A blank item at index 0 lets SelectedIndex 0 mean that nothing is chosen, which
            // ValidateData reports as a blank existing shift.
            drpExistingShift.Items.Insert(0, new ListItem("", ""));


            SqlDataSource objDSShiftDispTime = new SqlDataSource();
            DataTable objTbl = new DataTable();
            objShift = new Shifts(Convert.ToString(Session["Provider"]));
            objShift.FillShift(ref objDSShiftDispTime, false, false);
            if (objDSShiftDispTime != null)
            {
                // Select returns a DataView over the source, and ToTable copies it into a table so
                // that the extra column can be added.
                objTbl = ((DataView)objDSShiftDispTime.Select(DataSourceSelectArguments.Empty)).ToTable();
                if (objTbl != null)
                {
                    objTbl.Columns.Add(new DataColumn("DispTime", Type.GetType("System.String")));
                    if (objTbl.Rows.Count > 0)
                    {
                        foreach (DataRow dr in objTbl.Rows)
                        {
                            // DispTime combines the formatted in time, the out time and the Remark
                            // with bold tags and a line break; the handlers later copy this markup
                            // into a label.
                            dr["DispTime"] = "<b>In</b> : " + SpineCommon.GlobalFunctions.FormatTime(Convert.ToString(dr["intime"]), 106) + " - <b>Out</b> : " + SpineCommon.GlobalFunctions.FormatTime(Convert.ToString(dr["outtime"]), 106) + " <br><b>Remark</b> : " + Convert.ToString(dr["Remark"]);
                        }
                    }

                    drpShiftTimeDisp.Items.Clear();
                    drpShiftTimeDisp.DataSource = objTbl;
                    drpShiftTimeDisp.DataTextField = "DispTime";
                    drpShiftTimeDisp.DataValueField = "shiftid";
                    drpShiftTimeDisp.DataBind();
                    drpShiftTimeDisp.Items.Insert(0, new ListItem("", ""));
                }
            }
        }
        catch (Exception exc)
        {
            // Passing false to Redirect ends the request without the thread abort that a plain
            // Redirect raises inside this catch.
            SpineCommon.GlobalFunctions.gException = exc;
            Response.Redirect("~/ErrorPage.aspx", false);
        }

    }

    /// <summary>
    /// Sets both lists back to their first item, the blank entry, and empties the time label, the
    /// date and the remark.
    /// </summary>
    private void ClearFields()
    {
        if (drpNewShift.Items.Count > 0)
        {
            drpNewShift.SelectedIndex = 0;
        }

        if (drpExistingShift.Items.Count > 0)
        {
            drpExistingShift.SelectedIndex = 0;
        }

        lblExistingShiftTime.Text = "";
        txtEffectiveDt.Text = "";
        txtEmpRemark.Text = "";
    }

    /// <summary>
    /// When edit mode is "1", the date, Save, new shift and remark controls are disabled. The
    /// existing shift is disabled in every case, because its value comes from the date lookup.
    /// </summary>
    private void LockFields()
    {
        if (hdnEditMode.Value == "1")
        {
            txtEffectiveDt.Enabled = false;
            btnSave.Enabled = false;
        }
        else
        {
            txtEffectiveDt.Enabled = true;
            btnSave.Enabled = true;
        }

        if (hdnEditMode.Value == "1")
        {
            drpNewShift.Enabled = false;
            txtEmpRemark.Enabled = false;
        }
        else
        {
            drpNewShift.Enabled = true;
            txtEmpRemark.Enabled = true;
        }

        drpExistingShift.Enabled = false;
    }

    private Boolean ValidateDailyAttenEntry()
    {
        try
        {
            objShift = new Shifts(Convert.ToString(Session["Provider"]));
            // Conversion.Val turns a non-numeric employee code into 0. Any exception, including a
            // date that cannot be parsed, makes this method return false.
            return objShift.ValidateDailyAttenEntry(Convert.ToInt32(Conversion.Val(hdnEmpCode.Value ?? "")), Convert.ToDateTime(txtEffectiveDt.Text));
        }
        catch (Exception ex)
        {
            return false;
        }
    }

    private bool ValidateData()
    {
        // Settings are read again on each save, so the limits checked below use the current stored
        // values rather than the values from page load.
        objUserSetUp = new PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        objUserSetUp.GetAttenSett();
        hdnMaxNoOfShiftChangeReq.Value = objUserSetUp.MaxNoOfShiftChangeReq;
        hdnAllowPastDaysRequest.Value = Convert.ToString(objUserSetUp.AllowPastShiftChangeReq ?? "");
        objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));

        Boolean blnRslt = true;

        // In the emp branch the else-if chain stops at the first failing check, so only one
        // message is shown.
        if (hdnCallFrm.Value == "emp")
        {
            if (txtEffectiveDt.Text.Trim() == string.Empty)
            {
                lblErrMsg.Text = "* Effective date can not be blank.";
                blnRslt = false;
            }
            else if (SpineCommon.GlobalFunctions.ValidateDate(txtEffectiveDt.Text) == false)
            {
                lblErrMsg.Text = "* Effective date should be in dd-MM-yy format.";
                blnRslt = false;
            }
            else if (Convert.ToDateTime(txtEffectiveDt.Text) <= DateTime.Now.Date && hdnAllowPastDaysRequest.Value != "Y")
            {
                lblErrMsg.Text = "* Only future date's entries are allowed.";
                blnRslt = false;
            }
            else if (drpExistingShift.SelectedValue.Trim() == string.Empty)
            {
                lblErrMsg.Text = "* Existing shift can not be blank.";
                blnRslt = false;
            }
            else if (drpNewShift.SelectedValue.Trim() == string.Empty)
            {
                lblErrMsg.Text = "* New shift can not be blank.";
                blnRslt = false;
            }
            else if (drpExistingShift.SelectedValue == drpNewShift.SelectedValue)
            {
                lblErrMsg.Text = "* Existing shift and New shift can not be same.";
                blnRslt = false;
            }
            else if (txtEmpRemark.Text.Trim() == string.Empty)
            {
                lblErrMsg.Text = "* Remark can not be blank.";
                blnRslt = false;
            }
            else if (objWorkFlow.ValidateWorkflowRule(WorkFlowRules.Modules.mdlShiftChange) == false)
            {
                lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator.";
                blnRslt = false;
            }
        }

        // When past requests are allowed, a date on or before today is checked against the last
        // monthly process date. For example, if MonthlyToDate is the last day of the previous
        // month, that day is rejected and the first day of this month passes.
        if (blnRslt == true && hdnAllowPastDaysRequest.Value == "Y")
        {
            string empCd = "";
            if (hdnCallFrm.Value == "hod")
            {
                empCd = hdnEmpCode.Value;
            }
            else
            {
                empCd = Convert.ToString(General.GetCurrentEmp());
            }

            if (Convert.ToDateTime(txtEffectiveDt.Text) <= DateTime.Now.Date)
            {
                objShift = new Shifts(Convert.ToString(Session["Provider"]));
                objShift.GetLastProcessDateForPrvMntShiftChangeRequest(empCd);
                if (objShift.ex == null)
                {
                    if (objShift.MonthlyToDate >= Convert.ToDateTime(txtEffectiveDt.Text))
                    {
                        lblErrMsg.Text = "* Application not allowed as Effective date is less than Process date.";
                        blnRslt = false;
                    }
                }
                else
                {
                    // When the process-date lookup fails, the request is rejected without setting
                    // a message.
                    if (objShift.ex != null)
                    {
                        blnRslt = false;
                    }
                }
            }
        }

        return blnRslt;
    }

    #endregion

    #region Control Events

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("shiftchange"), false);
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            if (ValidateData() == false) { return; }
            byte btDayEntryLockMode = 0;
            objSwipe = new SwipeRequest();
            objSwipe.RequestForShift = true;
            bool bEditMode = false;

            DateTime txtShiftChngDt = Convert.ToDateTime(txtEffectiveDt.Text);
            // Month bounds for the limit count: for an effective date of the 15th in a 30-day
            // month, the start is the 1st, and AddMonths(1) then AddDays(-1) gives the 30th.
            DateTime dtMonthStart = new DateTime(txtShiftChngDt.Year, txtShiftChngDt.Month, 1);
            DateTime dtMonthEnd = dtMonthStart.AddMonths(1).AddDays(-1);
            int NoOfReqExisting = objSwipe.GetMaxNoOfShiftChangeReq(General.GetCurrentEmp(), dtMonthStart, dtMonthEnd, Convert.ToDateTime(txtEffectiveDt.Text));

            if (Convert.ToInt32(Conversion.Val(hdnTransNo.Value ?? "")) > 0)
            { bEditMode = true; }

            // The limit applies only when the maximum is above 0 and the request is new (TransNo
            // 0). For example, with a maximum of 3 and 3 requests already made, the save is
            // refused.
            if (Convert.ToInt32(Conversion.Val(hdnMaxNoOfShiftChangeReq.Value ?? "")) > 0 && bEditMode == false && NoOfReqExisting >= Convert.ToInt32(Conversion.Val(hdnMaxNoOfShiftChangeReq.Value ?? "")))
            {
                lblErrMsg.Text = "* Shift Change Request in current month exceeded. Maximum allowed Request in a month (" + hdnMaxNoOfShiftChangeReq.Value + ")";
                return;
            }

            if (hdnCallFrm.Value == "emp")
            {
                // For employee requests the hidden code is replaced with the session employee, so
                // the lock check and saved record use the logged-in user.
                hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());
            }

            // The request is blocked only when an entry exists for that day and its lock mode is
            // 1.
            if (objSwipe.chkDailyAttenEntry(Convert.ToInt32(hdnEmpCode.Value), Convert.ToDateTime(txtEffectiveDt.Text), ref btDayEntryLockMode) == true)
            {
                if (btDayEntryLockMode == 1)
                {
                    lblErrMsg.Text = "* Can not make shift change request as selected date is locked by admin.";
                    return;
                }
            }

            SqlDataSource objDS = new SqlDataSource();
            if (hdnCallFrm.Value == "emp")
            {
                objSwipe.GetEmpSql(ref objDS, General.GetCurrentEmp(), "History");
            }
            else
            {
                objSwipe.GetEmpSql(ref objDS, Convert.ToInt32(Conversion.Val(hdnEmpCode.Value ?? "")), "History");
            }

            DataTable objTbl = ((DataView)objDS.Select(DataSourceSelectArguments.Empty)).ToTable();

            // The filter matches the values saved below (InOutMode X, request type 2) to find an
            // in-process shift request for the same date. The date is written into the filter as a
            // string in the current culture.
            objTbl.DefaultView.RowFilter = "FromDate='" + Convert.ToDateTime(txtEffectiveDt.Text) + "' AND InOutMode='X' AND ReqType=2 AND AppFlag ='In Process' ";
            if (objTbl.DefaultView.Count > 0)
            {
                lblErrMsg.Text = "* You have already made a request for selected date.";
                return;
            }

            if (hdnCallFrm.Value == "emp")
            {
                SqlDataSource objShiftDS = new SqlDataSource();
                DataTable objShfitTbl = null;
                string ShiftId = "";
                // The existing shift posted back is checked again on the server against the shift
                // actually assigned on the effective date; if no shift is found, ShiftId stays
                // empty and the check fails.
                objSwipe.getShiftDetails(ref objShiftDS, Convert.ToString(General.GetCurrentEmp()), Convert.ToString(txtEffectiveDt.Text), false, 0);
                if (objShiftDS != null)
                {
                    objShfitTbl = ((DataView)objShiftDS.Select(DataSourceSelectArguments.Empty)).ToTable();
                    if (objShfitTbl != null && objShfitTbl.Rows.Count > 0)
                    {
                        ShiftId = Convert.ToString(objShfitTbl.Rows[0]["ShiftId"]);
                    }
                }

                if (ShiftId != drpExistingShift.SelectedValue)
                {
                    lblErrMsg.Text = "* Can not save record, improper Existing shift for selected Effective date.";
                    return;
                }
            }

            // A TransNo of 0 from an empty hidden field marks a new request; a positive value
            // marks the edit case that skips the monthly limit.
            objSwipe.Transno = Convert.ToInt32(Conversion.Val(hdnTransNo.Value ?? ""));

            if (hdnCallFrm.Value == "emp")
            {
                objSwipe.EmpCode = General.GetCurrentEmp();
                objSwipe.App_date = DateTime.Today.Date;
                objSwipe.EmpEmail_WF = Convert.ToString(Session["EmpEmail"]);
                objSwipe.EmpMobile_WF = Convert.ToString(Session["EmpMobile"]);
                objSwipe.EmpTcode_WF = Convert.ToString(Session["EmpTCode"]);
                objSwipe.EmpName_WF = Convert.ToString(Session["EmpName"]);
            }
            objSwipe.FromDate = Convert.ToDateTime(txtEffectiveDt.Text);
            objSwipe.InOutMode = "X";
            objSwipe.InTime = new DateTime(1900, 1, 1, 0, 0, 0);
            objSwipe.OutTime = new DateTime(1900, 1, 1, 0, 0, 0);
            //Remark size max is 255 so if it is more than 255 has to trim
            objSwipe.Remark = (txtEmpRemark.Text.Trim().Length > 255 ? txtEmpRemark.Text.Trim().Substring(0, 255) : txtEmpRemark.Text.Trim());
            objSwipe.Appr_Remark = "";
            objSwipe.AppStatus = "I";
            objSwipe.IsEditable = "Y";
            objSwipe.SwipeReqType = 2;
            objSwipe.ShiftId_curr = Convert.ToInt32(Conversion.Val(drpExistingShift.SelectedValue ?? ""));
            objSwipe.ShiftId_new = Convert.ToInt32(Conversion.Val(drpNewShift.SelectedValue ?? ""));
            objSwipe.IsCallfromMobile = true;
            // Call function to save record
            if (objSwipe.SaveSwipeRequest(false, false) == true)
            {
                hdnNoDetailMsgShow.Value = "N";
                // Because the redirect passes false, the code below still runs, so a recalculation
                // message can still overwrite the label.
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("shiftchange"), false);
            }
            else
            {
                lblErrMsg.Text = "Record not saved or modified";
            }

            // A non-empty recalculation message from the save replaces whatever message was set
            // above.
            if (Convert.ToString(objSwipe.ErrMsgForRecal ?? "") != "")
            {
                lblErrMsg.Text = Convert.ToString(objSwipe.ErrMsgForRecal ?? "");
            }

        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            lblErrMsg.Text = "Record not saved or modified";
        }
    }

    /// <summary>
    /// Finds the chosen id in the hidden lookup list and shows its HTML time text; ids missing from
    /// that list leave the label unchanged.
    /// </summary>
    protected void drpExistingShift_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (drpShiftTimeDisp.Items.FindByValue(drpExistingShift.SelectedValue) != null)
        {
            drpShiftTimeDisp.SelectedValue = drpExistingShift.SelectedValue;
            lblExistingShiftTime.Text = drpShiftTimeDisp.SelectedItem.Text;
        }
    }

    /// <summary>
    /// Only keeps the hidden lookup list in step with the new shift; no label is updated.
    /// </summary>
    protected void drpNewShift_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (drpShiftTimeDisp.Items.FindByValue(drpNewShift.SelectedValue) != null)
        {
            drpShiftTimeDisp.SelectedValue = drpNewShift.SelectedValue;
        }
    }

    protected void txtEffectiveDt_TextChanged(object sender, EventArgs e)
    {
        // The existing shift is reset first, so a failed lookup does not leave the previous date's
        // shift selected.
        hdnExistingShift.Value = "";
        if (drpExistingShift.Items.Count > 0)
        {
            drpExistingShift.SelectedIndex = 0;
        }

        if (txtEffectiveDt.Text.Trim() != string.Empty && SpineCommon.GlobalFunctions.ValidateDate(txtEffectiveDt.Text) == true)
        {
            SqlDataSource objDS = new SqlDataSource();
            DataTable objTbl = null;
            objSwipe = new SwipeRequest(Convert.ToString(Session["Provider"]));

            // The lookup always uses the logged-in employee's code, in both the emp and hod modes.
            objSwipe.getShiftDetails(ref objDS, Convert.ToString(General.GetCurrentEmp()), Convert.ToString(txtEffectiveDt.Text), false, 0);
            if (objDS != null)
            {
                objTbl = ((DataView)objDS.Select(DataSourceSelectArguments.Empty)).ToTable();
                if (objTbl != null && objTbl.Rows.Count > 0)
                {
                    hdnExistingShift.Value = Convert.ToString(objTbl.Rows[0]["ShiftId"]);
                }
            }

            if (Convert.ToString(hdnExistingShift.Value ?? "").Trim() != string.Empty)
            {
                if (drpExistingShift.Items.FindByValue(Convert.ToString(hdnExistingShift.Value ?? "")) != null)
                {
                    drpExistingShift.SelectedValue = Convert.ToString(hdnExistingShift.Value ?? "");
                    //Calling drpExistingShift_SelectedIndexChanged event
                    drpExistingShift_SelectedIndexChanged(null, null);
                }
                else
                {
                    lblErrMsg.Text = "* Shift not allocated for you.";
                }
            }
            else
            {
                lblErrMsg.Text = "* Shift not allocated for you.";
            }
        }
    }

    /// <summary>
    /// Builds the new-shift list from the employee's allowed shifts. The group filter is on only
    /// when the stored setting is "Y". In hod mode the employee code comes from the hidden field,
    /// with 0 when it is empty.
    /// </summary>
    private void FillNewShift(bool IsCalfrmEdit = false)
    {
        try
        {
            objShift = new Shifts(Convert.ToString(Session["Provider"]));
            DataTable objDT;
            int LoEmpNo = General.GetCurrentEmp();
            bool filterShiftGroup = false;
            if (Convert.ToString(hdnShiftFilterAsAttenGroupShift.Value ?? "") == "Y")
            {
                filterShiftGroup = true;
            }
            else
            {
                filterShiftGroup = false;
            }

            if (hdnCallFrm.Value == "hod")
            {
                LoEmpNo = hdnEmpCode.Value == "" ? 0 : Convert.ToInt32(hdnEmpCode.Value);
            }
            objDT = objShift.BindEmployeeWiseShift(LoEmpNo, "Shift Change", IsCalfrmEdit, filterShiftGroup, "");
            drpNewShift.Items.Clear();

            if (objDT != null && objDT.Rows.Count > 0)
            {
                // The expression column joins shiftcode and InOutTime with a space, so each item
                // shows its code and times.
                objDT.Columns.Add("shiftcodeWithTime", typeof(string), "shiftcode + ' ' + InOutTime");
                drpNewShift.DataSource = objDT;
                drpNewShift.DataTextField = "shiftcodeWithTime";
                drpNewShift.DataValueField = "shiftid";
                drpNewShift.DataBind();
                // When no shifts are returned, the list stays empty and has no blank first item.
                drpNewShift.Items.Insert(0, new ListItem("", ""));
            }
        }
        catch (Exception e1)
        {
        }
    }

    #endregion
}
