/*
 * Shows the leave applications of team members for whom the current employee acts as substitute
 * approver, and records that employee's approve or reject decision. Page_Load decodes the rp query
 * value into hdnReqestFilter, copies settings into hidden fields and binds ListView1 through
 * FillExpenseApproveList, which turns the filter text into a number and sets up SqlDataSource1.
 * ItemDataBound depends on objempinfo, which is created just before each bind, to fill employee
 * details per row. Selecting a row stores its TransNo in HdnTransNo, and FillLeaveDetails then
 * fills the detail panel. The status dropdown and agree checkbox control btnSave, whose handler
 * reloads the application, may apply the DP restriction, and saves the decision.
 */
using System;
using System.Data;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using SpineCommon;
using Microsoft.VisualBasic;

public partial class Leave_TeamMemberAppr: System.Web.UI.Page
{
    #region"Variable Declaration"
    SpineExpense.ExpenseEntry objExpenseEntry = null;
    /// <summary>
    /// Created in FillExpenseApproveList right before ListView1.DataBind and read for every row in
    /// ListView1_ItemDataBound; on a request that binds without that method it stays null and the
    /// employee fields are left as bound.
    /// </summary>
    SpineHREss.EmpInfo objempinfo = null;
    HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    HRLeave.EmpLeaveApp objLeave = null;
    /// <summary>
    /// Folder segment passed to the General path helpers to locate employee photos.
    /// </summary>
    string Expense_EmpPhoto = "/EmpPhotoes/";
    string Claim_ExpenseVouch = "/ExpenseVouch/";
    #endregion

    #region"Events"
    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET only accepts a Page.Theme assignment in PreInit or earlier, so the theme cannot
        // be set in Page_Load.
        this.Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        if(!IsPostBack)
        {
            // rp is decoded only when it is non-blank after trimming; the decoded text becomes
            // both the header and the list filter.
            if (((System.Convert.ToString(Request["rp"])?? "").Trim()) != "")
            { hdnReqestFilter.Value = General.DecodeData(System.Convert.ToString(Request["rp"]));}

            hdnShowHide.Value = "0";
            //To Display All records (both Y and N) in the dropdown
            cboStatus.Items.Add(new System.Web.UI.WebControls.ListItem("Yes", "2"));
            cboStatus.Items.Add(new System.Web.UI.WebControls.ListItem("No", "3"));

            objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            // Loads the settings that fill the hidden fields below, where client script can read
            // them.
            objUserSetUp.getTESettings();
            hdnShowAttenDayTypeTE.Value = objUserSetUp.ShowAttenDayTypeTE;            
            hdnSetBackDateExpLimitforApr.Value = objUserSetUp.SetBackDateExpLimitforApr;
            hdnIsShowCurrency.Value = objUserSetUp.ShowCurrConvTE;
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx" + "?cl=" + General.EncodeData("Substitute");
            lblTopHeader.Text = "Substitute Approver ";
            // The filter comes from the query string, so it is HTML-encoded before it is shown.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));

            FillExpenseApproveList();
            ManageView(true);
            divExpenseDetails.Visible = false;
        }
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblDesigName = null;
            Label lblDept = null;
            Label lblAppDate = null;
            Label lblFromDate = null;
            Label lblToDate = null;
            Label lblGrade = null;
            Label lblBranch = null;
            Label lblTransNo = null;
            Literal LtrlRemark = null;
            Literal LtrllblDays = null;
            Literal LtrlLeaveType = null;
            HtmlControl imgEmployee = null;
            HtmlControl divBox = null;
            HiddenField hdnEmpCode = null;
            CheckBox chkItem = null;

