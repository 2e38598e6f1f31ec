/*
 * Lets an employee apply for a travel request, view a saved one, or, when opened by an approver,
 * approve or reject it. The first load reads the travel desk settings into hidden fields and then
 * either loads a saved request given by the trid query value into disabled controls, or prepares a
 * blank form for the current employee. The employee's travel request group decides which options
 * and sections are shown. Hidden fields carry the request id, owner code, group id, caller and
 * settings across postbacks, because the page object is rebuilt on every request. Saving runs
 * InputValidation, uploads any attachment, fills a TravelRequest from the controls, calls
 * SaveTravelRequest and redirects to the back URL on success.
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
using System.Data.SqlClient;
using Microsoft.VisualBasic;
using SpineCommon;
using SpineWorkFlow;
using SpineExpense;
using SpineHREss;
using HRUserSetup;

public partial class TravelDesk_TREntry : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    /// <summary>
    /// Page instances are created per request, so this field holds nothing from an earlier
    /// postback; each method that uses it first assigns a new TravelRequest.
    /// </summary>
    TravelRequest objTR = null;
    /// <summary>
    /// Folder segment used to build the storage path and the download link for attachments;
    /// UploadFile, HandleAttachment and imgDelFile_Click must all use the same value or they would
    /// point at different places.
    /// </summary>
    string Travel_DocPath = "/TravelDeskFiles/";
    /// <summary>
    /// Used only on the first load; the settings it reads are copied into hidden fields so that
    /// later postbacks can still see them.
    /// </summary>
    PayslipUserSetUp objUserSetUp = null;
    /// <summary>
    /// Set in the non-approver part of InputValidation; the approver part declares its own local of
    /// the same name instead.
    /// </summary>
    WorkFlowRules objWorkFlow = null;

    /// <summary>
    /// Page.Theme can only be set during PreInit; setting it later in the page lifecycle raises an
    /// exception.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {

        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            // Labels keep their text in view state, so both message labels are cleared on every
            // request before any handler writes a new message.
            lblErrMsg.Text = "";
            lblMsg.Text = "";
            if (!IsPostBack)
            {
                // The settings object is built with the session's provider value; each flag is
                // copied into a hidden field because InputValidation and other handlers read the
                // hidden fields on postback.
                objUserSetUp = new PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                objUserSetUp.getTravelDeskSettings();

                hdnDoNotAllowSameCity.Value = objUserSetUp.DoNotAllowSameCity;
                hdnMakeTravelLocationOptional.Value = objUserSetUp.MakeTravelLocationOptional;
                hdnHideReportingDateTime.Value = objUserSetUp.HideReportingDateTime;
                hdnShowTourOnTravelRequest.Value = objUserSetUp.ShowTourOnTravelRequest;

                // A value of Y hides the whole reporting date and time block.
                if (hdnHideReportingDateTime.Value == "Y")
                {
                    divRptDt.Visible = false;
                }

                // A value of Y makes the location required: the label gains an asterisk here, and
                // InputValidation rejects a blank location only under the same value.
                if (Convert.ToString(hdnMakeTravelLocationOptional.Value ?? "") == "Y")
                {
                    lblTLocation.Text = "Travel Location *";
                }

                // Number of past days a journey may start before today; InputValidation turns it
                // into an earliest allowed start date, and an empty value means no limit is
                // checked.
                hdnAllowrequestUpto.Value =objUserSetUp.AllowPastXXDaysTravelRequest;

                // Emptyfill resets every field to today or blank and also clears hdnEmpcode, so
                // the employee code must be set after this call, as the branches below do.
                Emptyfill();
                EnableToDate();
                pnlAprRemark.Visible = false;
                btnSave.Visible = false;
                divTravelID.Visible = false;

                lblTopHeader.Text = "Travel Request ";
                // Default return address; approvers get a different one below, and btnSave_Click
                // and btnCancel_Click both redirect to whatever NavigateUrl holds.
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("travel");

                // A trid value means an existing request is being opened; a value that decodes to
                // 0 skips loading, leaving Save hidden and no group settings applied.
                if (Convert.ToString(Request["trid"] ?? "").Trim() != "")
                {
                    hdnTravelReqID.Value = General.DecodeData(Convert.ToString(Request["trid"]));
                    if (hdnTravelReqID.Value != "0")
                    {
                        lblHeader.Text = "View Details";
                        objTR = new TravelRequest();
                        // The group id comes from the saved request rather than from the
                        // employee's current group, so the options shown follow the group stored
                        // on the request.
                        objTR.FillTravelRequest(Convert.ToInt32(hdnTravelReqID.Value));

                        hdnEmpTvlReqGrpID.Value = Convert.ToString(objTR.TravelRequestGroupId);
                        SettingAsPerTvlReqGroup();

                        divTravelID.Visible = true;
                        lblTravelID.Text = "Request ID - " + hdnTravelReqID.Value;

                        // Must run after SettingAsPerTvlReqGroup, because Callfill selects the
                        // saved category from the list that SettingAsPerTvlReqGroup binds.
                        Callfill();

                        // Callfill's HandleAttachment shows the upload control when no file is
                        // stored; this hides it again, and the details panel is disabled for
                        // viewing.
                        FileUploadAttachment.Visible = false;
                        pnlTravelDetails.Enabled = false;

                    }
                }
                else
                {
                    lblHeader.Text = "Apply";
                    // An id of 0 tells btnSave_Click to treat the save as a new request owned by
                    // the current employee.
                    hdnTravelReqID.Value = "0";
                    // Set after Emptyfill has cleared it; FillTourMaster and the approver checks
                    // read this value.
                    hdnEmpcode.Value = Convert.ToString(General.GetCurrentEmp());
                    btnSave.Visible = true;
                    objTR = new TravelRequest();
                    hdnEmpTvlReqGrpID.Value = objTR.getEmpTravelRequestGroupID(Convert.ToInt32(General.GetCurrentEmp()));

                    SettingAsPerTvlReqGroup();
                    // For saved requests Callfill fills these lists itself, so only the
                    // new-request branch calls this here.
                    FillEmptravelType();

                }

                if (Convert.ToString(Request["clfrm"] ?? "").Trim() != "")
                {
                    hdnCallFrom.Value = General.DecodeData(Convert.ToString(Request["clfrm"] ?? "").Trim());

                    // HOD marks an approver: the decision panel is shown, attachment deletion is
                    // hidden and the back link goes to the approver home page.
                    if (hdnCallFrom.Value == "HOD")
                    {

                        pnlAprRemark.Visible = true;
                        imgDelFile.Visible = false;
                        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData("travel");

                        // Only when req decodes to I, the status btnSave_Click writes for a
                        // request awaiting action, can the approver edit the decision and save;
                        // otherwise the panel stays read-only.
                        if (General.DecodeData(Convert.ToString(Request["req"] ?? "").Trim()) == "I")
                        {
                            pnlAprRemark.Enabled = true;
                            btnSave.Visible = true;
                        }
                        else
                        {
                            pnlAprRemark.Enabled = false;
                        }
                    }
                }

                // Runs after both branches because FillTourMaster depends on hdnEmpcode and on the
                // header text set above.
                if (Convert.ToString(hdnShowTourOnTravelRequest.Value ?? "") == "Y")
                {
                    FillTourMaster();
                }
                else
                {
                    divTourCode.Visible = false;
                }
            }
        }
        catch (Exception Ex)
        {
            // A failure here leaves the page partly set up, with only the exception message shown.
            lblErrMsg.Text = Ex.Message;
        }
    }

    #region Page Methods

    private void Emptyfill()
    {
        try
        {
            // Both journey dates start as today and both day labels show today's weekday name.
            txtFromDt.Text = SpineCommon.GlobalFunctions.FormatDate(DateTime.Now.ToString(), 6);
            // Times are shown on a 24-hour clock, so 2:05 in the afternoon appears as 14:05.
            txtFromTime.Text = Convert.ToDateTime(SpineCommon.GlobalFunctions.FormatTime(DateTime.Now.ToString(), 108)).ToString("HH:mm");
            lblFdays.Text = DateTime.Now.DayOfWeek.ToString();
            lblTdays.Text = DateTime.Now.DayOfWeek.ToString();
            txtRemark.Text = "";
            txtTLocation.Text = "";
            txtToDt.Text = SpineCommon.GlobalFunctions.FormatDate(DateTime.Now.ToString(), 6);
            txtToTime.Text = Convert.ToDateTime(SpineCommon.GlobalFunctions.FormatDate(DateTime.Now.ToString(), 108)).ToString("HH:mm");
            txtTPurpose.Text = "";
            chkIsAccReq.Checked = false;
            chkIsPickReq.Checked = false;
            chkIsDropReq.Checked = false;
            chkIsAdvanceReq.Checked = false;
            chkIsForeignCurrReq.Checked = false;
            txtAdvanceFC.Text = "";
            txtAdvanceRs.Text = "";
            txtFCurrency.Text = "";

            txtReportInDate.Text = "";
            txtReportInTime.Text = "";
            txtReportOutDate.Text = "";
            txtReportOutTime.Text = "";


            txtODFromDate.Text = "";
            txtODToDate.Text = "";
            // Clearing the owner code here is why callers must set hdnEmpcode after calling this
            // method.
            hdnEmpcode.Value = "";

        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    /// <summary>
    /// Returns true only when every check passes. The first two checks, for non-approvers, can each
    /// set false without stopping; the long else-if chain then reports only its first failure; the
    /// approver checks after it run regardless and can overwrite the message, so the label shows
    /// the last failure written. Any exception, such as an unparsable date reaching
    /// Convert.ToDateTime, returns false with the exception message.
    /// </summary>
    private bool InputValidation()
    {
        try
        {
            bool blnResult = true;

            if (hdnCallFrom.Value != "HOD")
            {
                // This comparison runs before the chain below checks the start date, so a blank or
                // unparsable start date throws here and is reported through the catch block.
                if (Convert.ToString(hdnAllowrequestUpto.Value ?? "")!="")
                {
                    DateTime testdatetime ;
                    // The limit is today minus the setting, cut to midnight. With a setting of 7
                    // and a request made at 10:30 on day D, the limit is midnight of D-7: a start
                    // date of D-8 is rejected and D-7 passes, because only a strictly earlier date
                    // fails.
                    hdnDateDiff.Value = Convert.ToString(DateTime.Now.AddDays(-Convert.ToDouble(hdnAllowrequestUpto.Value)));                
                    testdatetime = Convert.ToDateTime(hdnDateDiff.Value);
                    testdatetime = new DateTime(testdatetime.Year, testdatetime.Month, testdatetime.Day, 0, 0, 0);;

                    if (testdatetime > Convert.ToDateTime(txtFromDt.Text))
                    {
                        lblErrMsg.Text = "You can not add Journey Start date before " + SpineCommon.GlobalFunctions.FormatDate(hdnDateDiff.Value, 6);
                        blnResult = false;
                    }

                }

                // Non-approvers cannot submit unless a workflow is defined for the travel request
                // module.
                objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                if (!objWorkFlow.ValidateWorkflowRule(Convert.ToInt32(WorkFlowRules.Modules.TravelRequest)))
                {
                    lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator.";
                    blnResult = false;
                }
            }


            // The fill methods insert a placeholder with value 0 at the top of the category and
            // mode lists, so 0 means nothing was chosen.
            if (drpTCategory.SelectedValue == "0")
            {
                lblErrMsg.Text = "* Travel Category can not be blank.";
                blnResult = false;
            }
            else if (drpTMode.SelectedValue == "0")
            {
                lblErrMsg.Text = "* Travel Mode can not be blank.";
                blnResult = false;
            }
            else if (txtFromDt.Text.Trim() == "")
            {
                lblErrMsg.Text = "* Journey start date can not be blank";
                blnResult = false;
            }
            else if (!General.ValidateDate(txtFromDt.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid journey start date";
                blnResult = false;
            }
            else if (txtToDt.Text.Trim() == "")
            {
                lblErrMsg.Text = "* Journey end date can not be blank";
                blnResult = false;
            }
            else if (!General.ValidateDate(txtToDt.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid journey end date";
                blnResult = false;
            }

            else if (txtFromTime.Text.Trim() != "" && !General.ValidateDate(txtFromTime.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid journey from time";
                blnResult = false;
            }
            else if (txtToTime.Text.Trim() != "" && !General.ValidateDate(txtToTime.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid journey to time";
                blnResult = false;
            }
            else if ((txtFromTime.Text.Trim() != "" && txtToTime.Text.Trim() == "") || (txtFromTime.Text.Trim() == "" && txtToTime.Text.Trim() != ""))
            {
                lblErrMsg.Text = "* Enter journey from time  and to time";
                blnResult = false;
            }
            else if (txtFromTime.Text.Trim() != "" && txtToTime.Text.Trim() != "" && Convert.ToDateTime(txtFromDt.Text + " " + txtFromTime.Text) > Convert.ToDateTime(txtToDt.Text + " " + txtToTime.Text))
            {
                lblErrMsg.Text = "* Journey start date and time should be less than journey end date and time ";
                blnResult = false;
            }
            else if (Convert.ToString(hdnMakeTravelLocationOptional.Value ?? "") == "Y" && txtTLocation.Text.Trim() == "")
            {
                lblErrMsg.Text = "* Travel location can not be blank";
                blnResult = false;
            }
            else if (txtTPurpose.Text.Trim() == "")
            {
                lblErrMsg.Text = "* Travel purpose can not be blank";
                blnResult = false;
            }
            else if (ddlTravelType.SelectedValue == "")
            {
                lblErrMsg.Text = "* Travel purpose can not be blank";
                blnResult = false;
            }
            else if (ddlFromCity.SelectedValue == "")
            {
                lblErrMsg.Text = "* From City can not be blank";
                blnResult = false;
            }
            else if (ddlCity.SelectedValue == "")
            {
                lblErrMsg.Text = "* To City can not be blank";
                blnResult = false;
            }
            else if (hdnDoNotAllowSameCity.Value == "Y" && ddlFromCity.SelectedValue == ddlCity.SelectedValue)
            {
                lblErrMsg.Text = "* From City and To City can not be same";
                blnResult = false;
            }
            else if (txtAdvanceRs.Text.Trim() != "" && (!Information.IsNumeric(txtAdvanceRs.Text.Trim()) || Conversion.Val(txtAdvanceRs.Text.Trim())<0))
            {
                lblErrMsg.Text = "* Invalid currecny amount";
                blnResult = false;
            }
            else if (txtAdvanceFC.Text.Trim() != "" && (!Information.IsNumeric(txtAdvanceFC.Text.Trim()) || Conversion.Val(txtAdvanceFC.Text.Trim())<0))
            {
                lblErrMsg.Text = "* Invalid currecny amount";
                blnResult = false;
            }
            else if (txtFCurrency.Text.Trim() != "" && !General.SpecialChars(txtFCurrency.Text.Trim()))
            {
                lblErrMsg.Text = "* Special characters are not allowed in currency type.";
                blnResult = false;
            }
            else if (txtReportInDate.Text.Trim() != "" && !General.ValidateDate(txtReportInDate.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid report in date";
                blnResult = false;
            }
            else if (txtReportOutDate.Text.Trim() != "" && !General.ValidateDate(txtReportOutDate.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid report out date";
                blnResult = false;
            }

            else if (txtReportInDate.Text.Trim() != "" && (Convert.ToDateTime(txtReportInDate.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim()) || Convert.ToDateTime(txtReportInDate.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim())))
            {
                lblErrMsg.Text = "* Report in date should be in range of journey dates and time";
                blnResult = false;
            }
            else if (txtReportOutDate.Text.Trim() != "" && (Convert.ToDateTime(txtReportOutDate.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim()) || Convert.ToDateTime(txtReportOutDate.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim())))
            {
                lblErrMsg.Text = "* Report out date and time should be in range of journey dates and time ";
                blnResult = false;
            }
            else if (txtReportInTime.Text.Trim() != "" && !General.ValidateDate(txtReportInTime.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid report in time";
                blnResult = false;
            }
            else if (txtReportOutTime.Text.Trim() != "" && !General.ValidateDate(txtReportOutTime.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid report out time";
                blnResult = false;
            }
            else if (txtReportInDate.Text.Trim() != "" && txtReportInTime.Text.Trim() != "" && txtReportOutDate.Text.Trim() != ""
                && txtReportOutTime.Text.Trim() != "" && Convert.ToDateTime(txtReportInDate.Text.Trim() + " " + txtReportInTime.Text.Trim()) > Convert.ToDateTime(txtReportOutDate.Text.Trim() + " " + txtReportOutTime.Text.Trim()))
            {
                lblErrMsg.Text = "* Report in date and time should be less than report out date and time.";
                blnResult = false;
            }
            else if ((txtReportInTime.Text.Trim() != "" || txtReportOutTime.Text.Trim() != "" ) && (txtFromTime.Text.Trim() =="" || txtToTime.Text.Trim()==""))
            {
                lblErrMsg.Text = "* Enter journey from and to time for report in and out time ";
                blnResult = false;
            }
            else if (txtReportInDate.Text.Trim() != "" && txtReportInTime.Text.Trim() != ""
                &&
                (Convert.ToDateTime(txtReportInDate.Text.Trim() + " " + txtReportInTime.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim() + " " + txtFromTime.Text.Trim()) ||
                Convert.ToDateTime(txtReportInDate.Text.Trim() + " " + txtReportInTime.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim() + " " + txtToTime.Text.Trim()))
            )
            {
                lblErrMsg.Text = "* Report in date and time should be in range of journey dates and time";
                blnResult = false;
            }
            else if (txtReportOutDate.Text.Trim() != "" && txtReportOutTime.Text.Trim() != ""
                &&
                (Convert.ToDateTime(txtReportOutDate.Text.Trim() + " " + txtReportOutTime.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim() + " " + txtFromTime.Text.Trim()) ||
                Convert.ToDateTime(txtReportOutDate.Text.Trim() + " " + txtReportOutTime.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim() + " " + txtToTime.Text.Trim()))
            )
            {
                lblErrMsg.Text = "* Report out date and time should be in range of journey dates and time ";
                blnResult = false;
            }
            else if (txtODFromDate.Text.Trim() != "" && !General.ValidateDate(txtODFromDate.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid OD from date ";
                blnResult = false;
            }
            else if (txtODToDate.Text.Trim() != "" && !General.ValidateDate(txtODToDate.Text.Trim()))
            {
                lblErrMsg.Text = "* Invalid OD to date ";
                blnResult = false;
            }
            else if (txtODFromDate.Text.Trim() != "" && txtODToDate.Text.Trim() != "" && Convert.ToDateTime(txtODFromDate.Text.Trim()) > Convert.ToDateTime(txtODToDate.Text.Trim()))
            {
                lblErrMsg.Text = "* OD from date can not be greater than OD to date.";
                blnResult = false;
            }
            else if (txtODFromDate.Text.Trim() != "" && (Convert.ToDateTime(txtODFromDate.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim()) || Convert.ToDateTime(txtODFromDate.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim())))
            {
                lblErrMsg.Text = "* OD from date should be in range of journey dates ";
                blnResult = false;
            }
            else if (txtODToDate.Text.Trim() != "" && (Convert.ToDateTime(txtODToDate.Text.Trim()) < Convert.ToDateTime(txtFromDt.Text.Trim()) || Convert.ToDateTime(txtODToDate.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim())))
            {
                lblErrMsg.Text = "* OD to date should be in range of journey dates ";
                blnResult = false;
            }
            else if (FileUploadAttachment.HasFile)
            {
                System.IO.FileInfo objFile = new System.IO.FileInfo(FileUploadAttachment.FileName);
                if (!General.ValidateUploadFileType(objFile.Extension))
                {
                    lblErrMsg.Text = "* This file format is not allowed for attachment";
                    blnResult = false;
                }
            }

            #region  Approver / Modifier

            // Approver checks run after the chain and can replace any earlier message. They use
            // hdnEmpcode, which Callfill set to the request's owner, and the highest workflow
            // stage for this request; a stage of 0, or an approver check that fails for that
            // stage, blocks the action.
            if (hdnCallFrom.Value == "HOD")
            {
                WorkFlowRules objWorkFlow;
                int intMaxStage;

               objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));
               intMaxStage = objWorkFlow.GetMaxStage(Convert.ToInt32(WorkFlowRules.Modules.TravelRequest), Convert.ToInt32(hdnTravelReqID.Value));

               if (intMaxStage == 0 || !objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(hdnEmpcode.Value), Convert.ToInt32(WorkFlowRules.Modules.TravelRequest), intMaxStage))
                {
                    EmpInfo objEmp = new EmpInfo(Convert.ToString(Session["Provider"]));
                    objEmp.CallFill_EmpInfo(Convert.ToInt32(hdnEmpcode.Value));
                    // The placeholders in the message are replaced with the owner's name and code
                    // loaded by CallFill_EmpInfo.
                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", objEmp.EmpName).Replace("#EmployeeCode", objEmp.EmpTCode);
                    blnResult = false;
                }

                // Rejecting with R requires a remark; approving does not.
                if (cboStatus.SelectedValue == "R" && txtAprRemark.Text.Trim() == "")
                {
                    lblErrMsg.Text = "* Remark can not be blank for rejected item.";
                    blnResult = false;
                }
            }
            #endregion
            
            if (!blnResult)
            {
                // Adds the warning style to the error label only when validation failed.
                lblErrMsg.Attributes.Add("class", "warning");
            }

            return blnResult;

        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
            return false;
        }
    }

    /// <summary>
    /// Order matters: validation first, then the file upload so its stored name can go on the
    /// request, then the tour check, then the request is built and saved. Every failure writes to
    /// lblErrMsg and returns without redirecting.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {

            if (InputValidation())
            {
                String UploadFileName;

                UploadFileName = String.Empty;

                if (FileUploadAttachment.HasFile)
                {
                    // UploadFile fills UploadFileName through the ref parameter; on false it has
                    // already written the error message.
                    if (!UploadFile(ref UploadFileName))
                    {
                        return;
                    }
                }

                objTR = new TravelRequest();

                #region Tour Related checks

                // Val turns the empty placeholder into 0, so the tour check runs only for a new
                // request with a tour chosen; the last flag passed is true when the end time is
                // blank.
                if (Convert.ToInt32(Conversion.Val(ddlTourCode.SelectedValue)) > 0 && Convert.ToInt32(hdnTravelReqID.Value) == 0)
                {
                    string  strErrMsg;
                    strErrMsg = string.Empty;
                    if (!objTR.ValidateTravelreqMode(0, Convert.ToInt32(ddlTourCode.SelectedValue), General.GetCurrentEmp(), Convert.ToDateTime(txtFromDt.Text), Convert.ToDateTime(txtToDt.Text), (txtToTime.Text==""?true:false), ref strErrMsg))
                    {
                        lblErrMsg.Text = strErrMsg;
                        return;
                    }
                }

                #endregion

                objTR.TravelReqId = Convert.ToInt32(hdnTravelReqID.Value);
                // A new request belongs to the current user; an existing one keeps the owner read
                // back from the database, so an approver's save does not change ownership and the
                // self-action check below compares against the real owner.
                if (objTR.TravelReqId == 0)
                {
                    objTR.emp_code = Convert.ToInt32(General.GetCurrentEmp());
                }
                else
                {
                    TravelRequest objSavedTR = new TravelRequest();
                    objSavedTR.FillTravelRequest(objTR.TravelReqId);
                    objTR.emp_code = objSavedTR.emp_code;
                }
                objTR.AppStatus = "I";

                //Travel Request Details

                objTR.FromDate = Convert.ToDateTime(txtFromDt.Text);
                objTR.ToDate = Convert.ToDateTime(txtToDt.Text);
                objTR.FromTime = Convert.ToString(txtFromTime.Text ?? "");
                objTR.ToTime = Convert.ToString(txtToTime.Text ?? "");
                // Location and purpose are HTML-encoded before they are stored.
                objTR.TravelLocation = Server.HtmlEncode(txtTLocation.Text);
                objTR.TravelPurpose = Server.HtmlEncode(txtTPurpose.Text);
                objTR.IsEditable = "Y";
                objTR.Remark = txtRemark.Text;
                objTR.PreferedMode = 0;
                // Val turns an empty or non-numeric group id into 0 instead of throwing.
                objTR.TravelRequestGroupId = Convert.ToInt32(Conversion.Val(hdnEmpTvlReqGrpID.Value));
                objTR.TvlReqTravelCategoryId = Convert.ToInt32(drpTCategory.SelectedValue);
                objTR.TvlReqTravelModeId = Convert.ToInt32(drpTMode.SelectedValue);
                // The accommodation placeholder has value 0, so a request without accommodation
                // stores 0.
                objTR.TvlReqTravelAccoId = Convert.ToInt32(drpTAccomodation.SelectedValue);
                // Value 1 is the mode in which EnableToDate locks the end date to the start date.
                objTR.JourneyMode = Convert.ToByte(rblJourneyMode.SelectedValue);
                if (chkIsAccReq.Checked)
                {
                    objTR.TvlReqIsAccReq = 1;
                }
                else
                {
                    objTR.TvlReqIsAccReq = 0;
                }
                if (chkIsPickReq.Checked)
                {
                    objTR.TvlReqIsPickReq = 1;
                }
                else
                {
                    objTR.TvlReqIsPickReq = 0;
                }
                if (chkIsDropReq.Checked)
                {
                    objTR.TvlReqIsDropReq = 1;
                }
                else
                {
                    objTR.TvlReqIsDropReq = 0;
                }
                if (chkIsAdvanceReq.Checked)
                {
                    objTR.TvlReqIsAdvanceReq = 1;
                }
                else
                {
                    objTR.TvlReqIsAdvanceReq = 0;
                }
                // Amounts are set only when text is present; ShowHideAdvance and
                // ShowHideForeignCurr clear hidden boxes, so amounts for hidden options stay off
                // the request.
                if (txtAdvanceRs.Text.Trim() != "")
                {
                    objTR.AdvanceInRs = Convert.ToDecimal(Conversion.Val(txtAdvanceRs.Text));
                }
                if (txtAdvanceFC.Text.Trim() != "")
                {
                    objTR.AdvanceInForeign = Convert.ToDecimal(Conversion.Val(txtAdvanceFC.Text));
                    // The currency type is stored only together with a foreign amount.
                    objTR.CurrType = txtFCurrency.Text;
                }
                if (txtReportInDate.Text.Trim() != "")
                {
                    // A blank time leaves a trailing space and parses as midnight, which Callfill
                    // turns back into an empty time box.
                    objTR.ReportInDate = Convert.ToDateTime(txtReportInDate.Text + " " + txtReportInTime.Text);
                }
                if (txtReportOutDate.Text.Trim() != "")
                {
                    objTR.ReportOutDate = Convert.ToDateTime(txtReportOutDate.Text + " " + txtReportOutTime.Text);
                }
                if (txtODFromDate.Text.Trim() != "")
                {
                    objTR.ODFromDate = Convert.ToDateTime(txtODFromDate.Text);
                }
                if (txtODToDate.Text.Trim() != "")
                {
                    objTR.ODToDate = Convert.ToDateTime(txtODToDate.Text);
                }
                // UploadFileName is still empty when no file was uploaded in this postback.
                objTR.Attachment = UploadFileName;
                objTR.ReqDate = System.DateTime.Now.Date;
                objTR.ReqTime = SpineCommon.GlobalFunctions.getDateTimeNow();

                // An approver may not act on a request owned by themselves; otherwise the chosen
                // status, remark and the acting employee are recorded.
                if (hdnCallFrom.Value == "HOD")
                {
                    if (objTR.emp_code == Convert.ToInt32(General.GetCurrentEmp()))
                    {
                        lblErrMsg.Text = "You can not take action on your own request.";
                        return;
                    }
                    objTR.AppStatus = cboStatus.SelectedValue;
                    objTR.AdminFeedback = txtAprRemark.Text;

                    objTR.ActualApproverCode = General.GetCurrentEmp();
                }
                // Val maps the empty placeholders of these lists to 0.
                objTR.TravelTypeID = Convert.ToInt32(Conversion.Val(ddlTravelType.SelectedValue));
                objTR.CityID = Convert.ToInt32(Conversion.Val(ddlCity.SelectedValue));
                objTR.FromCityID = Convert.ToInt32(Conversion.Val(ddlFromCity.SelectedValue));
                
                // The tour list's placeholder is an empty item, so no tour selected stores 0.
                if (ddlTourCode.SelectedValue != "")
                {
                    objTR.TourId = Convert.ToInt32(Conversion.Val(ddlTourCode.SelectedValue));
                }
                else
                {
                    objTR.TourId = 0;
                }
                if (objTR.SaveTravelRequest(false, false))
                {
                    // Passing false as the second argument lets the response end normally instead
                    // of aborting the thread.
                    Response.Redirect(btnBack.NavigateUrl, false);
                }
                else
                {
                    // The request's own error text is shown and then cleared; otherwise a generic
                    // message appears.
                    if (Convert.ToString(objTR.ErrMsg).Trim() != "")
                    {
                        lblErrMsg.Text = objTR.ErrMsg;
                        objTR.ErrMsg = "";
                    }
                    else
                    {
                        lblErrMsg.Text = "Record cannot be saved.";
                    }
                }
            }
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    /// <summary>
    /// Applies the employee's travel request group to the form. With no group, or a group with no
    /// categories, Save is disabled. Otherwise each group flag equal to 1 shows its checkbox and
    /// section, and 0 hides them. The dependent visibility methods run at the end so inputs follow
    /// their checkboxes.
    /// </summary>
    private void SettingAsPerTvlReqGroup()
    {
        try
        {
            // Becomes true when any of accommodation, pickup, drop, advance or foreign advance is
            // allowed; the OD section does not count towards it.
            bool blnIsAccOrPickDroporAdvincolved = false;
            objTR = new TravelRequest();

            // A missing group still falls through to the visibility calls below, and since the
            // flag stays false the options container is hidden.
            if (hdnEmpTvlReqGrpID.Value == "0" || hdnEmpTvlReqGrpID.Value.Trim() == "")
            {
                lblErrMsg.Text = "* Travel request group not assigned to employee";
                lblTravelGroup.Text = " No Group Assigned";
                EnableDisableSave();
            }
            else
            {
                objTR.TravelRequestGroupId = Convert.ToInt32(hdnEmpTvlReqGrpID.Value);
                // Loads the group's option flags and name into objTR for the checks below.
                objTR.FillTravelRequestGroupMastDetails();

                if (objTR.TvlReqGrpMastIsAccReq == 1)
                {
                    chkIsAccReq.Visible = true;
                    divAcco.Visible = true;
                    blnIsAccOrPickDroporAdvincolved = true;
                }
                else
                {
                    chkIsAccReq.Visible = false;
                    divAcco.Visible = false;
                }
                if (objTR.TvlReqGrpMastIsPickReq == 1)
                {
                    chkIsPickReq.Visible = true;
                    divpickup.Visible = true;
                    blnIsAccOrPickDroporAdvincolved = true;
                }
                else
                {
                    chkIsPickReq.Visible = false;
                    divpickup.Visible = false;
                }
                if (objTR.TvlReqGrpMastIsDropReq == 1)
                {
                    chkIsDropReq.Visible = true;
                    divDrop.Visible = true;
                    blnIsAccOrPickDroporAdvincolved = true;
                }
                else
                {
                    chkIsDropReq.Visible = false;
                    divDrop.Visible = false;
                }
                if (objTR.TvlReqGrpMastIsAdvanceReq == 1)
                {
                    chkIsAdvanceReq.Visible = true;
                    txtAdvanceRs.Visible = true;
                    lblAmtRs.Visible = true;
                    divAdinRs.Visible = true;
                    blnIsAccOrPickDroporAdvincolved = true;
                }
                else
                {
                    chkIsAdvanceReq.Visible = false;
                    txtAdvanceRs.Visible = false;
                    lblAmtRs.Visible = false;
                    divAdinRs.Visible = false;
                }
                if (objTR.TvlReqGrpMastIsAdvInForeign == 1)
                {
                    chkIsForeignCurrReq.Visible = true;
                    txtAdvanceFC.Visible = true;
                    txtFCurrency.Visible = true;
                    divAdinFor.Visible = true;
                    blnIsAccOrPickDroporAdvincolved = true;
                }
                else
                {
                    chkIsForeignCurrReq.Visible = false;
                    txtAdvanceFC.Visible = false;
                    txtFCurrency.Visible = false;
                    divAdinFor.Visible = false;
                }
                if (objTR.TvlReqGrpMastIsODMarkReq == 1)
                {
                    divOD.Visible = true;
                }
                else
                {
                    divOD.Visible = false;
                }
                lblTravelGroup.Text = objTR.TravelRequestGroupName;
                FillEmpTravelCategory();
                if (drpTCategory.Items.Count == 0)
                {
                    lblErrMsg.Text = "* Travel category not assigned to group/employee ";
                    EnableDisableSave();
                }
            }

            // The options container appears only when at least one of the five options is allowed.
            if (!blnIsAccOrPickDroporAdvincolved)
            {
                divTravelOptions.Visible = false;
            }
            else
            {
                divTravelOptions.Visible = true;
            }


            // Recomputed here because the section visibility just changed and the advance and
            // foreign inputs depend on their checkbox being visible.
            EnableToDate();
            ShowHideAccomodation();
            ShowHideAdvance();
            ShowHideForeignCurr();

            // Starts with no attachment, which shows the upload control; Callfill later calls
            // HandleAttachment again with the stored file name.
            HandleAttachment("");
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    private void FillEmpTravelCategory()
    {
        try
        {

            objTR = new TravelRequest();

            // Categories are limited to those assigned to the employee's group.
            drpTCategory.DataSource = objTR.GetEmpTravelCategories(Convert.ToInt32(hdnEmpTvlReqGrpID.Value));
            drpTCategory.DataTextField = "TravelCategoryName";
            drpTCategory.DataValueField = "TravelCategoryId";
            drpTCategory.DataBind();
            // The placeholder at index 0 has value 0, which InputValidation treats as no category
            // chosen.
            drpTCategory.Items.Insert(0, new ListItem("", "0"));

        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    protected void txtFromDt_TextChanged(object sender, EventArgs e)
    {
        try
        {
            lblFdays.Text = Convert.ToString(Convert.ToDateTime(txtFromDt.Text).DayOfWeek);
            // Changing the start date also resets the end date to the same day; an unparsable date
            // lands in the catch and blanks both day labels.
            txtToDt.Text = txtFromDt.Text;
            lblTdays.Text = Convert.ToString(Convert.ToDateTime(txtToDt.Text).DayOfWeek);
        }
        catch (Exception)
        {
            lblErrMsg.Text = "* Invalid journey start date.";
            lblFdays.Text = "";
            lblTdays.Text = "";
        }
    }
    protected void txtToDt_TextChanged(object sender, EventArgs e)
    {
        try
        {
            // Day labels show the weekday name, for example Monday.
            lblTdays.Text = Convert.ToString(Convert.ToDateTime(txtToDt.Text).DayOfWeek);
        }
        catch (Exception)
        {
            lblErrMsg.Text = "* Invalid journey end date.";
            lblTdays.Text = "";
        }
    }
    protected void rblJourneyMode_SelectedIndexChanged(object sender, EventArgs e)
    {
        EnableToDate();
    }
    private void EnableToDate()
    {
        try
        {
            // Value 1 locks the end date to the start date by copying it at the moment of the
            // call; txtFromDt_TextChanged keeps them equal after later start date changes.
            if (rblJourneyMode.SelectedValue == "1")
            {
                txtToDt.Enabled = false;
                txtToDt.Text = txtFromDt.Text;
            }
            else
            {
                txtToDt.Enabled = true;
            }
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }
    protected void drpTCategory_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Mode and accommodation choices depend on the category, so both lists are rebuilt
        // whenever it changes.
        FillTravelMode_Acco();
    }

    private void FillTravelMode_Acco()
    {
        try
        {
            if (drpTCategory.Items.Count > 0)
            {
                // A local instance shadows the page field here, so this method leaves objTR
                // untouched.
                TravelRequest objTR = new TravelRequest();

                // Modes are filtered by both the group and the selected category; the placeholder
                // category 0 is passed through as is.
                drpTMode.DataSource = objTR.GetEmpTravelMode(Convert.ToInt32(hdnEmpTvlReqGrpID.Value), Convert.ToInt32(drpTCategory.SelectedValue));
                drpTMode.DataTextField = "TravelModeName";
                drpTMode.DataValueField = "TravelModeId";
                drpTMode.DataBind();
                drpTMode.Items.Insert(0, new ListItem("", "0"));
                if (drpTMode.Items.Count == 0)
                {
                    lblErrMsg.Text = "* Travel mode not asigned to group/employee";
                    EnableDisableSave();
                }
                else
                {
                    btnSave.Enabled = true;
                }


                // Accommodations use the same group and category filter, with a placeholder of
                // value 0 at the top.
                drpTAccomodation.DataSource = objTR.GetEmpTravelAccomodation(Convert.ToInt32(hdnEmpTvlReqGrpID.Value), Convert.ToInt32(drpTCategory.SelectedValue));
                drpTAccomodation.DataTextField = "TravelAccoName";
                drpTAccomodation.DataValueField = "TravelAccoId";
                drpTAccomodation.DataBind();
                drpTAccomodation.Items.Insert(0, new ListItem("", "0"));
            }
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;

        }
    }


    /// <summary>
    /// Only disables Save; it is called wherever a missing group, category, mode or accommodation
    /// means the request cannot be saved.
    /// </summary>
    protected void EnableDisableSave()
    {
        btnSave.Enabled = false;

    }
    protected void chkIsAccReq_CheckedChanged(object sender, EventArgs e)
    {
        ShowHideAccomodation();
    }

    private void ShowHideAccomodation()
    {
        try
        {
            // The accommodation list follows the checkbox on every call, regardless of whether the
            // checkbox itself is visible.
            if (chkIsAccReq.Checked)
            {
                drpTAccomodation.Visible = true;
            }
            else
            {
                drpTAccomodation.Visible = false;
            }
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }


    /// <summary>
    /// Stores the uploaded file under a generated name and returns that name through the ref
    /// parameter. Spaces are removed from the original name and it is prefixed with a day, month,
    /// year and 12-hour time stamp and the session's EmpTCode, giving a name such as
    /// stamp_code_report1.pdf. Returns false with a message when validation fails or an exception
    /// occurs.
    /// </summary>
    private bool UploadFile(ref string UploadFileName)
    {
        try
        {

            string strFileName = "";
            string strFilePath = "";

            strFileName = Convert.ToString(FileUploadAttachment.FileName ?? "");
            strFileName = strFileName.Replace(" ", "");
            

            System.IO.FileInfo info = new System.IO.FileInfo(strFileName);

            strFilePath = string.Format("{0:ddMMyyyyhhmmss}", DateTime.Now) + "_" + Convert.ToString(Session["EmpTCode"])+ "_"+strFileName;

            strFilePath = strFilePath.Trim(); 

            //Valiate input
            string strErrMsg;

            strErrMsg = String.Empty;

            // These limits are checked by ValidateUploadDocument against both the uploaded file
            // and the generated name.
            DocOption objDocOption = new DocOption();
            objDocOption.DocSize = DocOption.Size.Doc;
            objDocOption.DocExtensions = General.DocExtensions1;
            objDocOption.DocLength = 100;

            if (!General.ValidateUploadDocument(FileUploadAttachment, strFilePath, objDocOption, ref strErrMsg))
            {
                lblErrMsg.Text = strErrMsg;
                return false;
            }
            //Save input
            if (!General.SaveFile_CreateDir(FileUploadAttachment, General.GetUserDataPath(Travel_DocPath, strFilePath), ref strErrMsg))
            {
                lblErrMsg.Text = strErrMsg;
            }

            // The generated name, not the user's original file name, is what gets stored on the
            // request.
            UploadFileName = strFilePath;

            return true;
        }

        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
            return false;
        }
    }
    protected void chkIsAdvanceReq_CheckedChanged(object sender, EventArgs e)
    {
        ShowHideAdvance();
    }
    private void ShowHideAdvance()
    {

        // The amount box shows only when the group allows advances and the box is checked;
        // otherwise it is hidden and emptied, so btnSave_Click does not save an amount.
        if (chkIsAdvanceReq.Visible && chkIsAdvanceReq.Checked)
        {
            txtAdvanceRs.Visible = true;
            lblAmtRs.Visible = true;
            divtxtAdv.Visible = true;
        }
        else
        {
            txtAdvanceRs.Visible = false;
            lblAmtRs.Visible = false;
            divtxtAdv.Visible = false;
            txtAdvanceRs.Text = "";
        }
    }

    private void ShowHideForeignCurr()
    {
        // Foreign amount and currency type behave the same way, and both are emptied when hidden.
        if (chkIsForeignCurrReq.Visible && chkIsForeignCurrReq.Checked)
        {
            txtAdvanceFC.Visible = true;
            txtFCurrency.Visible = true;
        }
        else
        {
            txtAdvanceFC.Visible = false;
            txtFCurrency.Visible = false;
            txtAdvanceFC.Text = "";
            txtFCurrency.Text = "";
        }
    }

    protected void txtODFromDate_TextChanged(object sender, EventArgs e)
    {
        try
        {
            // The OD end date defaults to the start date whenever the start date changes.
            txtODToDate.Text = txtODFromDate.Text;
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }
    protected void chkIsForeignCurrReq_CheckedChanged(object sender, EventArgs e)
    {
        ShowHideForeignCurr();
    }
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        // This overload ends the response as part of the redirect.
        Response.Redirect(btnBack.NavigateUrl);
    }

    #endregion

    #region Call Fill     

    /// <summary>
    /// Loads a saved request into the controls. The city and travel type lists are bound first so
    /// their SelectedValue assignments find matching items, because setting SelectedValue to a
    /// value missing from a bound list throws. Saved category, mode and accommodation values that
    /// are no longer in the allowed lists are shown alone, locked, and Save is disabled. Failures
    /// store the exception and send the user to the error page.
    /// </summary>
    private void Callfill()
    {
        try
        {

            FillEmptravelType();
            objTR = new TravelRequest();
            objTR.FillTravelRequest(Convert.ToInt32(hdnTravelReqID.Value));
            //Travel Request Details 

            hdnEmpcode.Value = Convert.ToString(objTR.emp_code);
            txtFromDt.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.FromDate, 6);
            txtToDt.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.ToDate, 6);
            lblFdays.Text = Convert.ToString(objTR.FromDate.DayOfWeek);
            lblTdays.Text = Convert.ToString(objTR.ToDate.DayOfWeek);
            txtFromTime.Text = Convert.ToString(objTR.FromTime ?? "");
            txtToTime.Text = Convert.ToString(objTR.ToTime ?? "");
            // Stored times are shown as HH:mm when they parse; a value that parses as 9:05 in the
            // evening shows as 21:05, and an unparsable one is left as stored.
            if (txtFromTime.Text.Trim() != "" && General.ValidateDate(txtFromTime.Text.Trim()))
            {
                txtFromTime.Text = Convert.ToDateTime(txtFromTime.Text.Trim()).ToString("HH:mm");
            }
            if (txtToTime.Text.Trim() != "" && General.ValidateDate(txtToTime.Text.Trim()))
            {
                txtToTime.Text = Convert.ToDateTime(txtToTime.Text.Trim()).ToString("HH:mm");
            }

            ddlTravelType.SelectedValue =Convert.ToString(objTR.TravelTypeID);
            ddlCity.SelectedValue = Convert.ToString(objTR.CityID);
            ddlFromCity.SelectedValue = Convert.ToString(objTR.FromCityID);

            txtTLocation.Text = Convert.ToString(objTR.TravelLocation ?? "");
            txtTPurpose.Text = Convert.ToString(objTR.TravelPurpose ?? "");
            txtRemark.Text = Convert.ToString(objTR.Remark ?? "");
            // A decided request shows its status and feedback in a read-only panel; Page_Load can
            // later enable it for an approver only when req decodes to I.
            if (objTR.AppStatus == "A" || objTR.AppStatus == "R")
            {
                pnlAprRemark.Visible = true;
                pnlAprRemark.Enabled = false;
                cboStatus.SelectedValue = objTR.AppStatus;
                txtAprRemark.Text = Convert.ToString(objTR.AdminFeedback ?? "");
            }

            // The saved tour is selected only when tours are shown and the request has one;
            // otherwise the tour row is hidden.
            if (Convert.ToInt32(Conversion.Val(Convert.ToString(objTR.TourId))) > 0 && Convert.ToString(hdnShowTourOnTravelRequest.Value ?? "") == "Y")
            {
                ddlTourCode.SelectedValue = Convert.ToString(objTR.TourId);
            }
            else    
            {
                divTourCode.Visible = false;
            }
            objTR.TravelCategoryId = objTR.TvlReqTravelCategoryId;
            objTR.FillTravelCategoryDetails();
            // ListItem equality compares both text and value, so the saved category counts as
            // available only when its current name and id both match an item.
            if (drpTCategory.Items.Contains(new ListItem(objTR.TravelCategoryName, (objTR.TvlReqTravelCategoryId).ToString())))
            {
                drpTCategory.SelectedValue = objTR.TvlReqTravelCategoryId.ToString();
            }
            else
            {
                // An unavailable category replaces the list with just that item, or a blank one
                // for id 0, so the request can still be viewed while Save stays disabled.
                drpTCategory.Items.Clear();
                if (objTR.TvlReqTravelCategoryId.ToString() == "0")
                {
                    drpTCategory.Items.Add("");
                }
                else
                {
                    drpTCategory.Items.Add(new ListItem(objTR.TravelCategoryName, (objTR.TvlReqTravelCategoryId).ToString()));
                }
                drpTCategory.Enabled = false;
                EnableDisableSave();
            }
            objTR.TravelModeId = objTR.TvlReqTravelModeId;
            objTR.FillTravelModeMastDetails();
            // The mode list is rebuilt only after the category is selected, since the modes depend
            // on it.
            FillTravelMode_Acco();
            if (drpTMode.Items.Contains(new ListItem(objTR.TravelModeName, (objTR.TvlReqTravelModeId).ToString())))
            {
                drpTMode.SelectedValue = objTR.TvlReqTravelModeId.ToString();
            }
            else
            {
                drpTMode.Items.Clear();
                if (objTR.TvlReqTravelModeId.ToString() == "0")
                {
                    drpTMode.Items.Add("");
                }
                else
                {
                    drpTMode.Items.Add(new ListItem(objTR.TravelModeName, (objTR.TvlReqTravelModeId).ToString()));
                }
                drpTMode.Enabled = false;
                EnableDisableSave();
            }
            // Accommodation id 0 means none was chosen, so the list stays on its placeholder.
            if (objTR.TvlReqTravelAccoId != 0)
            {
                objTR.TravelAccoId = objTR.TvlReqTravelAccoId;
                objTR.FillTravelAccoMastDetails();

                if (drpTAccomodation.Items.Contains(new ListItem(objTR.TravelAccoName, (objTR.TvlReqTravelAccoId).ToString())))
                {
                    drpTAccomodation.SelectedValue = objTR.TvlReqTravelAccoId.ToString();
                }
                else
                {
                    drpTAccomodation.Items.Clear();
                    if (objTR.TvlReqTravelAccoId.ToString() == "0")
                    {
                        drpTAccomodation.Items.Add("");
                    }
                    else
                    {
                        drpTAccomodation.Items.Add(new ListItem(objTR.TravelAccoName, (objTR.TvlReqTravelAccoId).ToString()));
                    }
                    drpTAccomodation.Enabled = false;
                    EnableDisableSave();
                }
            }
            rblJourneyMode.SelectedValue = objTR.JourneyMode.ToString();
            if (objTR.TvlReqIsAccReq == 1)
            {
                chkIsAccReq.Checked = true;
            }
            else
            {
                chkIsAccReq.Checked = false;
            }
            if (objTR.TvlReqIsPickReq == 1)
            {
                chkIsPickReq.Checked = true;
            }
            else
            {
                chkIsPickReq.Checked = false;
            }
            if (objTR.TvlReqIsDropReq == 1)
            {
                chkIsDropReq.Checked = true;
            }
            else
            {
                chkIsDropReq.Checked = false;
            }
            if (objTR.TvlReqIsAdvanceReq == 1)
            {
                chkIsAdvanceReq.Checked = true;
            }
            else
            {
                chkIsAdvanceReq.Checked = false;
            }
            // Amounts are shown with two decimals, so 1500 appears as 1500.00.
            if (objTR.AdvanceInRs != 0)
            {
                txtAdvanceRs.Text = string.Format("{0:0.00}", Conversion.Val(objTR.AdvanceInRs.ToString()));
            }
            if (objTR.AdvanceInForeign != 0)
            {
                // The foreign checkbox is set from a non-zero amount, since no separate flag is
                // read for it.
                chkIsForeignCurrReq.Checked = true;
                txtAdvanceFC.Text = string.Format("{0:0.00}", Conversion.Val(objTR.AdvanceInForeign.ToString()));
                txtFCurrency.Text = objTR.CurrType;
            }
            if (objTR.ReportInDate != null)
            {
                txtReportInDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.ReportInDate.ToString(), 6);
                txtReportInTime.Text = Convert.ToDateTime(objTR.ReportInDate.ToString() ?? "").ToString("HH:mm");
                // A midnight time is shown as blank, matching how btnSave_Click stores a report
                // date entered without a time.
                if (txtReportInTime.Text == "00:00") txtReportInTime.Text = "";
            }
            if (objTR.ReportOutDate != null)
            {
                txtReportOutDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.ReportOutDate.ToString(), 6);
                txtReportOutTime.Text = Convert.ToDateTime(objTR.ReportOutDate.ToString() ?? "").ToString("HH:mm");
                if (txtReportOutTime.Text == "00:00") txtReportOutTime.Text = "";
            }
            if (objTR.ODFromDate != null)
            {
                txtODFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.ODFromDate.ToString(), 6);
            }
            if (objTR.ODToDate != null)
            {
                txtODToDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTR.ODToDate.ToString(), 6);
            }

            // The stored file name is kept in a hidden field so imgDelFile_Click can find it on a
            // later postback.
            hdnUploadedFile.Value = Convert.ToString(objTR.Attachment ?? "");
            HandleAttachment(hdnUploadedFile.Value);


            // Run after the checkboxes are set from the record; EnableToDate comes last so a
            // locked end date equals the loaded start date.
            ShowHideAccomodation();
            ShowHideAdvance();
            ShowHideForeignCurr();
            EnableToDate();

        }
        catch (Exception Ex)
        {

            // Unlike most methods here, a failure while loading leaves the page: the exception is
            // kept in the shared field and the user goes to the error page.
            SpineCommon.GlobalFunctions.gException = Ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    /// <summary>
    /// Starts with all three attachment controls hidden, then shows the upload control when there
    /// is no file, or the download link and delete image when there is one. The link opens in a new
    /// window, and approvers never see the delete image.
    /// </summary>
    private void HandleAttachment(string AttchFile)
    {
        try
        {
            FileUploadAttachment.Visible = false;
            lnkAttachment.Visible = false;
            imgDelFile.Visible = false;
            if (AttchFile.Trim() == "")
            {
                FileUploadAttachment.Visible = true;
            }


            else
            {
                lnkAttachment.Visible = true;
                imgDelFile.Visible = true;
                lnkAttachment.Target = "_blank";
                lnkAttachment.NavigateUrl = General.GetDownloadURL(Travel_DocPath, AttchFile, "", "~/", true);

            }

            if (hdnCallFrom.Value == "HOD")
            {
                imgDelFile.Visible = false;
            }
        }

        catch (Exception Ex)
        {

            SpineCommon.GlobalFunctions.gException = Ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    /// <summary>
    /// Does nothing when no file is recorded. When the file exists, the request's attachment is
    /// cleared in the database first and the file is removed only after that succeeds; when the
    /// file is missing, only the form is reset and the stored record is left as it is. Any
    /// exception shows a generic message.
    /// </summary>
    protected void imgDelFile_Click(object sender, System.Web.UI.ImageClickEventArgs e)
    {
        try
        {
            if (hdnUploadedFile.Value.Trim() != "")
            {
                if (General.CheckFileExists(General.GetUserDataPath(Travel_DocPath, hdnUploadedFile.Value)))
                {
                    objTR = new TravelRequest();
                    if (objTR.DeleteTravelRequestAttachment(Convert.ToInt32(hdnTravelReqID.Value)))
                    {
                        General.DeleteFile(General.GetUserDataPath(Travel_DocPath, hdnUploadedFile.Value));
                        hdnUploadedFile.Value = "";
                        HandleAttachment(hdnUploadedFile.Value);
                    }
                    else
                    {
                        lblErrMsg.Text = "File can not be deleted.";
                    }
                }
                else
                {
                    lblErrMsg.Text = "File not available to delete";
                    hdnUploadedFile.Value = "";
                    HandleAttachment(hdnUploadedFile.Value);
                }
            }
        }
        catch (Exception)
        {
            lblErrMsg.Text = "File not deleted";
        }
    }                

       /// <summary>
       /// Binds the travel type list and both city lists, each with an empty-valued placeholder at
       /// index 0 that InputValidation treats as not chosen. Errors are rethrown to the caller:
       /// Page_Load shows them in the label and Callfill sends the user to the error page.
       /// </summary>
       protected void FillEmptravelType()
    {
        try
        {
            SpineExpense.ExpenseEntry objExpENT = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            SqlDataSource SqlDataSource1 = new SqlDataSource();
            objExpENT.GetTravelTypeMasterList(ref SqlDataSource1);
            ddlTravelType.DataSource = SqlDataSource1;
            ddlTravelType.DataTextField = "TravelType";
            ddlTravelType.DataValueField = "TravelTypeID";
            ddlTravelType.DataBind();
            ddlTravelType.Items.Insert(0, new ListItem("", ""));

            // One city DataSet is bound to both the to and from city lists, so they offer the same
            // choices.
            DataSet ds = new DataSet();
            ds = objExpENT.GetMobExpenseCityList();
            ddlCity.DataSource = ds;
            ddlCity.DataTextField = "CityName";
            ddlCity.DataValueField = "CityID";
            ddlCity.DataBind();
            ddlCity.Items.Insert(0, new ListItem("", ""));

            ddlFromCity.DataSource = ds;
            ddlFromCity.DataTextField = "CityName";
            ddlFromCity.DataValueField = "CityID";
            ddlFromCity.DataBind();
            ddlFromCity.Items.Insert(0, new ListItem("", ""));
        }
        catch
        {
            throw;
        }
    }

        /// <summary>
        /// Fills the tour list for the employee in hdnEmpcode, doing nothing unless that code is
        /// positive. The header text Apply, set by Page_Load for new requests, selects the empty
        /// last argument; any other header passes MobCall, so changing the header wording changes
        /// this query.
        /// </summary>
        private void  FillTourMaster()
        {
            try
            {
                int  intFilteredRecCount = 0;

                if (Convert.ToInt32(Conversion.Val(hdnEmpcode.Value ?? "")) > 0)
                {
                 
                    if(Convert.ToString(lblHeader.Text ?? "")== "Apply")
                    {
                        SpineHREss.SearchData.ShowTourMode(ref intFilteredRecCount, ref SqlDataSource2, Convert.ToInt32(Conversion.Val(hdnEmpcode.Value ?? "")), Convert.ToString(Session["Provider"]), false, "");
                    }
                    else
                    {
                        SpineHREss.SearchData.ShowTourMode(ref intFilteredRecCount, ref SqlDataSource2, Convert.ToInt32(Conversion.Val(hdnEmpcode.Value ?? "")), Convert.ToString(Session["Provider"]), false, "MobCall");
                    }


                    System.Web.UI.DataSourceSelectArguments args = new System.Web.UI.DataSourceSelectArguments();

                    // The cast relies on the data source returning a DataView, which SqlDataSource
                    // does in its default DataSet mode.
                    System.Data.DataView view = (System.Data.DataView)SqlDataSource2.Select(args);

                    System.Data.DataTable dt = view.ToTable();
                    if (dt != null && dt.Rows.Count > 0)
                    {
                        // Display text is the tour code followed by its from and to dates, for
                        // example T12 (start To end), with dates formatted by the shared
                        // FormatDate helper.
                        dt.Columns.Add("TourName");
                        for (int i = 0; i < dt.Rows.Count; i++)
                        {
                            dt.Rows[i]["TourName"] = Convert.ToString(dt.Rows[i]["Tour Code"] + " (" + SpineCommon.GlobalFunctions.FormatDate(Convert.ToDateTime(dt.Rows[i]["From Date"]), 6) + " To " + SpineCommon.GlobalFunctions.FormatDate(Convert.ToDateTime(dt.Rows[i]["To Date"]), 6 ) + ")");
                        }
                        ddlTourCode.DataSource = dt;
                        ddlTourCode.DataTextField = "TourName";
                        ddlTourCode.DataValueField = "TourId";
                        ddlTourCode.DataBind();
                        // The empty placeholder at index 0 is what btnSave_Click turns into tour
                        // id 0 through Val; with no rows the list is not bound at all.
                        ddlTourCode.Items.Insert(0, "");
                    }
                }
            }
            catch
            {
                throw;
            }
        }


    #endregion
}
