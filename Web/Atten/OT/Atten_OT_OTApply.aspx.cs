/*
 * Serves the mobile page where an employee applies for overtime, with an optional CO+ share, on a
 * past date. The first load checks approvers, reads the OT and CO+ settings into hidden fields and
 * resets the form, and those hidden fields carry the settings through every later postback.
 * Choosing a date loads that day's attendance row, derives the actual In, Out and total hours into
 * labels, and copies them into editable boxes. Saving copies the hidden total back, runs
 * validateData (which calls ValidOTHrs and ValidCOHrs), refuses locked days and existing requests,
 * then fills an OT object and saves it. An optional attachment is stored under a timestamped,
 * employee-tagged name and shown through ShowDocLink.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineAttendance;

using VBMicrosoft = Microsoft.VisualBasic;
using SpineCommon;
using SelmeZo;
using System.Web.Services;
using SpineWorkFlow;
using System.Text;

public partial class Atten_OT_OTApply : System.Web.UI.Page
{

    /// <summary>
    /// Business objects are created fresh wherever they are needed. As page fields they last for
    /// one request only, so nothing held in them survives a postback.
    /// </summary>
    OT objOT = null;
    WorkFlowRules objWorkFlow = null;

    /// <summary>
    /// Column positions for the attendance grid. Of these, only cG2emp_code is read on this page,
    /// and it is used as a row index with value 0, so every lookup in txtForDate_TextChanged reads
    /// the first row.
    /// </summary>
    private const int cG2emp_code = 0;
    private const int cG2Dt = 1;
    private const int cG2ShiftId = 2;
    private const int cG2ShiftCode = 3;
    private const int cG2ShiftInTime = 4;
    private const int cG2ShiftOutTime = 5;
    private const int cG2InTime = 6;
    private const int cG2OutTime = 7;
    private const int cG2TotHrs = 8;
    private const int cG2InOtHrs = 9;
    private const int cG2OutOtHrs = 10;
    private const int cG2OtHrs = 11;
    private const int cG2DAType1 = 12;
    private const int cG2Portion = 13;
    private const int cG2DAType2 = 14;
    private const int cG2UDAType1 = 15;
    private const int cG2UDAType2 = 16;
    private const int cOtApprov = 17;
    private const int cInOtApprov = 18;
    private const int cOutOTApprov = 19;
    private const int cOTType = 20;
    private const int cMinOTHrs = 21;
    private const int cMaxOTHrs = 22;
    private const int cMinInOTHrs = 23;
    private const int cMinOutOTHrs = 24;
    private const int cIncludeinOT = 25;
    private const int cG2LateHours = 26;

    /// <summary>
    /// Virtual folder for OT attachments. General.GetUserDataPath combines it with the stored file
    /// name for the existence check, saving and deletion, and ShowDocLink puts it in the download
    /// path.
    /// </summary>
    string Attendance_DocPath = "/OTDOC/";

    #region Page Events

    protected void Page_Load(object sender, EventArgs e)
    {
        SelmeZo.SelmeZo objessdata;

        // Set on every request, before the postback test, because every handler reads the current
        // employee code from this hidden field.
        hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());
        if (!IsPostBack)
        {
            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/EmpReqHome.aspx?cl=" + General.EncodeData("ot");
            objessdata = new SelmeZo.SelmeZo();
            objessdata.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));
            objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));
            // When this first approver check fails, only the message is set: the form is left
            // unfilled and no control is disabled.
            Boolean blnValide = objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(hdnEmpCode.Value), Convert.ToInt32(WorkFlowRules.Modules.cOtApprov), 1);
            if (!blnValide)
            {
                lblErrMsg.Text = "Approvers are not properly defined for you, Contact your administrator.";
            }
            else
            {
                // Order matters here. FillOTAsCOSetting must run before the caption lines below,
                // which read hdnNomenclatureOT, and before the attachment row check, which reads
                // hdnAttachOTDOC.
                emptyFill();
                LockControls(false);
                hdnReqId.Value = "0";
                txtForDate.Enabled = true;
                btnReset.Visible = true;
                FillOTCategory();
                ClearlblMsg();
                FillOTAsCOSetting();

                // Captions are built from the configured OT term; with the term "Extra", for
                // example, this one reads "In Extra Hrs".
                lblInOTHours.Text = "In " + hdnNomenclatureOT.Value + " Hrs";
                lblOutOTHours.Text = "Out " + hdnNomenclatureOT.Value + " Hrs";
                lblTotalOTHours.Text = "Total " + hdnNomenclatureOT.Value + " Hrs";
                chkTotalOTAsCO.Text = "Consider Total " + hdnNomenclatureOT.Value + " as CO";
                lblOTCategory.Text = hdnNomenclatureOT.Value + " Category *";
                // Replace changes every occurrence of "OT" in the header text to the configured
                // term.
                lblTopHeader.Text = lblTopHeader.Text.Replace("OT", hdnNomenclatureOT.Value);

                trAtchDoc.Visible = false;
                if (hdnAttachOTDOC.Value == "Y")
                {
                    trAtchDoc.Visible = true;
                }

                // A second workflow check. Unlike the first one, failing it also disables Save and
                // Reset, so no request can be sent.
                blnValide = objWorkFlow.ValidateWorkflow(WorkFlowRules.Modules.cOtApprov, Convert.ToInt32(hdnEmpCode.Value));
                if (!blnValide)
                {
                    lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                    btnSave.Enabled = false;
                    btnReset.Enabled = false;
                }
            }
        }
    }

    #endregion Page Events

    #region PreUpdateComp

    /// <summary>
    /// A theme can only be assigned in PreInit or earlier, so the mobile theme is set here rather
    /// than in Page_Load.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e)
    {
        //  For Themes....

        this.Page.Theme = General.MobileTheme;
    }

    #endregion PreUpdateComp

    #region User Defined Methods

    /// <summary>
    /// Binds the category drop-down through SqlDataSource2, whose query the OT object sets up. More
    /// than one item marks categories as defined, which makes a selection mandatory in
    /// validateData; otherwise the label and the list are hidden.
    /// </summary>
    private void FillOTCategory()
    {
        this.objOT = new OT(Convert.ToString(Session["Provider"]));
        this.objOT.FillOTCategory(ref this.SqlDataSource2, false);
        this.drpOTCategory.DataBind();

        if (drpOTCategory.Items.Count > 1)
        {
            hdnOTCategoryDefined.Value = "Y";
        }
        else
        {
            lblOTCategory.Visible = false;
            drpOTCategory.Visible = false;
        }
    }

    private void ClearlblMsg()
    {
        lblErrMsg.Text = "";
    }

    /// <summary>
    /// Loads the OT and CO+ settings into hidden fields on the first load only, and later postbacks
    /// read those round-tripped values instead of querying again. The CO+ controls start hidden and
    /// are shown per date in txtForDate_TextChanged.
    /// </summary>
    private void FillOTAsCOSetting()
    {
        lblTotalCOHrs.Visible = false;
        txtTotalCOHrs.Visible = false;
        divCOHrs.Visible = false;
        chkTotalOTAsCO.Visible = false;

        HRUserSetup.PayslipUserSetUp objPaySlipUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        objPaySlipUserSetUp.getOTSetting();
        hdnNomenclatureOT.Value = Convert.ToString(objPaySlipUserSetUp.NomenclatureOT);
        hdnRemarkmendatory.Value = Convert.ToString(objPaySlipUserSetUp.OTEmpRemarkMandatory);
        lblRemark.Text = "Remark";
        // A value of "Y" here also turns on the blank remark check at the end of validateData.
        if (hdnRemarkmendatory.Value == "Y")
        {
            lblRemark.Text = "Remark *";
        }

        SelmeZo.SelmeZo objessdata = new SelmeZo.SelmeZo();
        objessdata.ValidateEssKey(Convert.ToString(Session["ModuleKey"]));
        hdnOTtoCOPlusApproval.Value = Convert.ToString(objPaySlipUserSetUp.OTtoCOPlusApproval);
        hdnAttachOTDOC.Value = Convert.ToString(objPaySlipUserSetUp.AttachDocOT);

        // Attendance group data is read only when OT to CO+ is switched on. The date handler and
        // ValidCOHrs test the same flag before they use hdnAttenGroupId, hdnOTAllow or
        // hdnCOPlusAllow.
        if (hdnOTtoCOPlusApproval.Value == "1")
        {
            hdnOTtoCOPastDays.Value = Convert.ToString(objPaySlipUserSetUp.OTtoCOPastDays);
            AttenGroupMaster objAttenGroup = new AttenGroupMaster(Convert.ToString(Session["Provider"]));
            objAttenGroup.Emp_Code = Convert.ToInt32(hdnEmpCode.Value);
            objAttenGroup.FillEmpAttenGroup();
            hdnAttenGroupId.Value = Convert.ToString(objAttenGroup.AttenGroupId);
            // Elsewhere on the page, OTAllow and COPlusAllow are read as lists of codes, each
            // followed by a comma (such as "2,4,"), and matched with Contains.
            hdnOTAllow.Value = objAttenGroup.OTAllow;
            hdnCOPlusAllow.Value = objAttenGroup.COPlusAllow;
        }

        // The quarterly limits are stored only when restriction is on; validateData then passes
        // all four of them to ValidateOTQuaterlyBases.
        hdnRestictOTHrs.Value = Convert.ToString(objPaySlipUserSetUp.restictOTHrs);
        if (hdnRestictOTHrs.Value == "1")
        {
            hdnQutr1inhrs.Value = Convert.ToString(objPaySlipUserSetUp.Qutr1inhrs);
            hdnQutr2inhrs.Value = Convert.ToString(objPaySlipUserSetUp.Qutr2inhrs);
            hdnQutr3inhrs.Value = Convert.ToString(objPaySlipUserSetUp.Qutr3inhrs);
            hdnQutr4inhrs.Value = Convert.ToString(objPaySlipUserSetUp.Qutr4inhrs);
        }
    }

    /// <summary>
    /// Returns the form to its blank state. The total hours box is disabled here; its value lives
    /// in hdnOTHours and is copied back before validation and save. ShowDocLink runs last so that,
    /// with hdnUploadedFile now empty, the upload control reappears.
    /// </summary>
    private void emptyFill()
    {
        this.txtForDate.Text = string.Empty;
        this.txtOTHours.Text = string.Empty;
        this.txtRemark.Text = string.Empty;
        this.hdnEditLock.Value = "0";
        this.hdnApp_date.Value = string.Empty;
        if (this.drpOTCategory.Items.Count > 0)
        {
            this.drpOTCategory.SelectedIndex = 0;
        }
        this.lblTotalHrs.Text = string.Empty;
        this.lblInOTHrs.Text = string.Empty;
        this.lblOutOTHrs.Text = string.Empty;
        this.lblOTHrs.Text = string.Empty;
        this.lblType.Text = string.Empty;
        this.lblLateHrs.Text = string.Empty;
        txtInOtHours.Text = string.Empty;
        txtOutOTHours.Text = string.Empty;
        txtOTHours.Enabled = false;
        hdnDAType1.Value = "";
        hdnDAType2.Value = "";
        lblTotalCOHrs.Visible = false;
        txtTotalCOHrs.Visible = false;
        divCOHrs.Visible = false;
        chkTotalOTAsCO.Visible = false;
        litTotalOTHrsinMnth.Text = "";
        litTotalCOHrsinMnth.Text = "";
        txtTotalCOHrs.Text = "";
        hdnUploadedFile.Value = "";

        ShowDocLink();
    }

    /// <summary>
    /// Locking disables every input and Save, and hides the CO+ block. Unlocking enables the date,
    /// remark, Save, In/Out hours, category and upload, but leaves txtOTHours and the CO+ controls
    /// as they are, so those follow emptyFill and the date handler.
    /// </summary>
    private void LockControls(Boolean lockVal)
    {

        if (lockVal)
        {
            this.txtOTHours.Enabled = false;
            this.txtRemark.Enabled = false;
            this.btnSave.Enabled = false;
            txtInOtHours.Enabled = false;
            txtOutOTHours.Enabled = false;
            drpOTCategory.Enabled = false;

            lblTotalCOHrs.Enabled = false;
            this.txtTotalCOHrs.Enabled = false;
            divCOHrs.Visible = false;
            this.chkTotalOTAsCO.Enabled = false;
            FileUpload1.Enabled = false;
        }
        else
        {
            this.txtForDate.Enabled = true;
            this.txtRemark.Enabled = true;
            this.btnSave.Enabled = true;
            txtInOtHours.Enabled = true;
            txtOutOTHours.Enabled = true;
            drpOTCategory.Enabled = true;
            FileUpload1.Enabled = true;
        }
    }

    #endregion User Defined Methods

    #region Button Events

    /// <summary>
    /// Uploads the attachment on its own postback, before Save. The existence check uses the client
    /// file name as given, while the stored name is a timestamp, an underscore, EmpTCode, an
    /// underscore and the client name; DeleteDocument relies on that layout.
    /// </summary>
    protected void btnUpdate_Click(object sender, EventArgs e)
    {
        try
        {
            // Restores the total from the hidden field so that the value is kept across this
            // postback.
            txtOTHours.Text = hdnOTHours.Value;
            if (FileUpload1.FileName != "")
            {
                System.IO.FileInfo MyFile = new System.IO.FileInfo(FileUpload1.FileName);
                if (General.CheckFileExists(General.GetUserDataPath(Attendance_DocPath, FileUpload1.FileName)))
                {
                    lblErrMsg.Text = Message.GetFileExistsError(FileUpload1.FileName);
                    return;
                }
                else
                {
                    try
                    {
                        // The format uses hh, a 12-hour clock, so the stamp carries no AM/PM part.
                        hdnUploadedFile.Value = (string.Format("{0:ddMMyyyyhhmmss}", System.DateTime.Now) + "_" + Session["EmpTCode"] + "_" + FileUpload1.FileName).Trim();
                        string errorMsg = string.Empty;

                        // Checks the upload against A4 size, the DocExtensions3 list and a length
                        // limit of 70. On failure the stored name is cleared, so no attachment is
                        // recorded with the request.
                        if (!General.ValidateUploadDocument(FileUpload1, hdnUploadedFile.Value, new DocOption { DocSize = DocOption.Size.A4, DocExtensions = General.DocExtensions3, DocLength = 70 }, ref errorMsg))
                        {
                            lblErrMsg.Text = errorMsg;
                            hdnUploadedFile.Value = string.Empty;
                            return;
                        }

                        // If saving fails, the name is cleared as well, so Save sends an empty
                        // DocName.
                        if (!General.SaveFile_CreateDir(FileUpload1, General.GetUserDataPath(this.Attendance_DocPath, hdnUploadedFile.Value), ref errorMsg))
                        {
                            lblErrMsg.Text = errorMsg;
                            hdnUploadedFile.Value = string.Empty;
                            return;
                        }

                        // Switches the UI from the upload control to the View Document link and
                        // the delete icon.
                        ShowDocLink();
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            else
            {
                lblErrMsg.Text = "* Please select file to upload.";
            }


        }
        catch (Exception ex)
        {
            ReturnToErrorPage(ex);
        }
    }

    /// <summary>
    /// Deletes the stored file, then clears the name even if DeleteDocument refused or failed. The
    /// request is then saved without an attachment, and the upload control returns.
    /// </summary>
    protected void imgDelFile_Click(Object sender, ImageClickEventArgs e)
    {
        try
        {
            this.DeleteDocument(hdnUploadedFile.Value);
            hdnUploadedFile.Value = string.Empty;
            this.ShowDocLink();
        }
        catch (Exception Ex)
        {
            ReturnToErrorPage(Ex);
        }
    }

    /// <summary>
    /// Toggles between two states according to hdnUploadedFile. With a name, the upload control and
    /// button are hidden and a View Document link is shown; without one, the upload control
    /// returns. The delete icon appears only while Save is enabled, so a locked form cannot drop
    /// its file.
    /// </summary>
    private void ShowDocLink()
    {
        try
        {
            if (hdnUploadedFile.Value != string.Empty)
            {
                lnkExpVouchDoc.Visible = true;
                btnUpdate.Visible = false;
                if (btnSave.Enabled)
                {
                    imgDelFile.Visible = true;
                }
                else
                {
                    imgDelFile.Visible = false;
                }
                FileUpload1.Enabled = false;
                FileUpload1.Visible = false;


                StringBuilder st = new StringBuilder();
                StringBuilder sb = new StringBuilder();
                sb.Clear();
                // The link points to fdm.aspx and passes two values, each through
                // General.EncodeData: the folder plus file name, and the bare file name. For a
                // stored name N, the path value encodes "/OTDOC/N".
                sb.Append("~/fdm.aspx?fpath=");
                sb.Append(General.EncodeData(this.Attendance_DocPath + hdnUploadedFile.Value));
                sb.Append("&fname=");
                sb.Append(General.EncodeData(Convert.ToString(hdnUploadedFile.Value)));
                lnkExpVouchDoc.NavigateUrl = sb.ToString();
                lnkExpVouchDoc.Text = "View Document";
            }
            else
            {
                FileUpload1.Visible = true;
                FileUpload1.Enabled = true;
                lnkExpVouchDoc.Visible = false;
                imgDelFile.Visible = false;
                btnUpdate.Visible = true;
            }
        }
        catch (Exception Ex)
        {
            ReturnToErrorPage(Ex);
        }
    }

    /// <summary>
    /// Returns true when the name is empty, since there is nothing to delete. A name that fails the
    /// checks below returns false without touching the file or the message label, while a failed
    /// delete puts its error in lblErrMsg.
    /// </summary>
    private bool DeleteDocument(string mFileName)
    {
        bool dReturn = true;

        if (mFileName != string.Empty)
        {
            // The page names an upload ddMMyyyyhhmmss_<EmpTCode>_<file name>: only the signed-in employee's own is deleted.
            if (!IsPlainFileName(mFileName) || !mFileName.Substring(mFileName.IndexOf('_') + 1).StartsWith(Session["EmpTCode"] + "_"))
            {
                // Example: with EmpTCode E7, the name "<stamp>_E7_a.pdf" leaves "E7_a.pdf" after
                // the first underscore and passes. The name "<stamp>_E70_a.pdf" leaves
                // "E70_a.pdf", which does not start with "E7_", so it is refused.
                return false;
            }

            string errMsg = string.Empty;
            if (!General.CheckFileExists_Delete(General.GetUserDataPath(this.Attendance_DocPath, mFileName), ref errMsg))
            {
                lblErrMsg.Text = errMsg;
                dReturn = false;
            }
        }

        return dReturn;
    }

    /// <summary>
    /// Accepts only a bare file name. It must contain no character that is invalid in file names
    /// (on every platform these include the '/' separator), must not consist only of dots such as
    /// "..", and must equal its own Path.GetFileName, so any directory part fails.
    /// </summary>
    private static bool IsPlainFileName(string fileName)
    {
        return fileName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) < 0
            && fileName.Trim('.').Length > 0
            && fileName == System.IO.Path.GetFileName(fileName);
    }

    /// <summary>
    /// Runs every check and keeps going after a failure, so several checks may fail, but lblErrMsg
    /// shows only the last message set. Hours are read with Conversion.Val, which takes the leading
    /// number and gives 0 for empty or non-numeric text.
    /// </summary>
    private Boolean validateData()
    {
        Boolean returnVal = true;
        string msg; Boolean bRes;
        if (txtForDate.Text.Trim() == string.Empty)
        {
            lblErrMsg.Text = "* For date can not be blank.";
            returnVal = false;
        }
        else if (Convert.ToDateTime(this.txtForDate.Text) >= DateTime.Now.Date)
        {
            // Today and any later date are refused; only past days qualify.
            this.lblErrMsg.Text = "* For date should be less than todays date.";
            returnVal = false;
        }
        else if (Microsoft.VisualBasic.Conversion.Val(this.lblOTHrs.Text) == 0)
        {
            // The date handler fills lblOTHrs only when a row with OtHrs above 0 exists, so 0 here
            // means there is no usable attendance for the date.
            this.lblErrMsg.Text = "* Request can not be added as Attendance details are not available.";
            returnVal = false;
        }

        // The three hour checks run in the order In, Out, Total and stop at the first failure.
        // Only Total is compared with the actual value.
        if (Microsoft.VisualBasic.Conversion.Val(this.lblOTHrs.Text) > 0 && returnVal)
        {
            returnVal = ValidOTHrs(txtInOtHours.Text, Convert.ToString(lblInOTHrs.Text), "In");
            if (returnVal)
            {
                returnVal = ValidOTHrs(txtOutOTHours.Text, Convert.ToString(lblOutOTHrs.Text), "Out");
            }
            if (returnVal)
            {
                returnVal = ValidOTHrs(txtOTHours.Text, Convert.ToString(lblOTHrs.Text), "Total");
            }
        }

        // A category is required only when FillOTCategory found more than one item.
        if (this.hdnOTCategoryDefined.Value == "Y" && this.drpOTCategory.SelectedValue == "")
        {
            this.lblErrMsg.Text = "* " + this.hdnNomenclatureOT.Value + " Category can not be blank.";
            returnVal = false;
        }

        //OTtoCOPlus
        if (hdnOTtoCOPlusApproval.Value == "1" && returnVal != false && Microsoft.VisualBasic.Conversion.Val(this.lblOTHrs.Text) > 0)
        {
            // The CO+ rules run only if every check so far has passed and the date has OT hours.
            returnVal = ValidCOHrs(txtTotalCOHrs.Text, txtOTHours.Text, Convert.ToString(lblOTHrs.Text));
        }

        #region Validate Quaterly OT
        if (this.hdnRestictOTHrs.Value == "1")
        {
            // msg starts as "TRUE", and ValidateOTQuaterlyBases replaces it through ref; any other
            // text is shown as the error. The requested total is passed along with all four
            // quarterly limits.
            msg = "TRUE";
            this.objOT = new OT(Convert.ToString(Session["Provider"]));
            this.objOT.ValidateOTQuaterlyBases(Convert.ToInt32(this.hdnEmpCode.Value), Convert.ToDateTime(this.txtForDate.Text), Microsoft.VisualBasic.Conversion.Val(this.txtOTHours.Text), Microsoft.VisualBasic.Conversion.Val(this.hdnQutr1inhrs.Value), Microsoft.VisualBasic.Conversion.Val(this.hdnQutr2inhrs.Value), Microsoft.VisualBasic.Conversion.Val(this.hdnQutr3inhrs.Value), Microsoft.VisualBasic.Conversion.Val(this.hdnQutr4inhrs.Value), ref msg, false);
            if (msg != "TRUE")
            {
                lblErrMsg.Text = msg;
                returnVal = false;
            }
        }
        #endregion

        // Checks the workflow rule for the OT module itself, separately from the employee-level
        // approver checks done in Page_Load.
        this.objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));

        bRes = objWorkFlow.ValidateWorkflowRule(WorkFlowRules.Modules.cOtApprov);
        if (!bRes)
        {
            lblErrMsg.Text = "Workflow is not properly defined, Contact your administrator.";
            returnVal = false;
        }

        if (hdnRemarkmendatory.Value == "Y" && txtRemark.Text.Trim().Length == 0)
        {
            lblErrMsg.Text = "Remark can not be blank.";
            returnVal = false;
        }

        return returnVal;
    }

    /// <summary>
    /// The save path validates the input, refuses locked days and dates that already have a
    /// request, then fills the OT object and saves it with status "I". On success the page
    /// redirects to the request list; any exception only shows its message.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // txtOTHours is disabled, so the total kept in hdnOTHours is copied in before
            // validateData and the save read it.
            txtOTHours.Text = hdnOTHours.Value;
            if (validateData())
            {
                DailyAttendance objAttendanceLock = new DailyAttendance(Convert.ToString(Session["Provider"]));

                //Lock Month Checker.
                if (objAttendanceLock.chkIsDayLock(Convert.ToInt32(this.hdnEmpCode.Value), Convert.ToDateTime(this.txtForDate.Text), Convert.ToDateTime(this.txtForDate.Text)))
                {
                    // The same date is passed as both ends of the range, so the lock check covers
                    // that single day.
                    lblErrMsg.Text = "* Can not apply for " + this.hdnNomenclatureOT.Value + " as selected date is locked by admin.";
                    return;
                }

                this.objOT = new OT(Convert.ToString(Session["Provider"]));

                Boolean isEditable = false;
                // Only the ref flag is used here. True means a request already exists for the
                // date, which is the same flag the date handler uses to lock the form.
                this.objOT.getAttendanceDetails(Convert.ToInt32(this.hdnEmpCode.Value), Convert.ToDateTime(this.txtForDate.Text), ref isEditable);
                if (isEditable)
                {
                    lblErrMsg.Text = "Request already exists for selected date.";
                    return;
                }

                // hdnReqId is set to "0" on the first load, and Val also turns an empty or
                // non-numeric value into 0.
                objOT.ReqId = Convert.ToInt32(VBMicrosoft.Conversion.Val(this.hdnReqId.Value));

                // emptyFill clears hdnApp_date, so a new request takes today's date.
                if (this.hdnApp_date.Value.Trim() != string.Empty)
                {
                    objOT.App_date = Convert.ToDateTime(this.hdnApp_date.Value);
                }
                else
                {
                    objOT.App_date = DateTime.Now.Date;
                }

                objOT.EmpCode = Convert.ToInt32(this.hdnEmpCode.Value);
                // The HOD and approved hours start at zero; only the employee's own figures are
                // filled in at apply time.
                objOT.hod_empCode = 0;
                objOT.AppStatus = "I";
                objOT.IsEditable = "Y";

                // The remark is trimmed first, and anything longer than 255 characters is cut; for
                // example, a 300-character remark keeps its first 255.
                if (txtRemark.Text.Trim().Length > 255)
                {
                    objOT.Remark = txtRemark.Text.Trim().Substring(0, 255);
                }
                else
                {
                    objOT.Remark = txtRemark.Text.Trim();
                }
                // The actual hours come from the labels the date handler filled, and the
                // employee's claim comes from the editable boxes.
                objOT.InOTHrsActual = VBMicrosoft.Conversion.Val(lblInOTHrs.Text ?? "");
                objOT.OutOTHrsActual = VBMicrosoft.Conversion.Val(lblOutOTHrs.Text ?? "");
                objOT.OTHrsActual = VBMicrosoft.Conversion.Val(lblOTHrs.Text ?? "");
                objOT.InOTHrsByEMP = Microsoft.VisualBasic.Conversion.Val(txtInOtHours.Text);
                objOT.OutOTHrsByEMP = Microsoft.VisualBasic.Conversion.Val(txtOutOTHours.Text);
                objOT.OTHrsByEMP = Microsoft.VisualBasic.Conversion.Val(txtOTHours.Text);
                objOT.InOTHrsByHOD = 0;
                objOT.OutOTHrsByHOD = 0;
                objOT.OtHrsByHOD = 0;
                objOT.AprInOTHrs = 0;
                objOT.AprOutOTHrs = 0;
                objOT.AprOTHrs = 0;
                objOT.Appr_Remark = string.Empty;
                objOT.ReqDt = Convert.ToDateTime(txtForDate.Text);
                // OTCategoryId is set only when a category is selected; otherwise it keeps
                // whatever value the new OT object holds.
                if (drpOTCategory.SelectedValue != "")
                {
                    objOT.OTCategoryId = Convert.ToInt32(drpOTCategory.SelectedValue);
                }

                // CO+ hours are stored even when the CO+ box is hidden; Val gives 0 for its empty
                // text.
                objOT.COPlusHrsEmp = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(this.txtTotalCOHrs.Text));
                objOT.AccessPageName = "Mobile HR > OTApply.aspx - " + this.lblTopHeader.Text;
                objOT.ActionEmpcode = General.GetCurrentEmp();
                objOT.ActionEmpRole = "Emp";
                objOT.ActionDateTime = General.getDateTimeNow();
                // DocName is the stored name from the upload, or empty when no file is attached.
                objOT.DocName = hdnUploadedFile.Value;
                if (objOT.SaveOTApproval(false, false, true))
                {
                    ClearlblMsg();
                    // Passing false leaves the response running, so no thread abort is raised
                    // inside this try block.
                    Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("ot"), false);
                }
                else
                {
                    lblErrMsg.Text = "Record not saved or modified";
                }
            }
        }
        catch (Exception Ex)
        {
            ReturnToErrorPage(Ex);
        }
    }

    /// <summary>
    /// Stores the posted file the same way as btnUpdate_Click, but returns a result instead of
    /// updating the link. It clears hdnUploadedFile first, so a call with no posted file also drops
    /// any earlier name and returns true.
    /// </summary>
    private bool UploadFile()
    {
        try
        {
            this.hdnUploadedFile.Value = string.Empty;

            if (FileUpload1.HasFile)
            {
                if (FileUpload1.FileName != string.Empty)
                {

                    System.IO.FileInfo MyFile = new System.IO.FileInfo(FileUpload1.FileName);
                    if (General.CheckFileExists(General.GetUserDataPath(this.Attendance_DocPath, FileUpload1.FileName)))
                    {
                        this.lblErrMsg.Text = Message.GetFileExistsError(FileUpload1.FileName);
                        return false;
                    }
                    else
                    {
                        try
                        {
                            this.hdnUploadedFile.Value = (string.Format("{0:ddMMyyyyhhmmss}", System.DateTime.Now) + "_" + Session["EmpTCode"] + "_" + FileUpload1.FileName).Trim();
                            string errorMsg = string.Empty;

                            if (!General.ValidateUploadDocument(FileUpload1, this.hdnUploadedFile.Value, new DocOption { DocSize = DocOption.Size.A4, DocExtensions = General.DocExtensions3, DocLength = 70 }, ref errorMsg))
                            {
                                lblErrMsg.Text = errorMsg;
                                this.hdnUploadedFile.Value = string.Empty;
                                return false;
                            }

                            if (!General.SaveFile_CreateDir(FileUpload1, General.GetUserDataPath(this.Attendance_DocPath, hdnUploadedFile.Value), ref errorMsg))
                            {
                                lblErrMsg.Text = errorMsg;
                                this.hdnUploadedFile.Value = string.Empty;
                                return false;
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }

            return true;
        }
        catch (Exception Ex)
        {
            this.lblErrMsg.Text = "File not uploaded";
            return false;
        }
    }
    #endregion Button Events

    /// <summary>
    /// Reloads everything for the chosen date. It clears earlier figures, fetches the attendance
    /// row, fills the labels and edit boxes, sets CO+ visibility and finally the lock state. An
    /// unparsable date leaves the form cleared with no message.
    /// </summary>
    protected void txtForDate_TextChanged(object sender, EventArgs e)
    {
        try
        {
            // Clearing all controls
            txtOTHours.Text = string.Empty;
            hdnOTHours.Value = string.Empty;
            lblTotalHrs.Text = string.Empty;
            lblInOTHrs.Text = string.Empty;
            lblOutOTHrs.Text = string.Empty;
            lblOTHrs.Text = string.Empty;
            lblType.Text = string.Empty;
            lblLateHrs.Text = string.Empty;
            txtInOtHours.Text = string.Empty;
            txtOutOTHours.Text = string.Empty;
            // Cleared so that an earlier date's shift rule cannot lock the form for this one.
            hdnOTApproveFromShift.Value = string.Empty;

            if (txtForDate.Text.Trim() != string.Empty)
            {
                DateTime dtForDateVar;
                DataTable myGrid2 = new DataTable();
                Boolean isEditable = false;

                lblErrMsg.Text = string.Empty;

                if (DateTime.TryParse(txtForDate.Text, out dtForDateVar))
                {
                    objOT = new OT(Convert.ToString(Session["Provider"]));
                    // getAttendanceDetails returns the day's rows and sets isEditable when a
                    // request already exists. The row filter then keeps only the rows with OtHrs
                    // above zero.
                    myGrid2 = objOT.getAttendanceDetails(Convert.ToInt32(hdnEmpCode.Value), dtForDateVar, ref isEditable);
                    DataView dvmyGrid2 = new DataView(myGrid2);
                    dvmyGrid2.RowFilter = "OtHrs > 0";
                    myGrid2 = dvmyGrid2.ToTable();

                    // A new request (hdnReqId 0) on a date that already has one is refused, and
                    // the form is locked.
                    if (VBMicrosoft.Conversion.Val(hdnReqId.Value ?? "") == 0 && isEditable)
                    {
                        lblErrMsg.Text = "* Request already exists for selected date.";
                        divList.Visible = false;
                        LockControls(isEditable);
                    }
                    else if (myGrid2.Rows.Count > 0)
                    {
                        //// Fill Shift details
                        divList.Visible = true;
                        litShiftDetails.Text = "<b>Shift Code : " + Convert.ToString(myGrid2.Rows[0]["ShiftCode"]) + "</b>";
                        litShiftDetails.Text += "<b> In :</b> " + GlobalFunctions.FormatDate(Server.HtmlDecode(Convert.ToString(myGrid2.Rows[0]["ShiftInTime"])), 106);
                        litShiftDetails.Text += "<b> - Out :</b> " + GlobalFunctions.FormatDate(Server.HtmlDecode(Convert.ToString(myGrid2.Rows[0]["ShiftOutTime"])), 106);

                        string strInDt = GlobalFunctions.FormatDate(Server.HtmlDecode(Convert.ToString(myGrid2.Rows[0]["InTime"])), 106);
                        // A midnight time, shown as "12:00 AM", is treated as no punch and left
                        // blank.
                        if (strInDt == "12:00 AM")
                        {
                            strInDt = "";
                        }
                        litTimeDetails.Text = "<b>In Time : </b>" + strInDt;

                        string strOutDt = GlobalFunctions.FormatDate(Server.HtmlDecode(Convert.ToString(myGrid2.Rows[0]["OutTime"])), 106);
                        if (strOutDt == "12:00 AM")
                        {
                            strOutDt = "";
                        }
                        litTimeDetails.Text += "<b> - Out Time : </b>" + strOutDt; ;

                        //// Fill Hours
                        lblTotalHrs.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["TotHrs"])));
                        // All figures below come from the first row, since cG2emp_code is 0. Hours
                        // are shown with two decimals; for example, a stored 2.5 shows as "2.50".
                        lblOTHrs.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["OtHrs"])));
                        hdnDAType1.Value = Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType1"]);
                        hdnDAType2.Value = Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType2"]);
                        lblType.Text = Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType1"]);

                        if (Server.HtmlDecode(Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType2"])).Trim() != string.Empty
                            && Server.HtmlDecode(Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType2"])).Trim() != "---")
                        {
                            // The second day type is appended after a separator unless it is blank
                            // or "---".
                            lblType.Text += "<span style='font-size:11px;'>|</span>" + Server.HtmlDecode(Convert.ToString(myGrid2.Rows[cG2emp_code]["DAType2"])).Trim();
                        }

                        // In OT is derived from LateHrs. A positive value means the employee was
                        // late, so there is no In OT; zero or a negative value is negated, so
                        // LateHrs -0.75 gives In OT 0.75. Out OT follows the same rule from
                        // EarlyHrs.
                        if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["LateHrs"])) > 0)
                        {
                            lblInOTHrs.Text = "0";
                        }
                        else
                        {
                            lblInOTHrs.Text = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["LateHrs"])) * -1);
                        }
                        if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["EarlyHrs"])) > 0)
                        {
                            lblOutOTHrs.Text = "0";
                        }
                        else
                        {
                            lblOutOTHrs.Text = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["EarlyHrs"])) * -1);
                        }

                        // OT.GetFinalOTHrs then applies the row's OT type, the In or Out minimum
                        // and the include flag to each figure, and the results are reformatted to
                        // two decimals.
                        lblInOTHrs.Text = OT.GetFinalOTHrs(Convert.ToString(myGrid2.Rows[cG2emp_code]["OTType"]), Convert.ToString(lblInOTHrs.Text), Convert.ToString(myGrid2.Rows[cG2emp_code]["MinInOTHrs"]), Convert.ToString(myGrid2.Rows[cG2emp_code]["IncludeinOT"]));
                        lblOutOTHrs.Text = OT.GetFinalOTHrs(Convert.ToString(myGrid2.Rows[cG2emp_code]["OTType"]), Convert.ToString(lblOutOTHrs.Text), Convert.ToString(myGrid2.Rows[cG2emp_code]["MinOutOTHrs"]), Convert.ToString(myGrid2.Rows[cG2emp_code]["IncludeinOT"]));
                        lblInOTHrs.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(lblInOTHrs.Text));
                        lblOutOTHrs.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(lblOutOTHrs.Text));

                        //'Check OT Approve From Shift Master
                        if (Convert.ToString(myGrid2.Rows[cG2emp_code]["OtApprov"]) == "1"
                         || Convert.ToString(myGrid2.Rows[cG2emp_code]["InOtApprov"]) == "1"
                         || Convert.ToString(myGrid2.Rows[cG2emp_code]["OutOTApprov"]) == "1")
                        {
                            // Any of the three shift approval flags set to "1" marks the shift as
                            // needing approval. The check after this block then shows a message
                            // and locks the form.
                            hdnOTApproveFromShift.Value = "1";
                        }

                        if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["LateHours"])) < 0
                            || Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myGrid2.Rows[cG2emp_code]["LateHours"])) <= 0)
                        {
                            // lblLateHrs is set only when LateHours is zero or less; otherwise it
                            // keeps the empty text from the top of the handler.
                            lblLateHrs.Text = "0.00";
                        }
                        divShiftDetails.Visible = true;

                        // The edit boxes start at the actual values. hdnOTHours gets the total as
                        // well, because Save reads it from there.
                        this.txtOTHours.Text = lblOTHrs.Text;
                        this.hdnOTHours.Value = lblOTHrs.Text;
                        this.txtInOtHours.Text = this.lblInOTHrs.Text;
                        this.txtOutOTHours.Text = this.lblOutOTHrs.Text;

                        if (Microsoft.VisualBasic.Conversion.Val(txtOTHours.Text) == 0)
                        {
                            // With no total OT, In and Out are both shown as zero.
                            txtInOtHours.Text = "0.00";
                            txtOutOTHours.Text = "0.00";
                        }

                        #region OTtoCOPlus
                        // The CO+ part runs only when OT to CO+ is on and the employee has an
                        // attendance group. Otherwise the monthly tables and CO+ controls are
                        // cleared and hidden.
                        if (hdnOTtoCOPlusApproval.Value == "1" && hdnAttenGroupId.Value != "0")
                        {
                            StringBuilder sb = new StringBuilder();

                            DataTable dtOTCOMonth = new DataTable();
                            // The month's figures are rendered as two small HTML tables from the
                            // first returned row: total OT, then total CO+, converted and
                            // remaining, each to two decimals.
                            dtOTCOMonth = objOT.ShowTotalOT_COHrs(dtForDateVar, Convert.ToInt32(this.hdnEmpCode.Value));

                            if (dtOTCOMonth != null)
                            {
                                if (dtOTCOMonth.Rows.Count > 0)
                                {
                                    sb.Append("<table class='TotalOTHrstable'>");

                                    sb.Append("<tr>");
                                    sb.Append("<th class='TotalOTHrsHead'>Total " + hdnNomenclatureOT.Value + " Hrs for Current Month</th>");
                                    sb.Append("</tr>");

                                    sb.Append("<tr class='tdAlignCenter'>");
                                    sb.Append("<td class='tdAlignRight'>" + string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dtOTCOMonth.Rows[0]["TotalOT"])) + "</td>");
                                    sb.Append("</tr>");

                                    sb.Append("</table>");

                                    litTotalOTHrsinMnth.Text = sb.ToString();

                                    sb.Clear();
                                    sb.Append("<table class='TotalCOHrstable'>");

                                    sb.Append("<tr>");
                                    sb.Append("<th>Total CO+ Hrs for Current Month</th>");
                                    sb.Append("<th>Converted to CO +</th>");
                                    sb.Append("<th>Remaining</th>");
                                    sb.Append("</tr>");

                                    sb.Append("<tr class='tdAlignCenter'>");
                                    sb.Append("<td class='tdAlignRight'>" + string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dtOTCOMonth.Rows[0]["TotalCO"])) + "</td>");
                                    sb.Append("<td class='tdAlignRight'>" + string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dtOTCOMonth.Rows[0]["Converted"])) + "</td>");
                                    sb.Append("<td class='tdAlignRight'>" + string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dtOTCOMonth.Rows[0]["Remaining"])) + "</td>");
                                    sb.Append("</tr>");

                                    sb.Append("</table>");
                                    litTotalCOHrsinMnth.Text = sb.ToString();
                                }
                            }

                            // CO+ entry is offered when the group's COPlusAllow list holds "1," or
                            // a code matching the day type: "2," for DP or OD, "3," for WOP and
                            // "4," for PHP, checked on both day types. For example, "2,4," with
                            // DAType2 "PHP" shows the CO+ box.
                            if (hdnCOPlusAllow.Value.Contains("1,") ||
                                (hdnCOPlusAllow.Value.Contains("2,") && (hdnDAType1.Value == "DP" || hdnDAType1.Value == "OD" || hdnDAType2.Value == "DP" || hdnDAType2.Value == "OD")) ||
                                (hdnCOPlusAllow.Value.Contains("3,") && (hdnDAType1.Value == "WOP" || hdnDAType2.Value == "WOP")) ||
                                (hdnCOPlusAllow.Value.Contains("4,") && (hdnDAType1.Value == "PHP" || hdnDAType2.Value == "PHP")))
                            {
                                lblTotalCOHrs.Visible = true;
                                txtTotalCOHrs.Visible = true;
                                divCOHrs.Visible = true;
                                txtTotalCOHrs.Enabled = true;
                                this.chkTotalOTAsCO.Visible = true;
                                chkTotalOTAsCO.Enabled = true;

                                if (hdnOTAllow.Value.Trim() == "")
                                {
                                    // When the group allows no OT at all, only the CO+ table
                                    // remains.
                                    litTotalOTHrsinMnth.Text = "";
                                }
                            }
                            else
                            {
                                litTotalCOHrsinMnth.Text = "";

                                lblTotalCOHrs.Visible = false;
                                txtTotalCOHrs.Visible = false;
                                divCOHrs.Visible = false;
                                chkTotalOTAsCO.Visible = false;
                            }

                            // The OT table is cleared unless OTAllow holds "1," or a code matching
                            // the day type; here "3," matches WO as well as WOP.
                            if (!hdnOTAllow.Value.Contains("1,")
                                &&
                                !(
                                    (hdnOTAllow.Value.Contains("2,") && (hdnDAType1.Value == "DP" || hdnDAType1.Value == "OD" || hdnDAType2.Value == "DP" || hdnDAType2.Value == "OD")) ||
                                (hdnOTAllow.Value.Contains("3,") && (hdnDAType1.Value == "WOP" || hdnDAType2.Value == "WOP")) ||
                                (hdnOTAllow.Value.Contains("3,") && (hdnDAType1.Value == "WO" || hdnDAType2.Value == "WO")) ||
                                (hdnOTAllow.Value.Contains("4,") && (hdnDAType1.Value == "PHP" || hdnDAType2.Value == "PHP"))
                                )
                                )
                            {
                                litTotalOTHrsinMnth.Text = "";
                            }
                        }
                        else
                        {
                            litTotalOTHrsinMnth.Text = "";
                            litTotalCOHrsinMnth.Text = "";
                            lblTotalCOHrs.Visible = false;
                            txtTotalCOHrs.Visible = false;
                            divCOHrs.Visible = false;
                            chkTotalOTAsCO.Visible = false;
                        }
                        #endregion End

                        // emptyFill leaves hdnEditLock at "0"; a value of "1" locks the form and
                        // hides Reset. Otherwise the form locks only when a request already
                        // exists.
                        if (hdnEditLock.Value == "1")
                        {
                            LockControls(true);
                            btnReset.Visible = false;
                        }
                        else
                        {
                            LockControls(isEditable);
                        }
                    }
                    else
                    {
                        // There is no row with OT hours for the date, so the details are hidden
                        // and the form is locked.
                        lblErrMsg.Text = "* Attendance details not found for selected date.";
                        divList.Visible = false;
                        LockControls(true);
                    }
                }

                // Runs after every branch above, so a shift that needs approval overrides any
                // unlock made there.
                if (hdnOTApproveFromShift.Value == "1")
                {
                    lblErrMsg.Text = "In the defined shift " + this.hdnNomenclatureOT.Value + " approval is required, hence you cannot apply " + this.hdnNomenclatureOT.Value;
                    LockControls(true);
                }
            }
        }
        catch (Exception Ex)
        {
            ReturnToErrorPage(Ex);
        }
    }

    /// <summary>
    /// Clears the form for a new date and unlocks it. Unlike emptyFill, it leaves hdnUploadedFile
    /// and the CO+ visibility as they are.
    /// </summary>
    protected void btnReset_Click(object sender, EventArgs e)
    {
        lblErrMsg.Text = string.Empty;
        txtForDate.Text = string.Empty;
        txtOTHours.Text = string.Empty;
        hdnOTHours.Value = string.Empty;
        txtRemark.Text = string.Empty;
        txtInOtHours.Text = string.Empty;
        txtOutOTHours.Text = string.Empty;
        if (drpOTCategory.Items.Count > 0)
        {
            drpOTCategory.SelectedIndex = 0;
        }
        lblTotalHrs.Text = string.Empty;
        lblInOTHrs.Text = string.Empty;
        lblOutOTHrs.Text = string.Empty;
        lblOTHrs.Text = string.Empty;
        lblType.Text = string.Empty;
        lblLateHrs.Text = string.Empty;

        LockControls(false);
        this.litTotalOTHrsinMnth.Text = "";
        litTotalCOHrsinMnth.Text = "";
        txtTotalCOHrs.Text = "";

        divShiftDetails.Visible = false;
    }

    #region OTtoCOPlus
    /// <summary>
    /// When checked, moves the whole total into CO+ hours and zeroes the OT boxes; when unchecked,
    /// restores the actual figures from the labels and zeroes CO+. For example, a total of 3.30
    /// gives CO+ 3.30 and OT 0.00, which ValidOTHrs accepts only because the CO+ box is visible.
    /// </summary>
    protected void chkTotalOTAsCO_CheckedChanged(object sender, EventArgs e)
    {
        if (chkTotalOTAsCO.Checked)
        {
            txtTotalCOHrs.Text = txtOTHours.Text;
            txtInOtHours.Text = "0.00";
            txtOutOTHours.Text = "0.00";
            txtOTHours.Text = "0.00";
        }
        else
        {
            txtOTHours.Text = lblOTHrs.Text;
            txtInOtHours.Text = lblInOTHrs.Text;
            txtOutOTHours.Text = lblOutOTHrs.Text;
            txtTotalCOHrs.Text = "0.00";
        }
    }

    /// <summary>
    /// A page method that client script can call without a postback. It returns General.AddOTHrs of
    /// the two values as is.
    /// </summary>
    [WebMethod]
    public static double CalculateOTHrs(double InOTHrs, double OutOTHrs)
    {
        return General.AddOTHrs(InOTHrs, OutOTHrs);
    }
    #endregion

    #region ValidateOTCOPlus
    /// <summary>
    /// Checks one hour figure: it must not be blank or negative, and a Total must not exceed the
    /// actual value and must fall within range. The lower bound depends on the CO+ box: when
    /// hidden, the total must be above 0 and at most 24; when shown, 0 is allowed. For example,
    /// with actual 5.00, an entry of 6 fails the actual check before the range check.
    /// </summary>
    private Boolean ValidOTHrs(string val, string ActualVal, string OTType)
    {
        Boolean returnValue = true;

        if (val == string.Empty)
        {
            lblErrMsg.Text = "* " + OTType + " " + hdnNomenclatureOT.Value + " Hours can not be blank";
            returnValue = false;
        }
        else
        {
            if (Microsoft.VisualBasic.Conversion.Val(val) < 0)
            {
                lblErrMsg.Text = "* " + OTType + " " + hdnNomenclatureOT.Value + " Hours can not be less than zero.";
                returnValue = false;
            }
            else if (OTType == "Total" && Microsoft.VisualBasic.Conversion.Val(val) > Microsoft.VisualBasic.Conversion.Val(ActualVal))
            {
                lblErrMsg.Text = "* " + OTType + " " + hdnNomenclatureOT.Value + " Hours can not be greater than Actual " + OTType + " " + hdnNomenclatureOT.Value + " Hours for selected date.";
                returnValue = false;
            }
            else if (OTType == "Total" && (Microsoft.VisualBasic.Conversion.Val(val) == 0 || Microsoft.VisualBasic.Conversion.Val(val) > 24) && !txtTotalCOHrs.Visible)
            {
                lblErrMsg.Text = "* Invalid " + OTType + " " + hdnNomenclatureOT.Value + " Hours. Value should be in a range of 1 to 24.";
                returnValue = false;
            }
            else if (OTType == "Total" && Microsoft.VisualBasic.Conversion.Val(val) > 24 && txtTotalCOHrs.Visible)
            {
                lblErrMsg.Text = "* Invalid " + OTType + " " + hdnNomenclatureOT.Value + " Hours. Value should be in a range of 0 to 24.";
                returnValue = false;
            }
        }

        // Values are read as hours.minutes, so the part after the point may not exceed 59. For
        // example, "2.30" passes, while "2.75" splits into "2" and "75" and fails.
        if (val.Contains(".") && returnValue)
        {
            //checking whether value is in HH.MM format else not
            string[] lsplithrs = val.Split('.');
            if (lsplithrs.Length > 0)
            {
                if (Microsoft.VisualBasic.Conversion.Val(lsplithrs[1] ?? "") > 59)
                {
                    lblErrMsg.Text = "* " + OTType + " " + hdnNomenclatureOT.Value + " Hours Decimal value can not be greater than 59.";
                    returnValue = false;
                }
            }
        }

        return returnValue;
    }

    /// <summary>
    /// The CO+ rules run only when OT to CO+ is on. The employee needs an attendance group and OT
    /// or CO+ settings, OT hours need an allowed day type, and the date must fall within the
    /// allowed past days. Then, if the CO+ box is shown, OT and CO+ together must be above zero and
    /// no more than the actual OT.
    /// </summary>
    private Boolean ValidCOHrs(string COHrs, string TotalOT, string ActualOT)
    {
        Boolean returnValue = true;

        if (hdnOTtoCOPlusApproval.Value == "1")
        {
            if (hdnAttenGroupId.Value == "0")
            {
                lblErrMsg.Text = "* Can not apply for " + hdnNomenclatureOT.Value + " as Attendance Group is not assigned, Please Contact Administrator.";
                return false;
            }

            if (hdnOTAllow.Value.Trim() == "" && hdnCOPlusAllow.Value.Trim() == "")
            {
                lblErrMsg.Text = "* Can not apply for " + hdnNomenclatureOT.Value + " as Attendance Group settings " + hdnNomenclatureOT.Value + "/CO+ not configured, Please Contact Administrator.";
                return false;
            }

            if (!hdnOTAllow.Value.Contains("1,"))
            {
                if (!((hdnOTAllow.Value.Contains("2,") && (hdnDAType1.Value == "DP" || hdnDAType1.Value == "OD" || hdnDAType2.Value == "DP" || hdnDAType2.Value == "OD")) ||
                     (hdnOTAllow.Value.Contains("3,") && (hdnDAType1.Value == "WOP" || hdnDAType2.Value == "WOP")) ||
                    (hdnOTAllow.Value.Contains("4,") && (hdnDAType1.Value == "PHP" || hdnDAType2.Value == "PHP"))))
                {
                    // On a day type that is not allowed, only a non-zero OT claim is refused, so
                    // zero OT with all hours as CO+ still passes. The message lists the allowed
                    // day types; for example, OTAllow "2,4," gives [DP/OD/PHP].
                    if (Microsoft.VisualBasic.Conversion.Val(txtOTHours.Text) > 0)
                    {
                        string strSelectedDayTypes = "";

                        if (hdnOTAllow.Value.Contains("2,"))
                        {
                            strSelectedDayTypes = "DP/OD";
                        }
                        if (hdnOTAllow.Value.Contains("3,"))
                        {
                            strSelectedDayTypes += strSelectedDayTypes.Trim() == "" ? "WOP" : "/WOP";
                        }
                        if (hdnOTAllow.Value.Contains("4,"))
                        {
                            strSelectedDayTypes += strSelectedDayTypes.Trim() == "" ? "PHP" : "/PHP";
                        }

                        lblErrMsg.Text = "* Can apply " + hdnNomenclatureOT.Value + " only for selected Day Types [" + strSelectedDayTypes + "]";
                        return false;
                    }
                }
            }

            // For example, with 7 past days, any date earlier than today minus 7 days is refused.
            // A setting of 0 or an empty one skips the check.
            int iOTtoCOPastDays = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnOTtoCOPastDays.Value));
            if (iOTtoCOPastDays > 0)
            {
                if (Convert.ToDateTime(this.txtForDate.Text) < DateTime.Today.AddDays(iOTtoCOPastDays * -1))
                {
                    lblErrMsg.Text = "* Can not apply " + hdnNomenclatureOT.Value + " for more than last " + iOTtoCOPastDays + " days.";
                    return false;
                }
            }
        }

        if (txtTotalCOHrs.Visible)
        {
            // The sum goes through General.AddOTHrs, the same call the page method uses, and is
            // then compared with the actual OT.
            double lTotalHrs = General.AddOTHrs(Microsoft.VisualBasic.Conversion.Val(COHrs), Microsoft.VisualBasic.Conversion.Val(TotalOT));

            if (Microsoft.VisualBasic.Conversion.Val(COHrs) < 0)
            {
                lblErrMsg.Text = "* CO Hours can not be less than zero.";
                returnValue = false;
            }
            else if (lTotalHrs == 0)
            {
                lblErrMsg.Text = "* Total " + hdnNomenclatureOT.Value + " & CO Hours can not be zero.";
                returnValue = false;
            }
            else if (lTotalHrs > Microsoft.VisualBasic.Conversion.Val(ActualOT))
            {
                lblErrMsg.Text = "* Total " + hdnNomenclatureOT.Value + " & CO Hours can not be greater than Actual " + hdnNomenclatureOT.Value + " Hours for selected date.";
                returnValue = false;
            }

            // The same hours.minutes rule as in ValidOTHrs, applied to the CO+ value.
            if (COHrs.Contains(".") && returnValue)
            {
                //checking whether value is in HH.MM format else not
                string[] lsplithrs = COHrs.Split('.');
                if (lsplithrs.Length > 0)
                {
                    if (Microsoft.VisualBasic.Conversion.Val(lsplithrs[1] ?? "") > 59)
                    {
                        lblErrMsg.Text = "* CO Hours Decimal value can not be greater than 59.";
                        returnValue = false;
                    }
                }
            }
        }

        return returnValue;
    }
    #endregion ValidateOTCOPlus

    /// <summary>
    /// Shows the exception message on the page; nothing else is done with the exception here.
    /// </summary>
    private void ReturnToErrorPage(Exception ex)
    {
        lblErrMsg.Text = ex.Message;
    }
}