            // DataItemIndex is zero-based, so the alternate class goes on rows 0, 2, 4, which are
            // the first, third and fifth items shown.
            if ((e.Item.DataItemIndex % 2) == 0)
            {
                divBox = (HtmlControl)e.Item.FindControl("divBox");
                if ((divBox != null))
                {
                   divBox.Attributes.Add("class", "boxContent ExpenseLstAlternateRow");
                }
            }
            lblTransNo = (Label)e.Item.FindControl("lblTransNo");
            // Only items that contain lblTransNo get the employee details; each such row triggers
            // its own EmpInfo lookup.
            if ((lblTransNo != null))
            {
                if ((objempinfo != null))
                {
                    lblDesigName = (Label)e.Item.FindControl("lblDesigName");
                    lblDept = (Label)e.Item.FindControl("lbldept");
                    lblGrade = (Label)e.Item.FindControl("lblGrade"); 
                    lblBranch = (Label)e.Item.FindControl("lblBranch");                  
                    imgEmployee = (HtmlControl)e.Item.FindControl("imgEmployee");
                    hdnEmpCode = (HiddenField)e.Item.FindControl("hdnEmpCode");

                    if ((imgEmployee != null && lblDesigName != null) && lblDept != null && hdnEmpCode != null)
                    {
                        // Conversion.Val reads the leading number of the hidden code and returns 0
                        // when the value is empty.
                        objempinfo.CallFill_EmpInfo(Convert.ToInt32(Conversion.Val(hdnEmpCode.Value ?? "")));
                        // Falls back to the default EmpPhoto.jpg when the employee has no photo
                        // name or the file is not found under the user data path.
                        if ((objempinfo.Photo.Trim() != "") && General.CheckFileExists(General.GetUserDataPath(Expense_EmpPhoto,objempinfo.Photo )))
                        {
                            imgEmployee.Attributes.Add("src", General.GetImagePath(Expense_EmpPhoto, objempinfo.Photo, "~/"));
                        }
                        else
                        {
                            imgEmployee.Attributes.Add("src", General.GetImagePath(Expense_EmpPhoto, "EmpPhoto.jpg", "~/"));
                        }                        
                        lblDesigName.Text = objempinfo.DesigName;
                        lblDept.Text = objempinfo.Dept;
                        lblGrade.Text = objempinfo.Grade;
                        lblBranch.Text = objempinfo.Branch;
                    }
                }              
            }
           
