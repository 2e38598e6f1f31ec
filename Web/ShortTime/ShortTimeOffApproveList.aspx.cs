/*
 * Lists short time off requests for the filter passed in the rp query value and lets the current
 * employee approve or reject the checked ones in one go. Page_Load decodes the filter into
 * hdnReqestFilter, which the page layout, FillShortTimeOff and ListView1_ItemDataBound all read;
 * only "Recent Applications" shows the checkboxes and the action panel. FillShortTimeOff prepares
 * SqlDataSource1 and rebinds ListView1, whose Selected event stores the row count used to hide the
 * pager. btnSave_Click walks the checked rows, runs the workflow, remark, day type and lock checks
 * for each, saves it with SaveShortLeaveTrans, and then redirects to the HOD request home.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using Microsoft.VisualBasic;

using System.Data;
using SpineCommon;
using SpineAttendance;

using SpineExpense;
using SpineHREss;
using SpineWorkFlow;

public partial class ShortTime_ShortTimeOffApproveList : System.Web.UI.Page
{
    private const string EntryByHR = "HR";
    private const string EntryByHOD = "HOD";
    private const string EntryByEMP = "Emp";
    /// <summary>
    /// Put into hdnCallFrom by Page_Load to mark this page as the approver's view.
    /// </summary>
    private const string Approver = "Apr";

    SpineExpense.TravelRequest objTR = null;
    /// <summary>
    /// Created by FillShortTimeOff before the bind and reused by ListView1_ItemDataBound for every
    /// row; when it is null the row handler leaves designation and department as bound.
    /// </summary>
    SpineHREss.EmpInfo objempinfo = null;
    SpineAttendance.SwipeRequest objSwipe = null;
    /// <summary>
    /// Replaced with a new instance by FillShortTimeOff, FillUDAType and each checked row in
    /// btnSave_Click; on the approve path FillUDAType replaces the row's instance, so the fields
    /// set before saving land on the object FillUDAType created.
    /// </summary>
    SpineAttendance.ShortLeaves objShortLeaves = null;
    string Travel_EmpPhoto = "/EmpPhotoes/";

    /// <summary>
    /// The theme has to be set in PreInit; ASP.NET throws if Page.Theme is changed later in the
    /// page lifecycle.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Setup runs only on the first request; on postback the hidden fields and the status list
        // keep their values.
        if (!Page.IsPostBack)
        {
            try
            {
                // rp is optional; without it hdnReqestFilter keeps its markup value and that value
                // is used as the filter.
                if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
                {
                    hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
                }
                hdnCallFrom.Value = Approver;
                lblErrMsg.Text = "";
                // Uses the same encoded ShortTime category as the redirect after a save, so both
                // return to the same list.
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData(("ShortTime"));
                lblTopHeader.Text = "Short Time Off";
                // The filter comes from the query string and is HTML-encoded before it is shown as
                // label text.
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));
                #region Recent Application Request Details
                // Only the Recent Applications filter allows actions: other filters hide the
                // action panel here and the row checkboxes in ListView1_ItemDataBound.
                if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
                {
                    pnlEdit.Visible = false;
                }
                else
                {
                    // A and R are the values btnSave_Click tests and saves as AppStatus; Approve
                    // is preselected.
                    drpAppStatus.Items.Clear();
                    drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                    drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                    drpAppStatus.SelectedIndex = 0;
                }
                #endregion Recent Application Request Details

                FillShortTimeOff();
            }
            catch (Exception ex)
            {
                lblErrMsg.Text = ex.Message;
            }
        }
    }

    /// <summary>
    /// Passes SqlDataSource1 by reference to GetAdminSqlNew with the filter and current employee,
    /// then DataBind runs the select, raising SqlDataSource1_Selected, ListView1_ItemDataBound for
    /// each row and ListView1_DataBound. objempinfo must exist before DataBind because the row
    /// handler reads it. Errors are shown in lblErrMsg instead of being thrown.
    /// </summary>
    private void FillShortTimeOff()
    {
        try
        {
            objShortLeaves = new ShortLeaves();
            objShortLeaves.GetAdminSqlNew(ref SqlDataSource1, Convert.ToString(hdnReqestFilter.Value ?? ""), General.GetCurrentEmp().ToString());
            objempinfo = new EmpInfo(Convert.ToString(Session["Provider"]));
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// Rebinding through FillShortTimeOff sets up the query and objempinfo again for the new page.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillShortTimeOff();
    }

    /// <summary>
    /// Turns each bound row's raw label values into display text: captions are added, dates and
    /// times are formatted, request type codes become names, and designation and department are
    /// looked up. An exception stops formatting that row and its message goes to lblErrMsg.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblAppID = null, lblEmp_Code = null, lblEmpName = null, lblReqDate = null, lblLeaveReqType = null, lblLeave_Minutes = null, lblLeave_FromTime = null, lblLeave_ToTime = null, lblRemark = null, lblWorkLogDate = null, lblDesigName = null, lbldept = null;
            HtmlControl divBox=null;
            CheckBox chkItem = null;

            HiddenField hdnReqDate = null,hdnEmpid=null;
            // Even DataItemIndex values, 0, 2, 4 and so on, get the alternate row class on divBox.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (HtmlControl)e.Item.FindControl("divBox");
                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent ShortTimeLstAlternateRow");
                }
            }

            // Checkboxes are hidden for any filter other than Recent Applications, matching the
            // hidden action panel.
            chkItem = (CheckBox)e.Item.FindControl("chkItem");

            if (chkItem != null)
            {
                if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
                {
                    chkItem.Visible = false;
                }
            }
            // Empty text is left as it is, so a row without a date gets no caption.
            lblReqDate = (Label)e.Item.FindControl("lblReqDate");
            if (lblReqDate != null)
            {
                if (lblReqDate.Text != "")
                {
                    lblReqDate.Text = "Request Date: " + SpineCommon.GlobalFunctions.FormatDate(lblReqDate.Text, 6);

                }
            }
            lblAppID = (Label)e.Item.FindControl("lblAppID");
            if (lblAppID != null)
            {
                if (lblAppID.Text.Trim() != "")
                {
                    lblAppID.Text = "App ID: " + lblAppID.Text;
                }
            }
            // The code label is rewritten as "name - code"; the name label itself keeps the bare
            // name.
            lblEmp_Code = (Label)e.Item.FindControl("lblEmp_Code");
            lblEmpName = (Label)e.Item.FindControl("lblEmpName");
            if (lblEmp_Code != null)
            {
                if (lblEmp_Code.Text.Trim() != "")
                {
                    lblEmp_Code.Text = lblEmpName.Text + " - " + lblEmp_Code.Text;
                }
            }
            lblLeaveReqType = (Label)e.Item.FindControl("lblLeaveReqType");
            if (lblLeaveReqType != null)
            {
                // Codes 1, 2 and 3 are the values the entry page offers in its request type list;
                // any other code is shown unchanged.
                if (lblLeaveReqType.Text.Trim() == "1")
                {
                    lblLeaveReqType.Text = "Request Type : Late Coming";
                }
                else if (lblLeaveReqType.Text.Trim() == "2")
                {
                    lblLeaveReqType.Text = "Request Type : Early Going";
                }
                else if (lblLeaveReqType.Text.Trim() == "3")
                {
                    lblLeaveReqType.Text = "Request Type: Break Between Working Hours";
                }
            }
            lblLeave_Minutes = (Label)e.Item.FindControl("lblLeave_Minutes");
            if (lblLeave_Minutes != null)
            {
                if (lblLeave_Minutes.Text.Trim() != "")
                {
                    lblLeave_Minutes.Text = "Minutes : " + lblLeave_Minutes.Text;
                }
            }
            lblLeave_FromTime = (Label)e.Item.FindControl("lblLeave_FromTime");
            lblLeave_ToTime = (Label)e.Item.FindControl("lblLeave_ToTime");
            // From and to time are shown together in the from label, both passed through
            // FormatTime with the same format argument.
            if (lblLeave_FromTime != null)
            {
                if (lblLeave_FromTime.Text.Trim() != "")
                {
                    lblLeave_FromTime.Text = "From Time/To Time : " + SpineCommon.GlobalFunctions.FormatTime(lblLeave_FromTime.Text, 106) + " - " + SpineCommon.GlobalFunctions.FormatTime(lblLeave_ToTime.Text, 106);
                }
            }
            lblRemark = (Label)e.Item.FindControl("lblRemark");
            if (lblRemark != null)
            {
                if (lblRemark.Text.Trim() != "")
                {
                    // The remark is free text, so it is HTML-encoded before the caption is added.
                    lblRemark.Text = "Remark : " + HttpUtility.HtmlEncode(lblRemark.Text);
                }
            }

            lblWorkLogDate = (Label)e.Item.FindControl("lblWorkLogDate");
            if (lblWorkLogDate != null)
            {
                if (lblWorkLogDate.Text.Trim() != "")
                {
                    lblWorkLogDate.Text = "App. Date : " + SpineCommon.GlobalFunctions.FormatDate(lblWorkLogDate.Text, 6);
                }
            }
            // The hidden request date is rewritten into display format, and btnSave_Click later
            // reads it back with Convert.ToDateTime, so that format must stay parseable by the
            // server's culture.
            hdnReqDate = (HiddenField)e.Item.FindControl("hdnReqDate");
            if (hdnReqDate.Value != null)
            {
                hdnReqDate.Value = SpineCommon.GlobalFunctions.FormatDate(hdnReqDate.Value, 6);
            }

            #region "Bind to Designation and department"
            // Each row costs one CallFill_EmpInfo lookup; Val turns a blank or non-numeric id into
            // 0 before the Int32 conversion.
            hdnEmpid = (HiddenField)e.Item.FindControl("hdnEmpid");
            if (hdnEmpid != null)
            {
                
                if (objempinfo != null)
                {
                    lblDesigName = (Label)e.Item.FindControl("lblDesigName");
                    lbldept = (Label)e.Item.FindControl("lbldept");
                    if (lblDesigName != null && lbldept != null)
                    {
                        objempinfo.CallFill_EmpInfo(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnEmpid.Value ?? "")));
                        lblDesigName.Text = objempinfo.DesigName;
                        lbldept.Text = objempinfo.Dept;
                    }
                }
            }
            #endregion
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        try
        {
            HtmlControl divPager;
            // SqlDataSource1_Selected fires before this handler, so hdnTotalRecordCount already
            // holds this select's total; a total of 5 or fewer hides the pager.
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
                {
                    divPager = null;
                    divPager = (HtmlControl)ListView1.FindControl("divPager");
                    if (divPager != null)
                    {
                        divPager.Visible = false;
                    }
                }
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// AffectedRows is the row count reported for the select, kept in a hidden field for
    /// ListView1_DataBound.
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    /// <summary>
    /// Checked rows are handled in list order, and each one must pass the workflow check, the
    /// remark rules and, on approval, the day type and lock checks before it is saved. The first
    /// row that fails a check or its save sets lblErrMsg and returns, so rows already saved stay
    /// saved and later rows are not touched. If the loop finishes, the list is refilled and the
    /// browser goes back to the HOD home.
    /// </summary>
    protected void btnSave_Click(object sender, System.EventArgs e)
    {
        try
        {
            CheckBox chkItem = null;
            HiddenField hdnRequestID = null, hdnApproverCode = null, hdnReqDate = null, hdnEmpid = null, hdnFromTime = null, hdnRequestType = null, hdnWorkLogDate = null, hdnMinuts = null;

            Label lblEmpName = null;
            Label lblEmp_Code = null;
            Label lblReqDate = null;
            Label lblLeave_Minutes = null;
            Label lblLeaveReqType = null;
            Label lblLeave_FromTime = null;
            int i = 0;
            int j = 0;
            bool boSelect = false;
            bool ISUDA = false;
            // j is the last index, so the loop covers only the items on the current page.
            j = ListView1.Items.Count - 1;
            for (i = 0; i <= j; i++)
            {
                chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                if (chkItem != null)
                {
                    if (chkItem.Checked)
                    {
                        boSelect = true;

                        hdnRequestID = (HiddenField)ListView1.Items[i].FindControl("hdnRequestID");
                        hdnApproverCode = (HiddenField)ListView1.Items[i].FindControl("hdnApproverCode");
                        hdnReqDate = (HiddenField)ListView1.Items[i].FindControl("hdnReqDate");
                        hdnEmpid = (HiddenField)ListView1.Items[i].FindControl("hdnEmpid");
                        hdnFromTime = (HiddenField)ListView1.Items[i].FindControl("hdnFromTime");
                        hdnRequestType = (HiddenField)ListView1.Items[i].FindControl("hdnRequestType");
                        hdnMinuts = (HiddenField)ListView1.Items[i].FindControl("hdnMinuts");
                        
                        lblEmpName = (Label)ListView1.Items[i].FindControl("lblEmpName");
                        lblEmp_Code = (Label)ListView1.Items[i].FindControl("lblEmp_Code");
                        lblReqDate = (Label)ListView1.Items[i].FindControl("lblReqDate");
                        lblLeave_Minutes = (Label)ListView1.Items[i].FindControl("lblLeave_Minutes");

                        lblLeaveReqType = (Label)ListView1.Items[i].FindControl("lblLeaveReqType");
                        lblLeave_FromTime = (Label)ListView1.Items[i].FindControl("lblLeave_FromTime");
                        hdnWorkLogDate = (HiddenField)ListView1.Items[i].FindControl("hdnWorkLogDate");
                        objShortLeaves = new ShortLeaves();
                        if (hdnRequestID != null)
                        {
                            // Rows whose request id is blank or zero are passed over without a
                            // message.
                            if (Conversion.Val(hdnRequestID.Value ?? "") != 0)
                            {

                                #region "WorkFlowRules"
                                bool boAllowApproveReject = false;
                                WorkFlowRules objWF = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                                int intMaxStage = objWF.GetMaxStage((Int16)(WorkFlowRules.Modules.ShortTimeOff), Convert.ToInt32(Conversion.Val(hdnRequestID.Value ?? "")));
                                // A max stage of 0 fails the check without calling
                                // ValidateApplicationApproverCheck, because && short-circuits;
                                // either way the action stops for every row.
                                boAllowApproveReject = intMaxStage != 0 && objWF.ValidateApplicationApproverCheck(Convert.ToInt32(Conversion.Val(hdnEmpid.Value)), (Int16)(WorkFlowRules.Modules.ShortTimeOff), intMaxStage);
                                if (!boAllowApproveReject)
                                {
                                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", lblEmpName.Text).Replace("#EmployeeCode", lblEmp_Code.Text);
                                    return;
                                }
                                #endregion "WorkFlowRules"

                                #region "Remark Validation"
                                // The remark is the same for every row, so a remark that breaks
                                // these rules stops at the first checked row before anything is
                                // saved.
                                if (txtRemark.Text.Trim().Length > 255)
                                {
                                    lblErrMsg.Text = "* Remark should not be more than 255 characters.";
                                    return;
                                }
                                
                                if (!(General.SpecialChars(txtRemark.Text.Trim())))
                                {
                                    lblErrMsg.Text = "* Remark can not contain special characters.";
                                    return;
                                }

                                if (drpAppStatus.SelectedValue == "R" && txtRemark.Text.Trim() == "")
                                {
                                    lblErrMsg.Text = "Remark can not be blank while rejecting a application.";
                                    return;
                                }

                                if (drpAppStatus.SelectedValue == "A")
                                {
                                    // The row's employee id and request date go to FillUDAType,
                                    // which sets hdnDAType for the day type checks that follow.
                                    string UDAEmpCode = string.Empty;
                                    string UDAReqDate = string.Empty;
                                    UDAEmpCode = hdnEmpid.Value;
                                    UDAReqDate = hdnReqDate.Value;
                                    FillUDAType(UDAEmpCode, UDAReqDate);

                                    // To Allow Approver, Check DA Type
                                    if ((DateTime.Today.Date) > Convert.ToDateTime(hdnReqDate.Value) && hdnDAType.Value.Trim() == "")
                                    {
                                        lblErrMsg.Text = "To make request, day type should be marked with any of the following DP, ABS, WOP, PHP, CO + ";
                                        return;
                                    }
                                    // hdnDAType is a comma list, and at least one entry must match
                                    // DP, ABS, WOP, PHP or CO+ ignoring case; "WO,ABS" passes on
                                    // ABS while "WO" alone fails. An empty type is rejected only
                                    // for past dates, by the check above.
                                    if (hdnDAType.Value.Trim() != "")
                                    {
                                        string[] strArrSplitedDAType = hdnDAType.Value.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries);
                                        List<string> arrSplitedDAType = new List<string>(hdnDAType.Value.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries));
                                        List<string> allowedDATypes = new List<string>() { "DP", "ABS", "WOP", "PHP", "CO+" };
                                        bool status = false;
                                        foreach (var day in arrSplitedDAType)
                                        {
                                            if (allowedDATypes.Contains(day, StringComparer.OrdinalIgnoreCase))
                                            {
                                                status = true;
                                                break;
                                            }
                                        }
                                        if (!status)
                                        {
                                            lblErrMsg.Text = "* To make request, day type should be marked with any of the following DP, ABS, WOP, PHP, CO +";
                                            return;
                                        }
                                    }

                                    // The lock flag is set by reference; 1 blocks approval, and it
                                    // is only looked at when chkDailyAttenEntry returns true.
                                    byte bytIsSavedAtt = 0;
                                    objSwipe = new SwipeRequest();
                                    if (objSwipe.chkDailyAttenEntry(Convert.ToInt32(UDAEmpCode), Convert.ToDateTime(UDAReqDate), ref bytIsSavedAtt))
                                    {
                                        if (bytIsSavedAtt == 1)
                                        {
                                            lblErrMsg.Text = "* Can not Approve Short Time Off as selected date is locked by admin.";
                                            return;
                                        }
                                    }
                                }
                                else
                                {

                                    if (txtRemark.Text.Trim() == string.Empty)
                                    {
                                        lblErrMsg.Text = "* Remark can not be blank while rejecting a application.";
                                        return;
                                    }
                                }
                                #endregion "Remark Validation"

                                // Convert.ToInt32 and Convert.ToDateTime throw on blank or
                                // malformed hidden values; the catch shows the message and ends
                                // the loop.
                                objShortLeaves.TransNo = Convert.ToInt32(hdnRequestID.Value);
                                objShortLeaves.EmpCode = Convert.ToInt32(hdnEmpid.Value);
                                objShortLeaves.LeaveMinutes = Convert.ToInt32(hdnMinuts.Value);
                                objShortLeaves.AppDate = Convert.ToDateTime(hdnWorkLogDate.Value);
                                objShortLeaves.ReqDate = Convert.ToDateTime(hdnReqDate.Value);
                                objShortLeaves.LeaveReqTypetxt = hdnRequestType.Value ;
                                // The HtmlEncode only affects the emptiness test; TimeTxt gets the
                                // raw value and is set only when a from time exists.
                                if (Server.HtmlEncode(hdnFromTime.Value).Trim() != "")
                                {
                                    objShortLeaves.TimeTxt = hdnFromTime.Value ;
                                }
                                objShortLeaves.AppStatus = drpAppStatus.SelectedValue;
                                objShortLeaves.ApprRemark = txtRemark.Text;
                                // The current employee is recorded as approver, final approver and
                                // HOD for this transaction.
                                objShortLeaves.ApprEmp_Code = General.GetCurrentEmp();
                                objShortLeaves.FinalApproverEmpCode = General.GetCurrentEmp();
                                objShortLeaves.HODEmpCode = General.GetCurrentEmp();
                                objShortLeaves.forApproval = true;
                                objShortLeaves.IsCallfromMobile = true;
                                // After a failed save the list is refilled, so rows saved earlier
                                // in this loop show their new state next to the error.
                                if (!objShortLeaves.SaveShortLeaveTrans(false, false))
                                {
                                    lblErrMsg.Text = objShortLeaves.ErrorMsg;
                                    FillShortTimeOff();
                                    return;
                                }


                            }
                        }

                    }
                }
            }

            FillShortTimeOff();
            // Redirect(url) ends the request by throwing ThreadAbortException; the catch below
            // sets lblErrMsg, but the runtime rethrows it, so the browser still leaves the page.
            Response.Redirect("~/HodReqHome.aspx?cl=" + General.EncodeData("ShortTime"));
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// Loads the day types for an employee and date into two hidden fields: hdnUDAType takes column
    /// 0 and adds column 1 after " | ", and hdnDAType takes column 2 and adds column 3 after a
    /// comma. A second value that is empty or "---" is left out, so the row ("A", "---", "DP",
    /// "---") gives "A" and "DP". With no row both fields are cleared, and Convert.ToDateTime
    /// throws on a date it cannot parse.
    /// </summary>
    private void FillUDAType(string strEmpCode, string strReqDate)
    {
        objShortLeaves = new ShortLeaves();
        objShortLeaves.EmpCode = Convert.ToInt32(Conversion.Val(strEmpCode??""));
        objShortLeaves.ReqDate = Convert.ToDateTime(strReqDate);
        DataTable dt = objShortLeaves.getUDAType();
        if (dt != null && dt.Rows.Count > 0)
        {
            hdnUDAType.Value = Convert.ToString(dt.Rows[0][0]);
            hdnDAType.Value = Convert.ToString(dt.Rows[0][2]);
            if (Convert.ToString(dt.Rows[0][1]) != "" && Convert.ToString(dt.Rows[0][1]) != "---")
            {
                hdnUDAType.Value = hdnUDAType.Value + " | " + Convert.ToString(dt.Rows[0][1]);
            }
            if (Convert.ToString(dt.Rows[0][3]) != "" && Convert.ToString(dt.Rows[0][3]) != "---")
            {
                hdnDAType.Value = hdnDAType.Value + "," + Convert.ToString(dt.Rows[0][3]);
            }
        }
        else
        {
            hdnUDAType.Value = "";
            hdnDAType.Value = "";
        }
    }
}
