/*
 * Lists travel requests for the approver, who is the current employee, under a status filter
 * decoded from the rp query value. On the "Recent Applications" filter it also lets him approve or
 * reject checked requests in one go. FillTravelReqList turns the filter into a status code, has
 * TravelRequest set up SqlDataSource1 and binds ListView1. The binding events then format each
 * row, add the applicant's photo, designation and department, and hide the pager for short lists.
 * btnSave_Click walks the rows, checks that each checked request has approvers defined, and saves
 * the chosen status and remark; selecting a row opens the request in TREntry.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineExpense;
using SpineCommon;
using SpineHREss;
using SpineWorkFlow;

public partial class TravelDesk_TRList : System.Web.UI.Page
{
    #region "Class Level Variable(s)"
    /// <summary>
    /// One TravelRequest is reused: btnSave_Click loads each checked request into it in turn, and
    /// EmptyFill clears it before each load.
    /// </summary>
    TravelRequest objTR = null;
    /// <summary>
    /// Created in FillTravelReqList just before DataBind so that ListView1_ItemDataBound can look
    /// up each applicant; while it is null, the photo, designation and department are not filled.
    /// </summary>
    EmpInfo objempinfo = null;
    /// <summary>
    /// Folder of employee photos, passed to the General path helpers both to check that a photo
    /// file exists and to build its image URL.
    /// </summary>
    string Travel_EmpPhoto = "/EmpPhotoes/";
    #endregion

    #region "Events"

    private void Page_PreInit(object sender, System.EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Setup runs on the first request only; on postbacks the filter, heading and dropdown keep
        // their values through the hidden field and view state.
        if (IsPostBack == false)
        {
            try
            {
                // A blank rp leaves the filter at its markup value; any other value is decoded
                // before use.
                if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
                {
                    hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
                }

                lblErrMsg.Text = "";
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData("travel");
                lblTopHeader.Text = "Travel Request";
                // The heading is the filter text itself, e.g. "Approved Applications",
                // HTML-encoded because it comes from the query string.
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));

                // Only the "Recent Applications" filter (requests still in process) shows the
                // approve/reject panel; the dropdown offers A for approve and R for reject, with
                // Approve preselected.
                if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
                {
                    pnlEdit.Visible = false;
                }
                else
                {
                    drpAppStatus.Items.Clear();
                    drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                    drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                    drpAppStatus.SelectedIndex = 0;
                }

                FillTravelReqList();
            }
            catch (Exception ex)
            {
                lblErrMsg.Text = ex.Message;
            }
        }
    }

    private void FillTravelReqList()
    {
        try
        {
            // The request type code, e.g. "I" for Recent Applications, selects which requests the
            // data source returns for the current employee as approver.
            string strRequestType = getRequestType();
            objTR = new TravelRequest();
            objTR.GetAdminSqlNew(SqlDataSource1, strRequestType, Convert.ToString(General.GetCurrentEmp()));
            objempinfo = new EmpInfo(Convert.ToString(Session["Provider"]));
            // DataBind runs the select, which fires SqlDataSource1_Selected and stores the row
            // count before ListView1_DataBound reads it.
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillTravelReqList();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblFromDate = null;
            Label lblToDate = null;
            Label lblTravelLocation = null;
            Label lblTravelPurpose = null;
            Label lblTravelModeName = null;
            Label lbldept = null;
            Label lblDesigName = null;
            HtmlControl imgEmpPhoto = null;
            HtmlControl tblRow = null;
            CheckBox chkItem = null;
            HiddenField hdnEmpId = null;

            // DataItemIndex runs through the whole result, so with five rows a page, the first row
            // of page two has index 5 and keeps the plain style.
            if ((e.Item.DataItemIndex % 2) == 0)
            {
                tblRow = (HtmlControl)e.Item.FindControl("divBox");

                if (tblRow != null)
                {
                    tblRow.Attributes.Add("class", "boxContent TravelDeskLstAlternateRow");
                }
            }

            chkItem = (CheckBox)e.Item.FindControl("chkItem");
            if (chkItem != null)
            {
                // Checkboxes are shown only for in-process requests; under any other filter
                // btnSave_Click finds nothing checked.
                if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
                {
                    chkItem.Visible = false;
                }
            }

            lblFromDate = (Label)e.Item.FindControl("lblFromDate");
            lblToDate = (Label)e.Item.FindControl("lblToDate");
            if (lblFromDate != null)
            {
                // Empty date labels are skipped so that a missing date prints nothing; set dates
                // are reformatted to the DD_Mmm2_YYYY pattern, and the end date gets a "To: "
                // caption.
                if (lblFromDate.Text != "")
                {
                    lblFromDate.Text = GlobalFunctions.FormatDate(lblFromDate.Text, GlobalFunctions.DeFormat.DD_Mmm2_YYYY);
                }
            }
            if (lblToDate != null)
            {
                if (lblToDate.Text != "")
                {
                    lblToDate.Text = "To: " + GlobalFunctions.FormatDate(lblToDate.Text, GlobalFunctions.DeFormat.DD_Mmm2_YYYY);
                }
            }

            lblTravelLocation = (Label)e.Item.FindControl("lblTravelLocation");
            if (lblTravelLocation != null)
            {
                // Captions are prefixed only to non-blank values, so an empty location, purpose or
                // mode shows no caption.
                if (lblTravelLocation.Text.Trim() != "")
                {
                    lblTravelLocation.Text = "Location: " + lblTravelLocation.Text;
                }
            }
            lblTravelPurpose = (Label)e.Item.FindControl("lblTravelPurpose");
            if (lblTravelPurpose != null)
            {
                if (lblTravelPurpose.Text.Trim() != "")
                {
                    lblTravelPurpose.Text = "Purpose: " + lblTravelPurpose.Text;
                }
            }
            lblTravelModeName = (Label)e.Item.FindControl("lblTravelModeName");
            if (lblTravelModeName != null)
            {
                if (lblTravelModeName.Text.Trim() != "")
                {
                    lblTravelModeName.Text = "Mode: " + lblTravelModeName.Text;
                }
            }
            // The hidden field carries the applicant's employee code for the lookup below.
            hdnEmpId = (HiddenField)e.Item.FindControl("hdnEmpid");
            imgEmpPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");
            if (hdnEmpId != null)
            {
                if (objempinfo != null)
                {
                    imgEmpPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");
                    lblDesigName = (Label)e.Item.FindControl("lblDesigName");
                    lbldept = (Label)e.Item.FindControl("lbldept");
                    // The lookup is skipped unless all three target controls exist in the item
                    // template.
                    if (imgEmpPhoto != null && lblDesigName != null && lbldept != null)
                    {
                        // Val turns a blank or non-numeric code into 0, and that 0 is passed on as
                        // the employee code to load.
                        objempinfo.CallFill_EmpInfo(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnEmpId.Value ?? "")));

                        // The stored photo is used only if its name is non-blank and the file
                        // exists in the user data folder; otherwise the default EmpPhoto.jpg is
                        // shown.
                        if (objempinfo.Photo.Trim() != "" && (General.CheckFileExists(General.GetUserDataPath(this.Travel_EmpPhoto, objempinfo.Photo))))
                        {
                            imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Travel_EmpPhoto, objempinfo.Photo, "~/"));
                        }
                        else
                        {
                            imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Travel_EmpPhoto, "EmpPhoto.jpg", "~/"));
                        }
                        lblDesigName.Text = objempinfo.DesigName;
                        lbldept.Text = objempinfo.Dept;
                    }
                }
            }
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
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                // The total was stored during this same bind; a blank count reads as 0 through
                // Val, so the pager is hidden then as well.
                if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
                {
                    HtmlControl div = null;
                    div = (HtmlControl)ListView1.FindControl("divPager");
                    if (div != null)
                    {
                        div.Visible = false;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Keeps the select's AffectedRows as the total row count for ListView1_DataBound.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            #region "Variable(s) Declaration"
            CheckBox chkItem = null;
            HiddenField hdnTravelReqId = null;
            int intI = 0;
            int intMax = 0;
            Boolean isSelected = false;
            Boolean isSaved = false;
            #endregion

            #region "Code"
            // Every item on the current page is examined; isSelected records whether any box was
            // ticked, and isSaved holds the result of the latest save.
            intMax = ListView1.Items.Count - 1;
            objTR = new TravelRequest();
            for (intI = 0; intI <= intMax; intI++)
            {
                chkItem = (CheckBox)ListView1.Items[intI].FindControl("chkItem");
                if (chkItem != null)
                {
                    if (chkItem.Checked)
                    {
                        isSelected = true;
                        hdnTravelReqId = (HiddenField)ListView1.Items[intI].FindControl("hdnTravelReqId");
                        if (hdnTravelReqId != null)
                        {
                            // Rows whose request ID is blank or 0 are skipped, though their ticked
                            // box still counts as a selection.
                            if (Microsoft.VisualBasic.Conversion.Val(hdnTravelReqId.Value ?? "") != 0)
                            {
                                // The shared object is reset before the next request is loaded
                                // into it.
                                EmptyFill(ref objTR);
                                objTR.TravelReqId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTravelReqId.Value ?? ""));
                                objTR.FillTravelRequest(objTR.TravelReqId);

                                WorkFlowRules objWFR = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                                // GetMaxStage gives the highest workflow stage for this request. A
                                // result of 0, or a failed approver check at that stage, stops the
                                // whole save with a message naming the applicant. Requests saved
                                // earlier in the loop stay saved, and no redirect takes place.
                                int iMidApporval = objWFR.GetMaxStage((int)WorkFlowRules.Modules.TravelRequest, objTR.TravelReqId);
                                if (iMidApporval == 0 || (objWFR.ValidateApplicationApproverCheck(Convert.ToInt32(objTR.emp_code), (int)WorkFlowRules.Modules.TravelRequest, iMidApporval) == false))
                                {
                                    objempinfo = new EmpInfo(Convert.ToString(Session["Provider"]));
                                    objempinfo.CallFill_EmpInfo(objTR.emp_code);

                                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", objempinfo.EmpName).Replace("#EmployeeCode", objempinfo.EmpTCode);
                                    isSaved = false;
                                    return;
                                }

                                // The same status and remark from the panel are applied to every
                                // checked request, with the current employee recorded as the one
                                // who acted.
                                objTR.AppStatus = drpAppStatus.SelectedValue;
                                objTR.AdminFeedback = txtRemark.Text.Trim();
                                objTR.ActualApproverCode = General.GetCurrentEmp();
                                // A failed save ends the loop at once and leaves later checked
                                // requests untouched.
                                if (objTR.SaveTravelRequest(false, false) == true)
                                {
                                    isSaved = true;
                                }
                                else { isSaved = false; break; }
                            }
                        }
                    }
                }
            }
            #endregion

            #region "Completed"
            // If no box was ticked, "Please select a record" is shown. A successful last save
            // returns to the approver's travel home. Otherwise "Record not saved" is shown,
            // including when every checked row had ID 0.
            if (isSelected == false)
            {
                lblErrMsg.Text = "* Please select a record";
            }
            else
            {
                if (isSaved == true)
                {
                    // Passing false lets the page finish without the thread abort that ending the
                    // response would raise.
                    Response.Redirect("~/HodReqHome.aspx?cl=" + General.EncodeData("travel"), false);
                }
                else
                {
                    if (isSaved == false)
                    {
                        lblErrMsg.Text = "* Record not saved";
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

    /// <summary>
    /// Returns every field of the shared request to a default (0, empty, today's date or null), so
    /// that any field the next load does not set keeps nothing from the previous checked row.
    /// </summary>
    private void EmptyFill(ref TravelRequest objTRClear)
    {
        #region "Code"
        objTRClear.TravelReqId = 0;
        objTRClear.emp_code = 0;
        objTRClear.FromDate = DateTime.Today;
        objTRClear.FromTime = "";
        objTRClear.ToDate = DateTime.Today;
        objTRClear.ToTime = "";
        objTRClear.TravelLocation = "";
        objTRClear.TravelPurpose = "";
        objTRClear.Remark = "";
        objTRClear.PreferedMode = 0;
        objTRClear.AppStatus = "";
        objTRClear.IsEditable = "";
        objTRClear.ReqDate = DateTime.Today;
        objTRClear.ApproveDate = null;
        objTRClear.AdminFeedback = null;
        objTRClear.TravelCategoryId = 0;
        objTRClear.JourneyMode = 0;
        objTRClear.TvlReqIsAccReq = 0;
        objTRClear.TvlReqIsPickReq = 0;
        objTRClear.TvlReqIsDropReq = 0;
        objTRClear.TvlReqIsAdvanceReq = 0;
        objTRClear.AdvanceInRs = 0;
        objTRClear.AdvanceInForeign = 0;
        objTRClear.ReportInDate = null;
        objTRClear.ReportOutDate = null;
        objTRClear.ODFromDate = null;
        objTRClear.ODToDate = null;
        objTRClear.Attachment = "";
        objTRClear.CurrType = "";
        #endregion
    }

    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        // The request ID comes from the selected item's hidden field; Val maps a blank or
        // non-numeric value to 0, and 0 means no redirect.
        HiddenField hdnTravelReqId = (HiddenField)ListView1.Items[ListView1.SelectedIndex].FindControl("hdnTravelReqId");
        int iTravelRequestId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTravelReqId.Value));
        // The selection rebinds the list, whose source is set up only on the first load.
        FillTravelReqList();
        if (iTravelRequestId != 0)
        {
            // TREntry receives the encoded caller "HOD", the request type code of the current
            // filter and the request ID.
            Response.Redirect(Session["AppBaseUrl"] + "/TravelDesk/TREntry.aspx?clfrm=" + General.EncodeData("HOD") + "&req=" + General.EncodeData(getRequestType()) + "&trid=" + General.EncodeData(hdnTravelReqId.Value), false);
        }
    }

    /// <summary>
    /// Maps the full filter text to the status code the data layer expects: "Recent Applications"
    /// to I, "Approved Applications" to A, "Rejected Applications" to R and "Lapsed Applications"
    /// to L. Any other text yields an empty code.
    /// </summary>
    private string getRequestType()
    {
        string strRequestType = "";
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
        {
            strRequestType = "I";
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved Applications")
        {
            strRequestType = "A";
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected Applications")
        {
            strRequestType = "R";
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed Applications")
        {
            strRequestType = "L";
        }

        return strRequestType;
    }
    #endregion


}