            lblAppDate = (Label)e.Item.FindControl("lblAppDate");
            if ((lblAppDate != null))
            {
                // Blank dates are left blank rather than formatted; the same format code is used
                // for every date on the page.
                if (lblAppDate.Text.Trim() != string.Empty)
                { lblAppDate.Text = "Apply Date : " + SpineCommon.GlobalFunctions.FormatDate(lblAppDate.Text, 6); }
            }
            lblFromDate = (Label)e.Item.FindControl("lblFromDate");
            lblToDate = (Label)e.Item.FindControl("lblToDate");
            if ((lblFromDate != null))
            {
                if (lblFromDate.Text.Trim() != string.Empty)
                { lblFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblFromDate.Text, 6); }
            }
            if ((lblToDate != null))
            {
                if (lblToDate.Text.Trim() != string.Empty)
                { lblToDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblToDate.Text, 6); }
            }
            LtrlRemark = (Literal)e.Item.FindControl("LtrlRemark");
            if ((LtrlRemark != null))
            {
                if (LtrlRemark.Text.Trim() != string.Empty)
                { LtrlRemark.Text = "Remark : " + LtrlRemark.Text; }
            }         
            LtrllblDays = (Literal)e.Item.FindControl("LtrllblDays");
            if ((LtrllblDays != null))
            {
                if (LtrllblDays.Text.Trim() != string.Empty)
                { LtrllblDays.Text = "App Days : " + LtrllblDays.Text; }
            }
            LtrlLeaveType = (Literal)e.Item.FindControl("LtrlLeaveType");
            if ((LtrlLeaveType != null))
            {
                if (LtrlLeaveType.Text.Trim() != string.Empty)
                { LtrlLeaveType.Text = "Leave Type : " + LtrlLeaveType.Text; }
            }
            // The row checkbox stays visible only when the filter is exactly "Recent
            // Applications".
            if ((Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications") == true)
            {               
                chkItem = (CheckBox)e.Item.FindControl("chkItem");
                chkItem.Visible = false;
            }            
        }
        catch (Exception)
        {
        }
    }
    protected void ListView1_DataBound(Object sender, EventArgs e)
    {
        if ((ListView1.Items.Count == 0))
        {
        }
        else
        {
            // hdnTotalRecordCount is written by SqlDataSource1_Selected during the select, which
            // runs before this event. With 5 or fewer records the pager is hidden, and an empty
            // value counts as 0.
            if ((Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5))
            {
                HtmlControl divPager = null;//odiv pager Attribute to find the ListView pager      
                divPager = (HtmlControl)ListView1.FindControl("divPager");
                if ((divPager != null))
                {
                    divPager.Visible = false;
                }
            }
        }
    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding here also recreates objempinfo, so rows on the new page still get employee
        // details.
        FillExpenseApproveList();
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // For a select, AffectedRows is the number of rows returned, which is the value the pager
        // check reads.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            DataTable dtExpenseDetail = null;
            HiddenField hdnEmpCode = null;
            HiddenField hdnVouchNo = null;
            objExpenseEntry = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            // SelectedIndex points into the items of the page currently shown.
            Label lblTransNo = (Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblTransNo");
            HdnTransNo.Value = lblTransNo.Text;
            FillLeaveDetails();
            divExpenseDetails.Visible = true;

            HtmlControl divPager = null;//odiv pager Attribute to find the ListView pager      
            divPager = (HtmlControl)ListView1.FindControl("divPager");
            if ((divPager != null))
            {
                divPager.Visible = false;
            }
            // Save stays disabled until the agree checkbox is ticked.
            btnSave.Enabled = false;
            ScriptManager.RegisterStartupScript(this.Page, this.Page.GetType(), "text", "ShowArrow()", true);
        }
        catch (Exception)
        {
        }
    }
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // InputValidation writes its own message to lblErrMsg when it fails.
            if (InputValidation() == true)
            {
                string strMsg = "";
                objLeave = new HRLeave.EmpLeaveApp();
                // Convert.ToInt32 throws if no row was selected; the catch below then sends the
                // user to the error page.
                objLeave.TransNo = Convert.ToInt32(HdnTransNo.Value);
                objLeave.CallFill_LeaveApp(ref strMsg);
                objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                // Loads the setting that decides whether the DP restriction applies.
                objUserSetUp.WebUserSetup();
                var blIsLvExist = false;
                //Restrict Substitute to Approve DP marked dates
                if (Convert.ToString(objUserSetUp.RestrictleavemusterasmarkDP ?? "") == "Y" && cboStatus.SelectedValue=="2")
                {
                    objLeave.TransNo = Convert.ToInt32(this.HdnTransNo.Value);
                    if (objLeave.CallFill_LeaveApp(ref strMsg))
                    {
                        // Uses the employee, date range, day types and half-day types from the
                        // reloaded application to look for DP marked in the muster.
                        blIsLvExist = objLeave.RestrictleaveforDP(objLeave.EmpCode, objLeave.LeaveFromDate, objLeave.LeaveToDate, objLeave.Type1, objLeave.Type2, objLeave.HalfType1, objLeave.HalfType2);
                        if (blIsLvExist)
                        {
                            lblErrMsg.Text = "As 'DP' has been marked in the muster, the leave application cannot be approved.";
                            return;
                        }
                    }
                    // A message from loading the application also stops the save.
                    if (!string.IsNullOrEmpty(strMsg))
                    {
                        lblErrMsg.Text = strMsg;
                        return;
                    }
                }
                // These fields record the substitute's decision; the status byte is 2 or 3, taken
                // from the dropdown.
                objLeave.CallByTeamMemberAsAppr = true;
                objLeave.AltActionDate = DateTime.Today;
                objLeave.AltRemark = txtApprRemark.Text.Trim();
                objLeave.AltStatus = Convert.ToByte(cboStatus.SelectedValue);
                objLeave.SaveFill(false, ref strMsg, false, false);
                if (strMsg == "")
                {
                    // Passing false ends the request without aborting the thread, so the exception
                    // handler below is not triggered by the redirect.
                    Response.Redirect("~/Leave/TeamMemberAppr.aspx?rp=SW4gUHJvY2Vzcw", false);
                }
                else
                {
                    lblErrMsg.Text = strMsg;
                }
            }
        }
        catch (Exception exc)
        {
            // The exception is stored on GlobalFunctions before redirecting to ErrorPage.aspx.
            GlobalFunctions.gException = exc;
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        // Reloads the page with the raw rp value, which throws away the selection and any edits.
        Response.Redirect("~/Leave/TeamMemberAppr.aspx?rp=" + Convert.ToString(Request["rp"] ?? "").Trim());
    } 
    #endregion

    #region"Methods"
    private void FillExpenseApproveList()
    {
        try
        {
            int intFilter = 0;
            // Maps the filter text to a number, for example "Approved" gives 2. Any other text,
            // including "Recent Applications", keeps 0.
            if (hdnReqestFilter.Value == "In Process")
            {
                intFilter = 1;
            }
            else if (hdnReqestFilter.Value == "Approved")
            {
                intFilter = 2;
            }
            else if (hdnReqestFilter.Value == "Rejected")
            {
                intFilter = 3;
            }
            else if (hdnReqestFilter.Value == "Lapsed")
            {
                intFilter = 4;
            }
            objLeave = new HRLeave.EmpLeaveApp();
            // Configures SqlDataSource1 by reference for the current employee and the chosen
            // filter; the ListView pulls its data from it.
            objLeave.TeamMemberLeaveApplication(ref SqlDataSource1, intFilter, General.GetCurrentEmp(), ""); 
            // Must be created before DataBind because ItemDataBound reads it for each row.
            objempinfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
            ListView1.DataBind();
        }
        catch (Exception)
        {
        }
    }
    private void ManageView(bool showListView)
    {
    }
    private void FillLeaveDetails()
    {
        try
        {
            string strMsg = "";
            objLeave = new HRLeave.EmpLeaveApp();
            objLeave.TransNo = Convert.ToInt32(HdnTransNo.Value);
            // Fills the application fields used below, including EmpCode, dates, half types and
            // AltStatus.
            objLeave.CallFill_LeaveApp(ref strMsg);

            lblToDate.Text = "For the period : " + GlobalFunctions.FormatDate(Convert.ToString(objLeave.LeaveFromDate),6);
            lblToDate.Text = lblToDate.Text + " To " + GlobalFunctions.FormatDate(Convert.ToString(objLeave.LeaveToDate),6);

            lblLeaveType.Text = objLeave.UserAppType + "(Days : " + objLeave.AppDay + ")";

            // An empty half type shows "---", "F" shows "First Half", and any other value shows
            // "Second Half".
            lblType1.Text = (Convert.ToString(objLeave.HalfType1) == "") ? "---" : (objLeave.HalfType1 == "F") ? "First Half" : "Second Half";
            lblType2.Text = (Convert.ToString(objLeave.HalfType2) == "") ? "---" : (objLeave.HalfType2 == "F") ? "First Half" : "Second Half";

            lblRemark.Text = Convert.ToString(objLeave.Remarks);
            lblLeaveCategory.Text = Convert.ToString(objLeave.LeaveReason);

            txtApprRemark.Text = Convert.ToString(objLeave.AltRemark);

            // The labels contain inline bold markup, so they are rendered as HTML.
            lblEmpName.Text = "<b>Employee Name :</b> " + objLeave.EmpName.ToUpper() + " - " + objLeave.EmpTcode;
            lblGrade.Text = "<b>Grade :</b> " + objLeave.Grade;
            lblBranch.Text = "<b>Branch :</b> " + objLeave.Branch;
            lblDept.Text = "<b>Department :</b> " + objLeave.Department;
            lblDesignation.Text = "<b>Designation :</b> " + objLeave.Designation;
            lblCategory.Text = "<b>Category :</b> " + objLeave.Category;
            lblUnit.Text = "<b>Unit :</b> " + objLeave.Unit;
            lblDivision.Text = "<b>Division :</b> " + objLeave.Division;
            lblGroup.Text = "<b>Group :</b> " + objLeave.Group;

            objempinfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
            // A second lookup supplies the confirmation and joining dates, which the leave object
            // does not carry.
            objempinfo.CallFill_EmpInfo(objLeave.EmpCode);
            lblConfirm.Text = "<b>Confirmation Dt :</b> " + GlobalFunctions.FormatDate(objempinfo.ConfirmDate.ToString(), 6);
            lblJoiningDt.Text = "<b>Joining Date :</b> " + GlobalFunctions.FormatDate(objempinfo.DoJoin.ToString(),6);
            
            // After a row is selected, Back returns to this list with the same rp instead of the
            // home page.
            btnBack.NavigateUrl = "~/Leave/TeamMemberAppr.aspx?rp=" + Convert.ToString(Request["rp"] ?? "").Trim();
            
            // A status of 1 is treated as still open: the controls become editable and the
            // dropdown returns to its first item. Any other status shows the recorded decision as
            // read-only.
            if (objLeave.AltStatus == 1 && objLeave.AltStatus != null)
            {
                cboStatus.Enabled = true;
                cboStatus.SelectedIndex = 0;
                txtApprRemark.Enabled = true;
                chkAgree_DisAgree.Visible = true;
                chkAgree_DisAgree.Enabled = true;
                SetChkAgreeCaption();
            }
            else
            {               
                cboStatus.SelectedValue = Convert.ToString(objLeave.AltStatus);
                cboStatus.Enabled = false;
                txtApprRemark.Enabled = false;
                chkAgree_DisAgree.Enabled = false;
                // SetChkAgreeCaption clears the checkbox, so the Checked = true below has to come
                // after this call.
                SetChkAgreeCaption();
                btnSave.Enabled = false;
                chkAgree_DisAgree.Checked = true;
            }
        }
        catch (Exception exc)
        {
            GlobalFunctions.gException = exc;
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }
    protected void ListView2_DataBound(object sender, EventArgs e)
    {
    }
    protected void drpAppStatus_SelectedIndexChanged(object sender, EventArgs e)
    {
    }
    #endregion

    #region"EXTRA_Functions"
    /// <summary>
    /// Every check runs and the last failing one sets the message. For example, a rejection with a
    /// blank remark shows the blank-remark message. The length limit is tested on the untrimmed
    /// text.
    /// </summary>
    private bool InputValidation()
    {
        bool blnReturn = true;
        // The remark passes only when both General checks return true.
        if (!(General.SpecialChars(txtApprRemark.Text.Trim()) == true && General.IsSpecialCharsAllow(txtApprRemark.Text.Trim()) == true))
        {
            lblErrMsg.Text = "Reason can not contain special characters.";
            blnReturn = false;
        }
        else if (txtApprRemark.Text.Length > 100)
        {
            lblErrMsg.Text = "Reason can not be more than 100 characters.";
            blnReturn = false;
        }
        if (cboStatus.SelectedValue == "3" && txtApprRemark.Text.Trim() == "")
        {
            lblErrMsg.Text = "Reason can not be blank for Rejected application.";
            blnReturn = false;
        }

        return blnReturn;
    }
    #endregion
    /// <summary>
    /// Clears the agreement first, so any change of status needs a new confirmation; a value other
    /// than 2 or 3 keeps the previous caption.
    /// </summary>
    private void SetChkAgreeCaption()
    {
        chkAgree_DisAgree.Checked = false;
        if (cboStatus.SelectedValue == "2")
        {
            chkAgree_DisAgree.Text = " I agree to attend duty on behalf of his/her request.";
        }
        else if (cboStatus.SelectedValue == "3")
        {
            chkAgree_DisAgree.Text = " I disagree to attend duty on behalf of his/her request.";
        }
        ScriptManager.RegisterStartupScript(this.Page, this.Page.GetType(), "text", "ShowArrow1()", true);
    }
    protected void cboStatus_SelectedIndexChanged(object sender, EventArgs e)
    {
        SetChkAgreeCaption();
        // Hides divlistview and disables Save until the new caption is agreed to.
        divlistview.Visible = false;
        btnSave.Enabled = false;
        chkAgree_DisAgree.Checked = false;
        lblErrMsg.Text = string.Empty;
        // This uses the same type and key as the call inside SetChkAgreeCaption, so only one of
        // the two registrations is kept.
        ScriptManager.RegisterStartupScript(this.Page, this.Page.GetType(), "text", "ShowArrow1()", true);
    }
    protected void chkAgree_DisAgree_CheckedChanged(object sender, EventArgs e)
    {
        // Save is enabled only while the checkbox is ticked; the enabled state is kept on the
        // server across postbacks.
        if(chkAgree_DisAgree.Checked==true)
        {
            btnSave.Enabled = true;
        }
        else
        {
            btnSave.Enabled = false;
        }
        divlistview.Visible = false;
        lblErrMsg.Text = string.Empty;
        ScriptManager.RegisterStartupScript(this.Page, this.Page.GetType(), "text", "ShowArrow1()", true);
    }
}
