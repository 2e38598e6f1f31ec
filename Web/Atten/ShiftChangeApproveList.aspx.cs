/*
 * Lists the pending shift change requests that the logged-in user is set up to authorise, and lets
 * that user approve or reject the checked rows in one postback. Page_Load binds the list through
 * setData on the first request. On a postback raised as "Redirect", it sends the user to one of
 * two pages chosen by a session flag. btnSave_Click reads each checked row's hidden fields, checks
 * authorisation, approves or rejects through ClassShiftChangeApp, sends workflow mail, refreshes
 * the employee's roster data for that day and finally rebinds the list through setData. Session
 * must already hold GlobalVariables, UserId, LoginDetail and currentcomp.
 */
using SpineCommon;
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class Atten_ShiftChangeApproveList : System.Web.UI.Page
{
    DataTable dt = new DataTable("DtlTbl");
    #region Events
    /// <summary>
    /// Binds the list only on the first request, so the rows and their checkbox states come from
    /// view state on postbacks until btnSave_Click rebinds them.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            if (!IsPostBack)
            {
                #region Paging
                // The msgt query value is HTML-encoded before it goes into the label, so any
                // markup in the URL is shown as plain text.
                if (Request.QueryString.AllKeys.Contains("msgt"))
                {
                    lblMsg.Text = HttpUtility.HtmlEncode(Request.QueryString["msgt"].ToString());
                }
                setData();
                #endregion
            }
            else
            {
                #region Redirect
                // __EVENTTARGET is the standard ASP.NET form field naming what raised the
                // postback, and client script posts the literal value "Redirect" here.
                if (Request.Form["__EVENTTARGET"] != null)
                {
                    if (Request.Form["__EVENTTARGET"].ToString() == "Redirect")
                    {
                        // Session["DetailPageRedirect"] must be set, or ToString throws and the
                        // catch below logs it. Both branches reset the flag to 0 before
                        // redirecting, so a later Redirect postback takes the second branch unless
                        // the flag is set to "1" again.
                        if (Session["DetailPageRedirect"].ToString() == "1")
                        {
                            Session["DetailPageRedirect"] = 0;
                            string url = AttendanceCommon.pasRed_URL;
                            Response.Redirect(GlobalVariables.RequestPath + url);
                        }
                        else
                        {
                            Session["DetailPageRedirect"] = 0;
                            string url = MasterPage.EmpWorkFlowActions_Redirect("PendingRequestsLink");
                            Response.Redirect(GlobalVariables.RequestPath + url);
                        }
                    }
                }
                #endregion
            }
            Page.Title = "Shift Change Approve List";
            // Stored on every load, including the query string, so other pages can return to this
            // exact URL.
            Session["ReturnUrl"] = HttpContext.Current.Request.Url.AbsoluteUri;
        }
        catch (Exception ex)
        {
            // Failures are only logged, and the user sees no message.
            SysLog.SaveSysLog("Attendance", "ShiftChangeApproveList", "Fail to load page.", ex.Message, (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, Convert.ToString(Session["UserId"]));
        }
    }
    protected void btnSave_Click(object sender, EventArgs e)
    {        
        try
        {
            // "0" is the placeholder choice, and nothing is processed until approve or reject is
            // picked.
            if (drpAppStatus.SelectedValue == "0")
            {
                Label2.Text = "Please select approved / rejected";
                Label2.Visible = true;
            }
            else
            {
                // j counts the unchecked rows. After the loop, j equal to the row count means
                // nothing was checked; for example, 5 rows with none checked gives j = 5 and the
                // "Select atleast one row!" message.
                int j = 0;
                foreach (ListViewItem CurrentItem in ListView1.Items)
                {
                    CheckBox chkItem = (CheckBox)CurrentItem.FindControl("chkItem");
                    if (chkItem.Checked == false)
                    {
                        j = j + 1;
                    }
                }
                string strmsg = "";

                string strCallFrom = "";
                // The check is lowercased, so the letter case of the URL does not matter. The
                // value only chooses the source tag passed to ctlWorkFlowTran for the mail step.
                if (HttpContext.Current.Request.Url.AbsoluteUri.ToString().ToLower().Contains("/pendorg/attenpend.aspx"))
                {
                    strCallFrom = "DONLINE";
                }
                else
                {
                    strCallFrom = "WEBEFFORT";
                }
                foreach (ListViewItem CurrentItem in ListView1.Items)
                {
                    CheckBox chkItem = (CheckBox)CurrentItem.FindControl("chkItem");
                    if (chkItem.Checked == true)
                    {
                        // Runs once per checked row, and its return value is not used.
                        AttendanceCommon.ChkUserAppraisalBased("atten_prg_forshift_change_req", Session["UserId"].ToString());
                        // The IDs passed to FindControl must match the ListView item template. A
                        // missing control gives null, and the resulting exception lands in the
                        // catch, which shows its message.
                        HiddenField hdnTransNo = (HiddenField)CurrentItem.FindControl("hdnTransNo");
                        HiddenField hdnEmp_Code = (HiddenField)CurrentItem.FindControl("hdnEmpCode");
                        HiddenField hdnEmp_Name = (HiddenField)CurrentItem.FindControl("hdnEmp_name");
                        HiddenField hdnFromDate = (HiddenField)CurrentItem.FindControl("hdnFromDate");
                        HiddenField hdnCShift = (HiddenField)CurrentItem.FindControl("hdnShiftCode");
                        HiddenField hdnCintime = (HiddenField)CurrentItem.FindControl("hdnInTime");
                        HiddenField hdnCOutTime = (HiddenField)CurrentItem.FindControl("hdnOutTime");
                        Literal lblCurrShiftDetails = (Literal)CurrentItem.FindControl("lblCurrShiftDetails");
                        HiddenField hdnNShift = (HiddenField)CurrentItem.FindControl("hdnNewShiftCode");
                        HiddenField hdnNIntime = (HiddenField)CurrentItem.FindControl("hdnNewInTime");
                        HiddenField hdnNOuttime = (HiddenField)CurrentItem.FindControl("hdnNewOutTime");
                        Literal lblNewShiftDetails = (Literal)CurrentItem.FindControl("lblNewShiftDetails");
                        HiddenField hdnRemark = (HiddenField)CurrentItem.FindControl("hdnRemark");
                        HiddenField hdnShiftId_curr = (HiddenField)CurrentItem.FindControl("hdnShiftIdcurr");
                        HiddenField hdnShiftId_New = (HiddenField)CurrentItem.FindControl("hdnShiftIdnew");
                        // SelectedIndex 1 leads to the approve path and 2 to the reject path, so
                        // the dropdown's item order must stay placeholder, approve, reject.
                        if (drpAppStatus.SelectedIndex == 1)
                        {
                            ClassShiftChangeApp objNew = new ClassShiftChangeApp();
                            // A non-empty result stops the whole save and shows that text. Rows
                            // handled earlier in this loop stay saved, and the list is not
                            // rebound.
                            string a = objNew.CheckAuthroizationshiftchangereqLicense("atten", (Session["GlobalVariables"] as GlobalVariables).DBName, (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, hdnTransNo.Value, hdnEmp_Code.Value, Session["LoginDetail"].ToString(), hdnEmp_Code.Value, Session["UserId"].ToString());
                            if (a != "")
                            {
                                lblMsg.Text = a;
                                return;
                            }
                            // Returns a numeric string. drpAppStatus.Text passes the selected
                            // value, and the company date-time is looked up once for each row.
                            strmsg = objNew.ApproveShiftChangeReq("atten", hdnEmp_Code.Value, hdnEmp_Name.Value, Convert.ToDateTime(hdnFromDate.Value), hdnCShift.Value, hdnCintime.Value, hdnCOutTime.Value, lblCurrShiftDetails.Text, hdnNShift.Value, hdnNIntime.Value, hdnNOuttime.Value, lblNewShiftDetails.Text, hdnRemark.Value, txtRemark.Text, drpAppStatus.Text, Session["UserId"].ToString(), (Session["GlobalVariables"] as GlobalVariables).RedirectURL, Session["LoginDetail"].ToString(), CompFormulas.GetCompanyDateTimes(((GlobalVariables)Session["GlobalVariables"]).DBName, ((GlobalVariables)Session["GlobalVariables"]).DeCompanyShortName), Convert.ToByte(hdnShiftId_curr.Value), Convert.ToByte(hdnShiftId_New.Value), hdnTransNo.Value, (Session["GlobalVariables"] as GlobalVariables).DBName, (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, (Session["GlobalVariables"] as GlobalVariables).WorkFlowConnectionString, (Session["GlobalVariables"] as GlobalVariables).SenderEmailId, (Session["GlobalVariables"] as GlobalVariables).WFServiceUserName, (Session["GlobalVariables"] as GlobalVariables).WFServicePassword, (Session["GlobalVariables"] as GlobalVariables).WFServiceURL, hdnEmp_Code.Value, Session["UserId"].ToString(), ConfigurationManager.AppSettings["FwUserID"], ConfigurationManager.AppSettings["FwPassword"], Session["currentcomp"].ToString()); 
                            // Convert.ToInt16 throws on non-numeric text, which the catch reports.
                            // A value below 1 resets the form, rebinds and shows "Fail to save",
                            // and the remaining checked rows are skipped.
                            if (Convert.ToInt16(strmsg) < 1)
                            {
                                lblMsg.Text = "";
                                drpAppStatus.SelectedValue = "0";
                                txtRemark.Text = "";
                                setData();
                                lblMsg.Text = "Fail to save";
                                return;
                            }
                            else
                            {
                                strmsg = "Leave approved successfully.";
                            }
                            // Mail goes out only after a successful save. The arguments name the
                            // request table and its stage, status, key, approver and date columns,
                            // keyed by the transaction number.
                            ctlWorkFlowTran obj12 = new ctlWorkFlowTran(strCallFrom);
                            obj12.AppMailStatus("atten", "atten_trns_shift_change_req", "appr_stage", "app_status", "unq_seq_no", "approved_by", "app_date", hdnTransNo.Value, hdnEmp_Code.Value, txtRemark.Text);

                        }
                        // This is a separate if rather than an else, but only one index can match,
                        // so each row takes at most one path.
                        if (drpAppStatus.SelectedIndex == 2)
                        {
                            ClassShiftChangeApp objReject = new ClassShiftChangeApp();
                            string aa = objReject.CheckAuthroizationshiftchangereqLicense("atten", (Session["GlobalVariables"] as GlobalVariables).DBName, (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, hdnTransNo.Value, hdnEmp_Code.Value, Session["LoginDetail"].ToString(), hdnEmp_Code.Value, Session["UserId"].ToString());
                            if (aa != "")
                            {
                                lblMsg.Text = aa;
                                return;
                            }
                            // The reject call takes fewer arguments than approve and passes
                            // "webeffort" as its first argument instead of "atten".
                            strmsg = objReject.RejectleaveReq("webeffort", hdnEmp_Code.Value, Convert.ToDateTime(hdnFromDate.Value), hdnCShift.Value, hdnNShift.Value, hdnRemark.Value, txtRemark.Text, drpAppStatus.Text, Session["UserId"].ToString(), Session["LoginDetail"].ToString(), CompFormulas.GetCompanyDateTimes(((GlobalVariables)Session["GlobalVariables"]).DBName, ((GlobalVariables)Session["GlobalVariables"]).DeCompanyShortName), (Session["GlobalVariables"] as GlobalVariables).RedirectURL, hdnTransNo.Value, (Session["GlobalVariables"] as GlobalVariables).DBName, (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, (Session["GlobalVariables"] as GlobalVariables).WorkFlowConnectionString, (Session["GlobalVariables"] as GlobalVariables).SenderEmailId, (Session["GlobalVariables"] as GlobalVariables).WFServiceUserName, (Session["GlobalVariables"] as GlobalVariables).WFServicePassword, (Session["GlobalVariables"] as GlobalVariables).WFServiceURL);
                            if (Convert.ToInt16(strmsg) < 1)
                            {
                                lblMsg.Text = "";
                                drpAppStatus.SelectedValue = "0";
                                txtRemark.Text = "";
                                setData();
                                lblMsg.Text = "Fail to save";
                                return;
                            }
                            else
                            {
                                strmsg = "Shift Change Rejected Status Successfully Updated";
                            }
                            ctlWorkFlowTran obj12 = new ctlWorkFlowTran(strCallFrom);
                            obj12.AppMailStatus("atten", "atten_trns_shift_change_req", "appr_stage", "app_status", "unq_seq_no", "approved_by", "app_date", hdnTransNo.Value, hdnEmp_Code.Value, txtRemark.Text);

                        }
                        // Runs for every checked row that got this far. The from date is passed as
                        // both start and end, so only that one day is refreshed, once for
                        // "BIGROSTER" and once for "MSS".
                        AttendanceCommon objCommon = new AttendanceCommon();
                        objCommon.RefreshEMP("", hdnEmp_Code.Value, hdnFromDate.Value, hdnFromDate.Value, "BIGROSTER");
                        objCommon.RefreshEMP("", hdnEmp_Code.Value, hdnFromDate.Value, hdnFromDate.Value, "MSS");
                    }
                }
                // strmsg holds the message of the last row processed, so one success message is
                // shown even when several rows were saved.
                if (!(j == ListView1.Items.Count))
                {
                    lblMsg.Text = strmsg;
                    txtRemark.Text = "";
                    drpAppStatus.SelectedValue = "0";
                    setData();
                }
                else
                {
                    Label2.Text = "";
                    lblMsg.Text = "Select atleast one row!";
                }
            }
        }
        catch (Exception ex)
        {
            // Logs the error and also shows the raw exception text to the user.
            SysLog.SaveSysLog("Atten", "ShiftChangeApproveList", ex.Message, "", (Session["GlobalVariables"] as GlobalVariables).DeCompanyShortName, Session["UserId"].ToString());
            lblMsg.Text = ex.Message;
        }
    }
    #endregion

    #region Methods
    /// <summary>
    /// Rebuilds the list of requests still flagged 'new' whose authoriser is the current user, and
    /// binds it. Rebinding recreates the ListView items, which clears every checkbox.
    /// </summary>
    public void setData()
    {
        DataTable dt1 = new DataTable();
        GlobalVariables objGlobalVariables = (GlobalVariables)Session["GlobalVariables"];
        ClassShiftChangeApp obj = new ClassShiftChangeApp();

        // Single quotes are doubled because the user id is placed inside a quoted literal in the
        // filter text.
        string userId = Convert.ToString(Session["UserId"]).Replace("'", "''");
        string filter = AttendanceCommon.ConvertFilterToString(AttendanceCommon.pasUrlFilter);
        // Only when the page is reached through attendancealert.aspx, the from_date condition
        // built from pasUrlFilter further narrows the rows.
        if (HttpContext.Current.Request.Url.AbsoluteUri.ToString().ToLower().Contains("attendancealert.aspx"))
        {
            dt1 = obj.FillDataSet("atten", "atten_trns_shift_change_req", "WebeffortAttenShiftchan", (Session["GlobalVariables"] as GlobalVariables).DBName, (objGlobalVariables.DeCompanyShortName), "atten_trns_shift_change_req.flag='new'  and atten_trns_shift_change_req.from_date " + filter + "  and atten_mast_whom_to_authenticate.EMP_CODE='" + userId + "'");

        }
        else
            dt1 = obj.FillDataSet("atten", "atten_trns_shift_change_req", "WebeffortAttenShiftchan", (Session["GlobalVariables"] as GlobalVariables).DBName, (objGlobalVariables.DeCompanyShortName), "atten_trns_shift_change_req.flag='new'  and atten_mast_whom_to_authenticate.EMP_CODE='" + userId + "'");
        // An empty result binds an empty list without raising an error.
        ListView1.DataSource = dt1;
        ListView1.DataBind();
    }
    #endregion
}
