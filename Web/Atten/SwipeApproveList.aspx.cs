/*
 * Lists swipe requests for the approver under a status decoded from rp, and lets the approver
 * approve or reject ticked rows when that status is "Recent Applications". Page_Load fills the
 * status choices and calls FillSwipeList, which points SqlDataSource1 at the approver's query and
 * binds ListView1. ItemDataBound then formats each row, fills employee details through objEmpInfo,
 * reloads each request to find its document, and fills a hidden grid of that day's punches through
 * SqlDataSource2. ListView1_ItemCommand shows or hides that grid. btnSave_Click checks each ticked
 * request against the workflow approvers, the attendance lock and the monthly category limit,
 * saves the decision, and redirects when it succeeds.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Profile;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.Configuration;
using SpineHREss;
using SpineCommon;
using HRUserSetup;
using SpineWorkFlow;
using SpineAttendance;

public partial class SwipeApproveList : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected SqlDataSource SqlDataSource2;
    protected UpdatePanel UpdatePanel1;
    protected TextBox txtRemark;
    protected DropDownList drpAppStatus;
    protected Label lblMsg;
    protected Label lblErrMsg;
    protected Button btnSave;
    protected Panel pnlEdit;
    protected HiddenField hdnReqestFilter;
    protected HiddenField hdnTotalRecordCount;
    protected HiddenField hdnUploadedFile;

    /// <summary>
    /// Replaced by FillSwipeList, by the per-row reload in ItemDataBound and by btnSave_Click, so
    /// it holds no state between them.
    /// </summary>
    private SwipeRequest objSwipe = null;
    /// <summary>
    /// Created in FillSwipeList just before DataBind. While it is null, ItemDataBound skips the
    /// photo, designation and department.
    /// </summary>
    private EmpInfo objEmpInfo = null;
    /// <summary>
    /// Folder names passed to the General path helpers when building photo and document paths.
    /// </summary>
    private String Swipe_EmpPhoto = "/EmpPhotoes/";
    private String Attendance_DocPath = "SwipeDoc";

    private void Page_PreInit(Object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            // When rp is blank, hdnReqestFilter keeps its markup value.
            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            {
                hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
            }

            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/HodReqHome.aspx?cl=" + General.EncodeData("swipe");

            lblTopHeader.Text = "Swipe ";
            // Encoded because the value comes from the query string.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));


            // Only the exact, case-sensitive text "Recent Applications" keeps the approval panel.
            // ItemDataBound hides the row checkboxes for every other filter, so nothing can be
            // ticked.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
            {
                pnlEdit.Visible = false;
            }
            else
            {
                // The list is cleared first so the options are not doubled. A and R become
                // AppStatus in btnSave_Click.
                drpAppStatus.Items.Clear();
                drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                drpAppStatus.SelectedIndex = 0;
            }

            FillSwipeList();
        }
    }

    private void FillSwipeList()
    {
        try
        {
            objSwipe = new SwipeRequest(Convert.ToString(Session["Provider"]));

            // The request's filter and the current employee as approver choose the rows.
            // objEmpInfo is created before DataBind because ItemDataBound reads it.
            objSwipe.GetAdminSqlNew(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value ?? ""), Convert.ToString(General.GetCurrentEmp()));
            objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));
            ListView1.DataBind();

        }
        catch (Exception ex)
        {

        }
    }
    /// <summary>
    /// Resets every field so data from the previous ticked row does not carry into the next one.
    /// Ids become zero, dates become now, Appr_Date becomes null and text fields become empty.
    /// </summary>
    private void EmptyFill(ref SwipeRequest objClear)
    {
        objClear.Transno = 0;
        objClear.EmpCode = 0;
        objClear.App_date = GlobalFunctions.getDateTimeNow();
        objClear.FromDate = GlobalFunctions.getDateTimeNow();
        objClear.InOutMode = "";
        objClear.InTime = GlobalFunctions.getDateTimeNow();
        objClear.OutTime = GlobalFunctions.getDateTimeNow();
        objClear.Remark = "";
        objClear.AppStatus = "";
        objClear.IsEditable = "";
        objClear.FinalApproverEmpCode = 0;
        objClear.Appr_Date = null;
        objClear.Appr_Remark = "";
        objClear.SwipeReqType = 0;
        objClear.SwipeReqCatId = 0;
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblReqType = null;
        Label lblFromDate = null;
        Label lblInMode = null;
        Label lblInTime = null;
        Label lblOutTime = null;
        Label lblApply_Date = null;
        Label lblDay = null;
        HtmlControl pInTime = null;
        HtmlControl pOutTime = null;
        HtmlControl InOutMode = null;
        HtmlControl divBox = null;
        HtmlControl imgEmpPhoto = null;
        Label lblDesigName = null;
        Label lbldept = null;
        Literal ltrl = null;
        CheckBox chkItem = null;
        HiddenField hdnEmpId;
        Label lblEmp_Code = null;

        if (e.Item.DataItemIndex % 2 == 0)
        {
            divBox = (HtmlControl)e.Item.FindControl("divBox");
            if (divBox != null)
            {
                divBox.Attributes.Add("class", "boxContent SwipeLstAlternateRow");
            }
        }

        lblReqType = (Label)e.Item.FindControl("lblReqType");

        if (lblReqType != null)
        {
            // Maps the request type code to one letter: "0" to S, "1" to R and "3" to O. Any other
            // code is shown as bound.
            if (lblReqType.Text == "0")
            {
                lblReqType.Text = "S";
            }
            else if (lblReqType.Text == "1")
            {
                lblReqType.Text = "R";
            }
            else if (lblReqType.Text == "3")
            {
                lblReqType.Text = "O";
            }
        }

        lblApply_Date = (Label)e.Item.FindControl("lblApply_Date");

        if (lblApply_Date != null)
        {
            if (!string.IsNullOrWhiteSpace(lblApply_Date.Text))
            {
                lblApply_Date.Text = GlobalFunctions.FormatDate(lblApply_Date.Text, 6);
            }
        }

        lblFromDate = (Label)e.Item.FindControl("lblFromDate");
        lblDay = (Label)e.Item.FindControl("lblDay");

        if (lblFromDate != null && lblDay != null)
        {
            if (lblFromDate.Text != "")
            {
                lblFromDate.Text = GlobalFunctions.FormatDate(lblFromDate.Text, 6);
                // The day comes from the reformatted date and is cut to three letters, e.g.
                // "Wednesday" becomes "Wed". Convert.ToDateTime must be able to parse the format-6
                // text under the current culture.
                lblDay.Text = Convert.ToString(Convert.ToDateTime(lblFromDate.Text).DayOfWeek);
                if (lblDay.Text.Length > 3)
                {
                    lblDay.Text = lblDay.Text.Substring(0, 3);
                }
            }
        }

        lblInMode = (Label)e.Item.FindControl("lblInMode");
        lblInTime = (Label)e.Item.FindControl("lblInTime");
        lblOutTime = (Label)e.Item.FindControl("lblOutTime");
        InOutMode = (HtmlControl)e.Item.FindControl("pInOutMode");
        pInTime = (HtmlControl)e.Item.FindControl("pIntime");
        pOutTime = (HtmlControl)e.Item.FindControl("pOuttime");

        if (lblInMode != null && lblInTime != null && lblOutTime != null && InOutMode != null && pInTime != null && pOutTime != null)
        {
            if (lblInMode.Text == "I")
            {
                if (lblInTime.Text != "")
                {
                    lblInTime.Text = "In " + GlobalFunctions.FormatTime(lblInTime.Text, 106);
                }
                pOutTime.Visible = false;
            }
            else if (lblInMode.Text == "O")
            {
                if (lblOutTime.Text != "")
                {
                    lblOutTime.Text = "Out " + GlobalFunctions.FormatTime(lblOutTime.Text, 106);
                }
                pInTime.Visible = false;
            }
            else if (lblInMode.Text == "B")
            {
                if (lblInTime.Text != "")
                {
                    lblInTime.Text = "In " + GlobalFunctions.FormatTime(lblInTime.Text, 106);
                }
                if (lblOutTime.Text != "")
                {
                    lblOutTime.Text = "Out " + GlobalFunctions.FormatTime(lblOutTime.Text, 106);
                }
            }
            InOutMode.Visible = false;
        }

        chkItem = (CheckBox)e.Item.FindControl("chkItem");
        if (chkItem != null)
        {
            if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
            {
                chkItem.Visible = false;
            }
        }

        hdnEmpId = (HiddenField)e.Item.FindControl("hdnEmpid");
        imgEmpPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");

        if (hdnEmpId != null && objEmpInfo != null)
        {
            imgEmpPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");
            lblDesigName = (Label)e.Item.FindControl("lblDesigName");
            lbldept = (Label)e.Item.FindControl("lbldept");


            if (imgEmpPhoto != null && lblDesigName != null && lbldept != null)
            {
                // Loads the row's employee by id. Val makes a blank or non-numeric id 0.
                objEmpInfo.CallFill_EmpInfo(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnEmpId.Value ?? "")));
                // The default EmpPhoto.jpg is used when the employee has no photo name or the file
                // is not on disk.
                if (objEmpInfo.Photo.Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Swipe_EmpPhoto, objEmpInfo.Photo)))
                {
                    imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Swipe_EmpPhoto, objEmpInfo.Photo, "~/"));
                }
                else
                {
                    imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Swipe_EmpPhoto, "EmpPhoto.jpg", "~/"));
                }
                lblDesigName.Text = objEmpInfo.DesigName;
                lbldept.Text = objEmpInfo.Dept;
            }
        }

        ltrl = (Literal)e.Item.FindControl("lblApprFeedback");
        if (ltrl != null)
        {
            if (ltrl.Text.Trim() != "")
            {
                ltrl.Text = ltrl.Text;
            }
        }
        Label lblAppDocs = null;
        HyperLink lnkDoc = null;
        HiddenField hdnTransNo = null;

        hdnTransNo = (HiddenField)e.Item.FindControl("hdnTransNo");
        // Each row reloads its request by transaction number to read DocName. Convert.ToInt32
        // throws if hdnTransNo is not numeric.
        objSwipe = new SwipeRequest(Convert.ToString(Session["Provider"]));
        objSwipe.Transno = Convert.ToInt32(hdnTransNo.Value);
        objSwipe.FillSwipeRequest();

        lblAppDocs = (Label)e.Item.FindControl("lblAppDocs");
        lnkDoc = (HyperLink)e.Item.FindControl("lnkDoc"); 
        // hdnUploadedFile is a single page-level field used as scratch space, so after binding it
        // holds the last row's document name.
        hdnUploadedFile.Value = Convert.ToString(objSwipe.DocName ?? "");

        if (hdnUploadedFile.Value.Trim() != string.Empty)
        {
            lnkDoc.Visible = true;
            lblAppDocs.Visible = true;
            lnkDoc.Target = "_blank";
            lnkDoc.Text = hdnUploadedFile.Value;
            // The download URL uses the stored file name, while the visible link text is replaced
            // with "View Document".
            lnkDoc.NavigateUrl = General.GetDownloadURL(Attendance_DocPath, hdnUploadedFile.Value, "", "~/", true);
            lnkDoc.Text = "View Document";
        }
        else
        {
            lnkDoc.Visible = false;
            lblAppDocs.Visible = false;
        }

        lblEmp_Code = (Label)e.Item.FindControl("lblEmp_Code");

        // FromDate was already reformatted above and is formatted again here. The punch report for
        // this employee uses that one day as both the start and the end.
        if (e.Item.ItemType == ListViewItemType.DataItem)
        {
            string strFromDate = GlobalFunctions.FormatDate(Convert.ToDateTime(lblFromDate.Text), 6);
            GridView gv = e.Item.FindControl("gvDetails") as GridView;

            LinkButton button = e.Item.FindControl("btnView") as LinkButton;
            DailyAttendance objDattend = new DailyAttendance(Convert.ToString(Session["Provider"]));
            
            objDattend.DailyInOutReport(ref this.SqlDataSource2, Convert.ToInt32(hdnEmpId.Value), Convert.ToDateTime(strFromDate.ToString()), Convert.ToDateTime(strFromDate), false, false);

            // The cast to DataView holds only while SqlDataSource2 selects in DataSet mode.
            DataTable dt = ((DataView)SqlDataSource2.Select(DataSourceSelectArguments.Empty)).ToTable();

            gv.DataSource = dt;
            gv.DataBind();
            // The grid starts hidden and ListView1_ItemCommand toggles it. Without punches the
            // button is hidden, so the empty grid cannot be opened.
            gv.Visible = false;
            button.ForeColor = System.Drawing.Color.Green;
            if (dt.Rows.Count <= 0)
            {
                button.Visible = false;
            }
        }
    }


    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            CheckBox chkItem = null;
            HiddenField hdnTransNo = null;
            int rowId = 0;
            int maxRecount = 0;
            Boolean isItemChecked = false;
            Boolean isItemSuccess = false;
            Byte AttendanceLockStatus = 0;

            // Only the items on the current page are walked, so ticks on other pages are not seen.
            maxRecount = ListView1.Items.Count - 1;

            objSwipe = new SwipeRequest();
            PayslipUserSetUp objuser = new PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            // GetAttenSett loads AttenCycleSwipeCat, which decides how the monthly window is
            // measured below.
            objuser.GetAttenSett();
            for (rowId = 0; rowId <= maxRecount; rowId++)
            {
                chkItem = (CheckBox)ListView1.Items[rowId].FindControl("chkItem");

                if (chkItem != null)
                {
                    if (chkItem.Checked)
                    {
                        isItemChecked = true;
                        // Cleared before each row so a failed FillSwipeList leaves no earlier
                        // row's data.
                        EmptyFill(ref objSwipe);
                        hdnTransNo = (HiddenField)ListView1.Items[rowId].FindControl("hdnTransNo");

                        if (hdnTransNo != null)
                        {
                            // A zero or non-numeric transaction number skips the row without a
                            // message.
                            if (Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value ?? "") != 0)
                            {
                                objSwipe.Transno = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value ?? ""));
                                objSwipe.FillSwipeRequest();
                                WorkFlowRules objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                                int intMaxStage = objWorkFlow.GetMaxStage((int)WorkFlowRules.Modules.Swipe, Convert.ToInt32(objSwipe.Transno));

                                // Zero stages, or a failed approver check for the request's
                                // employee, stops the loop with the employee named. Rows saved
                                // earlier in the loop stay saved, and there is no redirect.
                                if (intMaxStage == 0 || objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(objSwipe.EmpCode), Convert.ToInt32(WorkFlowRules.Modules.Swipe), intMaxStage) == false)
                                {
                                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", objSwipe.EmpName_WF).Replace("#EmployeeCode", objSwipe.EmpTcode_WF);
                                    isItemSuccess = false;
                                    break;
                                }

                                // chkDailyAttenEntry fills AttendanceLockStatus by ref. A value of
                                // 1 blocks approval only, while a rejection goes ahead.
                                if (objSwipe.chkDailyAttenEntry(objSwipe.EmpCode, objSwipe.FromDate, ref AttendanceLockStatus) && drpAppStatus.SelectedValue == "A")
                                {
                                    if (AttendanceLockStatus == 1)
                                    {
                                        lblErrMsg.Text = "* Can not approve swipe request as selected date " + GlobalFunctions.FormatDate(objSwipe.FromDate, 6) + " is locked by admin.";
                                        isItemSuccess = false;
                                        break;
                                    }
                                }
                                if (drpAppStatus.SelectedValue == "A")
                                {
                                    // A category limit of zero or less skips the monthly count.
                                    int intMaxReqAllow = objSwipe.GetMaxReqAllow(Convert.ToInt32(objSwipe.SwipeCategoryId));

                                    if (intMaxReqAllow > 0)
                                    {
                                        DateTime dtFromDate = default(DateTime);
                                        DateTime dtToDate = default(DateTime);

                                        int monthk = 0; string strPayPeriodName = ""; int appliedDays = 0;
                                        // With the setting "Y" the window is the attendance cycle
                                        // month around FromDate. Otherwise it is the calendar
                                        // month, e.g. the 14th of a 30-day month gives the 1st to
                                        // the 30th.
                                        if (objuser.AttenCycleSwipeCat == "Y")
                                        {
                                            EmpLeave objEmpLeave = new EmpLeave(Convert.ToString(Session["Provider"]));
                                            objEmpLeave.GetAttenMonthDates(Convert.ToDateTime(objSwipe.FromDate), ref dtFromDate, ref dtToDate, ref monthk, ref strPayPeriodName);
                                            // Both dates left at MinValue means no cycle month
                                            // covers the requested date.
                                            if (dtFromDate == DateTime.MinValue && dtToDate == DateTime.MinValue)
                                            {
                                                lblErrMsg.Text = "* Can not approve as for Requested Date month is not defined.";
                                                // return leaves the method rather than the loop.
                                                // Earlier approvals stay saved, and the redirect is
                                                // skipped.
                                                return;
                                            }
                                        }
                                        else
                                        {
                                            DateTime FromDateTemp = Convert.ToDateTime(objSwipe.FromDate);
                                            dtFromDate = new DateTime(FromDateTemp.Year, FromDateTemp.Month, 01);
                                            dtToDate = dtFromDate.AddMonths(1).AddDays(-1).Date;
                                        }
                                       // Counts this employee's requests in the category inside
                                       // the window. With a limit of 3, a count of 4 blocks
                                       // approval, while a count of 3 passes.
                                       appliedDays = objSwipe.ValidateSwipeMaxReqAllow(Convert.ToInt32(objSwipe.EmpCode), Convert.ToInt32(objSwipe.Transno), Convert.ToInt32(objSwipe.SwipeCategoryId), dtFromDate, dtToDate, "admin");
                                        if (appliedDays > intMaxReqAllow)
                                        {
                                            lblErrMsg.Text = "* Can not approve as Request for Swipe Category - " + objSwipe.SwipeCategoryName + " in current month exceeded. Maximum allowed Request for Swipe Category - " + objSwipe.SwipeCategoryName + " in a month is " + intMaxReqAllow;
                                            return;
                                        }
                                    }
                                }
                                // The decision, the remark and the current user as final approver
                                // are written onto the reloaded request before saving.
                                objSwipe.IsEditable = "Y";
                                objSwipe.AppStatus = drpAppStatus.SelectedValue;
                                objSwipe.Appr_Remark = txtRemark.Text.Trim();
                                objSwipe.FinalApproverEmpCode = General.GetCurrentEmp();

                                if (objSwipe.SaveSwipeRequest(false, false) == true)
                                {
                                    isItemSuccess = true;
                                }
                                else
                                {
                                    // A failed save stops the loop. Rows saved earlier stay saved,
                                    // and there is no redirect.
                                    lblMsg.Text = "Record not saved";
                                    isItemSuccess = false;
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            // No ticked row gives a prompt. The redirect happens only when the last row tried was
            // saved.
            if (isItemChecked == false)
            {
                lblMsg.Text = "* Please select a record";
            }
            else if (isItemSuccess == true)
            {
                // Passing false ends the request without the thread abort that would otherwise
                // land in the catch below.
                Response.Redirect("~/HodReqHome.aspx?cl=" + General.EncodeData("swipe"), false);
            }
        }
        catch (Exception ex)
        {
            // Any exception in the loop shows the same generic message, whatever rows were saved
            // before it.
            lblErrMsg.Text = "* Record not saved";
        }
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
        }
        else if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
        {
            HtmlControl divPager = null;
            divPager = (HtmlControl)ListView1.FindControl("divPager");
            if (divPager != null)
            {
                divPager.Visible = false;
            }
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillSwipeList();
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows of the select is the total number of rows returned.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    protected void ListView1_ItemCommand(object sender, ListViewCommandEventArgs e)
    {
        if (string.Equals(e.CommandName, "ViewGrid"))
        {
            ListViewDataItem item = (ListViewDataItem)e.Item;
            GridView gv = (GridView)e.Item.FindControl("gvDetails");
            LinkButton button = e.Item.FindControl("btnView") as LinkButton;
            // The button text holds the toggle state. Any text other than "Show Swipe" counts as
            // open, so the next click hides the grid.
            if (button.Text == "Show Swipe")
            {
                gv.Visible = true;
                button.Text = "Hide Swipe";
            }
            else
            {
                gv.Visible = false;
                button.Text = "Show Swipe";
            }
        }
    }
}
