/*
 * Runs an approver page for expense claims. A query-string filter picks which list of vouchers is
 * shown, and that same filter text later decides the header, the visible amount columns and
 * whether approve or reject is offered. ListView1 lists vouchers bound through SqlDataSource1.
 * Selecting one loads its detail rows into ListView2 and switches to a detail view, keeping
 * voucher, employee, dates, city and travel type in labels and hidden fields for later postbacks.
 * Saving acts either on every checked voucher in the list or on the edited detail rows. It
 * validates approver setup and date limits, runs per-row limit checks, then hands a DataTable to
 * ExpenseEntry.SaveTravelExpense.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Linq;
using Microsoft.VisualBasic;
using SpineExpense;
using SpineHREss;
using SpineWorkFlow;

public partial class Expense_ExpenseApproveList : System.Web.UI.Page
{
    #region Declaration
    /// <summary>
    /// Expense entity used for detail loads and saves. FillExpenseApproveList,
    /// ListView1_SelectedIndexChanged, drpAppStatus_SelectedIndexChanged and btnSave_Click each
    /// replace it with a new instance built from the session provider, so nothing in it carries
    /// over between postbacks.
    /// </summary>
    ExpenseEntry objExpenseEntry = null;
    /// <summary>
    /// Employee lookup used by ListView1_ItemDataBound to fill photo, designation, department,
    /// grade and branch per row. FillExpenseApproveList creates it just before binding; when it is
    /// null, those row fields are left as bound.
    /// </summary>
    EmpInfo objempinfo = null;
    /// <summary>
    /// Settings holder read once on first load. Its values are copied into hidden fields (day-type
    /// display, back-date limit, currency display) so later postbacks can use them without
    /// reloading the settings.
    /// </summary>
    HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    /// <summary>
    /// Folder segment passed to the General path helpers to build and check employee photo
    /// locations.
    /// </summary>
    string Expense_EmpPhoto = "/EmpPhotoes/";
    /// <summary>
    /// Folder segment passed to General.GetDownloadURL when building links to voucher documents and
    /// payment bills.
    /// </summary>
    string Claim_ExpenseVouch = "/ExpenseVouch/";
    #endregion

    #region Events

    /// <summary>
    /// The theme is assigned here because ASP.NET accepts Page.Theme changes only during PreInit or
    /// earlier.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e) { Page.Theme = General.MobileTheme; }

    /// <summary>
    /// On the first request this sets up the whole page state that later postbacks rely on. It
    /// decodes the filter, copies settings into hidden fields, prepares the approve/reject choices,
    /// binds the voucher list and shows the list view. On postbacks it only clears the two message
    /// labels, so every handler starts with empty messages.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        lblErrMsg.Text = string.Empty;
        lblMsg.Text = string.Empty;

        if (!IsPostBack)
        {
            // The rp parameter holds the encoded filter name. When it is absent, hdnReqestFilter
            // keeps whatever it held, which is empty on a fresh request, and every filter
            // comparison below then falls through.
            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            {
                hdnReqestFilter.Value = (General.DecodeData(Convert.ToString(Request["rp"])));                
            }

            // Only the "Recent Applications" filter lets the approver act. For it the select-all
            // checkbox is shown; for every other filter it is hidden.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
            {
                spnAll.Visible = chkAll.Visible = true;
            }
            else
            {
                spnAll.Visible = chkAll.Visible = false;
            }

            // The settings object is built from the session provider and filled by getTESettings
            // before any of its properties are read.
            objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetUp.getTESettings();
            // These hidden fields carry three settings across postbacks. "Y" in
            // hdnShowAttenDayTypeTE adds day types to detail dates. A non-empty
            // hdnSetBackDateExpLimitforApr blocks approval of expenses that end before it. "Y" in
            // hdnIsShowCurrency shows converted amounts.
            hdnShowAttenDayTypeTE.Value = objUserSetUp.ShowAttenDayTypeTE;
            hdnSetBackDateExpLimitforApr.Value = objUserSetUp.SetBackDateExpLimitforApr;
            hdnIsShowCurrency.Value = objUserSetUp.ShowCurrConvTE;

            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/HodReqHome.aspx?cl=" + General.EncodeData("expense");
            lblTopHeader.Text = "Expense ";
            // The header text comes from the decoded query string, so it is HTML-encoded before it
            // is placed in the label.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));
            // pnlEdit is hidden for any filter other than "Recent Applications". Only that filter
            // fills the dropdown, with Approve ("A") first and Reject ("R") second; ManageView and
            // the save logic depend on these values.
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

            // The list is bound before ManageView(true) so the list view opens with data, and the
            // detail panel stays hidden until a voucher is selected.
            FillExpenseApproveList();
            ManageView(true);
            divExpenseDetails.Visible = false;
        }
    }
    /// <summary>
    /// ADD ListView1 DataBound event
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        // Any exception while decorating a row is written to lblErrMsg and the rest of that row is
        // left as bound. If several rows fail, the last message wins.
        try
        {
            Label lblDesigName = null;
            Label lblAppDate = null;
            Label lblExpFromDate = null;
            Label lblExpToDate = null;
            Label lblTotAppAmt = null;
            Label lblTotApproveAmt = null;
            Label lblTotDissallowAmt = null;
            Label lblTravelReq = null;
            Label lblGroupName = null;
            Literal lblNarrration = null;
            Literal lblFeedback_Apr = null;
            HtmlControl imgEmpPhoto = null;
            HtmlControl divBox = null;

            Label lbldept = null;
            Label lblGrade = null;
            Label lblTravelReqid = null;
            Label lblBranch = null;

            CheckBox chkItem = null;

            HiddenField hdnEmp_code;

            // Rows with even DataItemIndex (0, 2, 4 …) get the alternate-row CSS class. Because
            // DataItemIndex counts across pages, striping stays consistent when paging.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (HtmlControl)(e.Item.FindControl("divBox"));
                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent ExpenseLstAlternateRow");
                }
            }

            // The employee code hidden field drives the employee lookup. The lookup runs only when
            // objempinfo exists and the photo, designation and department controls are all
            // present.
            hdnEmp_code = (HiddenField)(e.Item.FindControl("hdnEmp_code"));
            if (hdnEmp_code != null)
            {
                if (objempinfo != null)
                {
                    imgEmpPhoto = (HtmlControl)(e.Item.FindControl("imgEmpPhoto"));
                    lblDesigName = (Label)(e.Item.FindControl("lblDesigName"));
                    lbldept = (Label)e.Item.FindControl("lbldept");
                    lblGrade = (Label)e.Item.FindControl("lblGrade");
                    lblBranch = (Label)e.Item.FindControl("lblBranch");
                    if (imgEmpPhoto != null && lblDesigName != null && lbldept != null)
                    {
                        // Conversion.Val reads the leading number of the text, so an empty code
                        // becomes 0 rather than throwing. CallFill_EmpInfo then loads that
                        // employee into objempinfo, whose properties are read below.
                        objempinfo.CallFill_EmpInfo(Convert.ToInt32(Conversion.Val(hdnEmp_code.Value ?? "")));

                        // The stored photo is used only when its name is non-blank and the file
                        // exists under the user-data path; otherwise the default EmpPhoto.jpg from
                        // the same folder is shown.
                        if (objempinfo.Photo.Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Expense_EmpPhoto, objempinfo.Photo)))
                        {
                            imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Expense_EmpPhoto, objempinfo.Photo, "~/"));
                        }
                        else
                        {
                            imgEmpPhoto.Attributes.Add("src", General.GetImagePath(Expense_EmpPhoto, "EmpPhoto.jpg", "~/"));
                        }

                        lblDesigName.Text = objempinfo.DesigName;
                        lbldept.Text = objempinfo.Dept;
                        lblGrade.Text = objempinfo.Grade;
                        lblBranch.Text = objempinfo.Branch;
                    }
                }
            }

            // Dates are reformatted with FormatDate style 6. The detail view copies these
            // formatted texts and later converts them back with Convert.ToDateTime, so style 6
            // must stay parseable in the current culture.
            lblAppDate = (Label)e.Item.FindControl("lblAppDate");
            if (lblAppDate != null)
            {
                if (lblAppDate.Text.Trim() != string.Empty)
                {
                    lblAppDate.Text = "App. date " + SpineCommon.GlobalFunctions.FormatDate(lblAppDate.Text, 6);
                }
            }

            lblExpFromDate = (Label)e.Item.FindControl("lblExpFromDate");
            lblExpToDate = (Label)e.Item.FindControl("lblExpToDate");

            if (lblExpFromDate != null)
            {
                if (lblExpFromDate.Text.Trim() != string.Empty)
                {
                    lblExpFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpFromDate.Text, 6);
                }
            }

            if (lblExpToDate != null)
            {
                if (lblExpToDate.Text.Trim() != string.Empty)
                {
                    lblExpToDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpToDate.Text, 6);
                }
            }

            // Amounts are normalised to two decimals through Conversion.Val and "{0:0.00}". For
            // example "1234.5" becomes "1234.50", and the claimed total gains the "Amount : "
            // prefix.
            lblTotAppAmt = (Label)e.Item.FindControl("lblTotAppAmt");
            if (lblTotAppAmt != null)
            {
                lblTotAppAmt.Text = "Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotAppAmt.Text));
            }

            lblTotApproveAmt = (Label)e.Item.FindControl("lblTotApproveAmt");
            if (lblTotApproveAmt != null)
            {
                lblTotApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblTotApproveAmt.Text));
            }

            lblTotDissallowAmt = (Label)e.Item.FindControl("lblTotDissallowAmt");
            if (lblTotDissallowAmt != null)
            {
                lblTotDissallowAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblTotDissallowAmt.Text));
            }

            // The travel request label is expanded only when it has text, and it then appends the
            // text of lblTravelReqid after " - ".
            lblTravelReq = (Label)(e.Item.FindControl("lblTravelReq"));
            lblTravelReqid = (Label)(e.Item.FindControl("lblTravelReqid"));
            if (lblTravelReq != null)
            {
                if (lblTravelReq.Text.Trim() != "")
                {
                    lblTravelReq.Text = "Travel Req : " + Convert.ToString(lblTravelReq.Text) + " - " + Convert.ToString(lblTravelReqid.Text);
                }
            }

            lblGroupName = (Label)e.Item.FindControl("lblGroupName");
            if (lblGroupName != null)
            {
                if (lblGroupName.Text.Trim() != string.Empty)
                {
                    lblGroupName.Text = "Project : " + lblGroupName.Text;
                }
            }

            lblNarrration = (Literal)e.Item.FindControl("lblNarrration");
            if (lblNarrration != null)
            {
                if (lblNarrration.Text.Trim() != string.Empty)
                {
                    lblNarrration.Text = "Remark : " + lblNarrration.Text;
                }
            }

            lblFeedback_Apr = (Literal)e.Item.FindControl("lblFeedback_Apr");
            if (lblFeedback_Apr != null)
            {
                if (lblFeedback_Apr.Text.Trim() != string.Empty)
                {
                    lblFeedback_Apr.Text = "Approver Remark : " + lblFeedback_Apr.Text;
                }
            }

            // Approved and rejected totals start hidden. For "Recent Applications", a positive
            // approved total is shown with its caption. A positive rejected total only gets its
            // caption text and stays hidden.
            if (lblTotAppAmt != null && lblTotApproveAmt != null && lblTotDissallowAmt != null)
            {
                lblTotApproveAmt.Visible = false;
                lblTotDissallowAmt.Visible = false;
                if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
                {
                    if (Conversion.Val(lblTotApproveAmt.Text) > 0)
                    {
                        lblTotApproveAmt.Visible = true;
                        lblTotApproveAmt.Text = "Approved Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotApproveAmt.Text));
                    }
                    if (Conversion.Val(lblTotDissallowAmt.Text) > 0)
                    {
                        lblTotDissallowAmt.Visible = false;
                        lblTotDissallowAmt.Text = "Rejected Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotDissallowAmt.Text));
                    }
                }

                // For the approved or rejected filters, the relevant amount is appended inside a
                // styled span. For example "Amount : 1000.00" becomes "Amount : 1000.00 (<span
                // class='ExpenseLstApproveAmt'>750.00</span>)", which the label renders as markup.
                if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved Applications")
                {
                    lblTotAppAmt.Text = (lblTotAppAmt.Text + " (<span class='ExpenseLstApproveAmt'>" + lblTotApproveAmt.Text + "</span>)");
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected Applications")
                {
                    lblTotAppAmt.Text = (lblTotAppAmt.Text + " (<span class='ExpenseLstRejectedAmt'>" + lblTotDissallowAmt.Text + "</span>)");
                }
            }

            // Row checkboxes are hidden outside "Recent Applications", so bulk approval in
            // btnSave_Click only sees checked rows when that filter is active.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
            {
                chkItem = (CheckBox)(e.Item.FindControl("chkItem"));
                chkItem.Visible = false;
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// ADD ListView1 DataBound event
    /// </summary>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // With no rows, the page shows "Details not found." and hides the edit panel and
        // select-all controls, so nothing can be submitted.
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
            pnlEdit.Visible = false;
            chkAll.Visible = spnAll.Visible = false;
        }
        else
        {
            // hdnTotalRecordCount is set by SqlDataSource1_Selected during the same bind. At five
            // or fewer records the pager div is hidden; for example, 5 records hides it and 6
            // keeps it.
            if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                HtmlControl div = null;
                div = (HtmlControl)(ListView1.FindControl("divPager"));
                if (div != null)
                {
                    div.Visible = false;
                }
            }
        }
    }
    /// <summary>
    /// ADD PageSize change event
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding after a page change fills ListView1 for the new page and recreates objempinfo,
        // so row decoration runs again.
        FillExpenseApproveList();
    }
    /// <summary>
    /// Get total record count
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows from the select is stored as text so ListView1_DataBound can decide whether
        // paging controls are needed.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    /// <summary>
    /// ADD SelectedIndexChanged event for Show Details click
    /// </summary>
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Errors anywhere in building the detail view are shown in lblErrMsg. The page stays where
        // the exception left it, which may be partly switched to the detail view.
        try
        {
            DataTable dtExpenseDetails = null;
            HiddenField hdnEmp_code;
            HiddenField hdnVouchNo;

            objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
            hdnEmp_code = (HiddenField)(ListView1.Items[ListView1.SelectedIndex].FindControl("hdnEmp_code"));
            hdnVouchNo = (HiddenField)(ListView1.Items[ListView1.SelectedIndex].FindControl("hdnVouchNo"));
            if (hdnEmp_code != null && hdnVouchNo != null)
            {
                objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
                // Mode 2 is passed to ExpenseEntryDetails for the voucher's detail rows. The same
                // call is used in the bulk save and when switching back to Approve, so all three
                // work from the same row shape.
                dtExpenseDetails = objExpenseEntry.ExpenseEntryDetails(Convert.ToInt32(hdnVouchNo.Value), 2);
                ListView2.DataSource = dtExpenseDetails;
                ListView2.DataBind();

                // ManageView(false) resets the remark and dropdown and shows the edit view. The
                // detail panel and its CSS class are then set for the active filter.
                ManageView(false);
                divExpenseDetails.Visible = true;
                SetStyletodivExpenseDetails();
                // hdnSingleVouchNo keeps the voucher number for ValidateData and the
                // single-voucher save, because ListView1's selection is not reused there.
                hdnSingleVouchNo.Value = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblVouchNo"))).Text;
                // Header fields are copied from ListView1's already formatted labels. They
                // therefore carry the prefixes added in ListView1_ItemDataBound, such as "App.
                // date " and "Project : ".
                lblVouchNoD.Text = "Voucher No. : " + ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblVouchNo"))).Text;
                lblEmp_NameD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblEmp_Name"))).Text;
                lblEmp_CodeD.Text = " - " + ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblEmp_Code"))).Text;
                lblDesigNameD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblDesigName"))).Text;
                lblPipe.Text = "&nbsp;";
                lbldeptD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lbldept"))).Text;
                lblAppDateD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblAppDate"))).Text;
                lblGradeD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblGrade"))).Text;
                lblPipe.Text = "&nbsp;";
                lblBranchD.Text = "&nbsp;" + ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblBranch"))).Text;
                lblExpFromDateD.Text = "From date : " + ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpFromDate"))).Text;
                lblTo.Text = "&nbsp;&nbsp;To&nbsp;&nbsp;";
                lblExpToDateD.Text = "To date : " + ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpToDate"))).Text;
                // The formatted from and to dates are kept in hidden fields. ValidateData parses
                // hdnExpToDate for the back-date check, and the limit check in btnSave_Click
                // parses hdnFromDate.
                hdnExpToDate.Value = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpToDate"))).Text;
                hdnFromDate.Value = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpFromDate"))).Text;
                lblGroupNameD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblGroupName"))).Text;
                lblNarrrationD.Text = ((Literal)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblNarrration"))).Text;
                lblFeedback_AprD.Text = ((Literal)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblFeedback_Apr"))).Text;
                lblTotAppAmtD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblTotAppAmt"))).Text;
                lblTotApproveAmtD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblTotApproveAmt"))).Text;
                lblTotDissallowAmtD.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblTotDissallowAmt"))).Text;
                lblTravelReq.Text = ((Label)(ListView1.Items[ListView1.SelectedIndex].FindControl("lblTravelReq"))).Text;

                // Travel type and city are read from the first detail row only, so every row of
                // the voucher is treated as sharing them. If the table is empty, this indexing
                // throws and the message lands in lblErrMsg.
                lblTravelTypeId.Text = Convert.ToString(dtExpenseDetails.Rows[0]["TravelTypeID"]);
                // Each lookup fills a property on objExpenseEntry that is read immediately after:
                // TravelType, ExpenseCityName, then ExpenseCityTypeID. The city id is also used to
                // find the city type.
                objExpenseEntry.GetTravelTypeMasterDetails(Convert.ToInt32(Conversion.Val(lblTravelTypeId.Text)));
                lblTravelType.Text = objExpenseEntry.TravelType;
                lblCityId.Text = Convert.ToString(dtExpenseDetails.Rows[0]["CityID"]);
                objExpenseEntry.GetExpenseCityMasterDetails(Convert.ToInt32(Conversion.Val(lblCityId.Text)));
                lblCity.Text = objExpenseEntry.ExpenseCityName;

                objExpenseEntry.GetExpenseCityTypeDetails(Convert.ToInt32(Conversion.Val(lblCityId.Text)));
                // hdnCityTypeID, lblCityId and lblTravelTypeId feed both GetExpenseLimits in
                // btnSave_Click and the city/travel fields set in ApproveExpenseDetails.
                hdnCityTypeID.Value = Convert.ToString(objExpenseEntry.ExpenseCityTypeID);
                lblTotApproveAmtD.Visible = false;
                lblTotDissallowAmtD.Visible = false;

                // hdnSingleEmpCode lets ValidateData check the approver chain for this employee.
                // Select-all is hidden because bulk selection does not apply in the detail view.
                hdnSingleEmpCode.Value = hdnEmp_code.Value;
                chkAll.Visible = false;
                spnAll.Visible = false;
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// ADD ListView2 DataBound event
    /// </summary>
    protected void ListView2_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        // Exceptions from decorating a detail row go to lblErrMsg, and that row keeps whatever was
        // already formatted.
        try
        {
            Label lblExpenseDt = null;
            Label lblClaimedAmt = null;
            Label lblApproveAmt = null;
            Label lblDisApproveAmt = null;
            Label lUnit = null;
            TextBox txtApproveAmt = null;

            Label lblConvClaimedAmt = null;
            Label lblConvApproveAmt = null;
            Label lblConvDisApproveAmt = null;

            HtmlControl divClaimedAmt = null;
            HtmlControl divApproveAmt = null;
            HtmlControl divDisApproveAmt = null;
            HtmlControl divtxtApproveAmt = null;
            HtmlControl divBox = null;
            HyperLink lnkVouchDoc = null;
            HyperLink lnkPayBill = null;
            HiddenField hdnRate = null;
            HiddenField hdnRateVal = null;
            HiddenField hdnUnit = null;
            HiddenField hdnAllowAddAmt = null;

            hdnRate = (HiddenField)e.Item.FindControl("hdnRate");
            hdnRateVal = (HiddenField)e.Item.FindControl("hdnRateVal");
            hdnUnit = (HiddenField)e.Item.FindControl("hdnUnit");
            lUnit = (Label)(e.Item.FindControl("lUnit"));
            hdnAllowAddAmt = (HiddenField)e.Item.FindControl("hdnAllowAddAmt");

            // A row whose hdnAllowAddAmt is "1" gets a highlighted background. The same hidden
            // field is read and overwritten by the limit check in btnSave_Click and is then saved
            // as AllowAddAmt.
            if (hdnAllowAddAmt.Value == "1")
            {
                divBox = (HtmlControl)(e.Item.FindControl("divBox"));
                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent SwipeLstAlternateRow");
                    divBox.Style.Add("background-color", "#d9e7f5 !important");
                }
            }

            lblExpenseDt = (Label)e.Item.FindControl("lblExpenseDt");
            if (lblExpenseDt != null)
            {
                if (lblExpenseDt.Text.Trim() != string.Empty)
                {

                    // When day types are enabled, the formatted date gets a "<br>" and the day
                    // types. Both present gives "type1/type2"; only type1 present gives type1.
                    // Otherwise type2 is appended as is, and empty or "---" counts as absent in
                    // the first two tests. The save code splits on "<br>" to recover just the
                    // date.
                    if (hdnShowAttenDayTypeTE.Value == "Y")
                    {
                        HiddenField hdnDAType1 = null, hdnDAType2 = null;
                        hdnDAType1 = (HiddenField)e.Item.FindControl("hdnDAType1");
                        hdnDAType2 = (HiddenField)e.Item.FindControl("hdnDAType2");

                        if (hdnDAType1.Value != "" && hdnDAType1.Value != "---" && hdnDAType2.Value != "" && hdnDAType2.Value != "---")
                        {
                            lblExpenseDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpenseDt.Text, 6) + "<br>" + Convert.ToString(hdnDAType1.Value) + "/" + Convert.ToString(hdnDAType2.Value);
                        }
                        else if (hdnDAType1.Value != "" && hdnDAType1.Value != "---")
                        {
                            lblExpenseDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpenseDt.Text, 6) + "<br>" + Convert.ToString(hdnDAType1.Value);
                        }
                        else
                        {
                            lblExpenseDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpenseDt.Text, 6) + "<br>" + Convert.ToString(hdnDAType2.Value);
                        }
                    }
                    else
                    {
                        lblExpenseDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpenseDt.Text, 6);
                    }
                }
            }

            // Each amount is reformatted to two decimals before FillConvertedAmount reads it, so
            // the conversion works on the normalised value.
            lblClaimedAmt = (Label)e.Item.FindControl("lblClaimedAmt");
            if (lblClaimedAmt != null)
            {
                lblClaimedAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblClaimedAmt.Text));
            }

            lblApproveAmt = (Label)e.Item.FindControl("lblApproveAmt");
            if (lblApproveAmt != null)
            {
                lblApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblApproveAmt.Text));
            }

            lblDisApproveAmt = (Label)e.Item.FindControl("lblDisApproveAmt");
            if (lblDisApproveAmt != null)
            {
                lblDisApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblDisApproveAmt.Text));
            }

            // Each converted-amount label is paired with its source amount. FillConvertedAmount
            // either replaces the label's bound text with the product or hides the label.
            lblConvClaimedAmt = (Label)e.Item.FindControl("lblConvClaimedAmt");
            FillConvertedAmount(lblClaimedAmt, lblConvClaimedAmt);

            lblConvApproveAmt = (Label)e.Item.FindControl("lblConvApproveAmt");
            FillConvertedAmount(lblApproveAmt, lblConvApproveAmt);

            lblConvDisApproveAmt = (Label)e.Item.FindControl("lblConvDisApproveAmt");
            FillConvertedAmount(lblDisApproveAmt, lblConvDisApproveAmt);

            // The approve box starts with the stored approved amount formatted to two decimals.
            // ValidateData and btnSave_Click read whatever the approver leaves there.
            txtApproveAmt = (TextBox)e.Item.FindControl("txtApproveAmt");
            if (txtApproveAmt != null)
            {
                txtApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(txtApproveAmt.Text));
            }

            // Only one amount area is shown per row, chosen by the filter. Recent shows the
            // editable box, Approved the approved amount, Rejected the disallowed amount and
            // Lapsed the claimed amount; any other filter shows only what the markup leaves
            // visible.
            divClaimedAmt = (HtmlControl)(e.Item.FindControl("divClaimedAmt"));
            divApproveAmt = (HtmlControl)(e.Item.FindControl("divApproveAmt"));
            divDisApproveAmt = (HtmlControl)(e.Item.FindControl("divDisApproveAmt"));
            divtxtApproveAmt = (HtmlControl)(e.Item.FindControl("divtxtApproveAmt"));
            if (divClaimedAmt != null && divApproveAmt != null && divDisApproveAmt != null && divtxtApproveAmt != null)
            {
                divApproveAmt.Visible = false;
                divDisApproveAmt.Visible = false;
                divtxtApproveAmt.Visible = false;
                if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
                {
                    divtxtApproveAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved Applications")
                {
                    divApproveAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected Applications")
                {
                    divDisApproveAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed Applications")
                {
                    divClaimedAmt.Visible = true;
                }
            }

            // A non-empty link text is the stored document name. It is turned into a download URL
            // under the voucher folder, opened in a new window, and the visible text is replaced
            // with a caption.
            lnkVouchDoc = (HyperLink)e.Item.FindControl("lnkVouchDoc");
            if (lnkVouchDoc.Text != string.Empty)
            {
                lnkVouchDoc.Target = "_blank";
                lnkVouchDoc.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, lnkVouchDoc.Text, "", "~/", true);
                lnkVouchDoc.Text = "View Document";
            }

            lnkPayBill = (HyperLink)e.Item.FindControl("lnkPayBill");
            if (lnkPayBill.Text != "")
            {
                lnkPayBill.Target = "_blank";
                lnkPayBill.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, lnkPayBill.Text, "", "~/", true);
                lnkPayBill.Text = "View Payment Bill";
            }

            // Unit details are shown only when a unit is set and the rate, rounded to an integer
            // by Convert.ToInt32, is above zero. For example, rate 0.4 rounds to 0 and is skipped,
            // while rate 1.5 rounds to 2 and is shown.
            if (hdnUnit.Value != "" && Convert.ToInt32(Conversion.Val(hdnRate.Value ?? "")) > 0)
            {
                lUnit.Text = "<br /><b>Unit : </b>" + hdnUnit.Value + "<b> Rate</b> : " + string.Format("{0:0.00}", Conversion.Val(hdnRate.Value ?? "")) + "<br /><b> Unit Value : </b>" + string.Format("{0:0.00}", Conversion.Val(hdnRateVal.Value ?? ""));
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// The amount label arrives holding the bound conversion factor. When currency display is on
    /// and the factor text is not "1", the label is overwritten with the product of the amount and
    /// the factor; for example, 100.00 × 82.5 gives "8250.00". A missing label or a factor of "1"
    /// shows nothing converted.
    /// </summary>
    private void FillConvertedAmount(Label lblClaimedAmt, Label lblAmount)
    {
        if (hdnIsShowCurrency.Value == "Y" && lblAmount != null && lblAmount.Text != "1")
        {
            double val = 0;
            val = Conversion.Val(lblClaimedAmt.Text) * Conversion.Val(lblAmount.Text);
            lblAmount.Text = string.Format("{0:0.00}", Conversion.Val(val));
        }
        else
            lblAmount.Visible = false;
    }

    /// <summary>
    /// ADD Save button click event
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        // Saving runs only after ValidateData passes. Any exception, including parse failures in
        // the detail rows, ends in lblErrMsg with nothing further done in this handler.
        try
        {
            if (ValidateData())
            {
                HiddenField hdnVouchNo;
                CheckBox chkItem;
                DataTable dtExpenseDetails;
                bool Action = true;
                // The cutoff flag starts at "0" for every save. Only the single-voucher branch can
                // raise it, and ApproveExpenseDetails passes it on as isAllowAddAmt.
                hdnisChkCutoff.Value = "0";
                string chkCutoff = "0";
                WorkFlowRules objWrkFlwRules = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                Int32 imaxStage = 0;
                Int32 iAppCityID = 0;
                Int32 iAppCityTypeID = 0;
                Int32 iAppTravelTypeID = 0;
                objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
                // The visible view decides the mode. With the list showing, every checked voucher
                // is processed from its stored detail; otherwise the edited rows of ListView2 form
                // one voucher.
                if (divlistview.Visible == true)
                {
                    for (Int32 IRow = 0; IRow < ListView1.Items.Count; IRow++)
                    {
                        hdnVouchNo = null;
                        dtExpenseDetails = null;
                        chkItem = null;
                        chkItem = (CheckBox)ListView1.Items[IRow].FindControl("chkItem");
                        if (chkItem != null)
                        {
                            if (chkItem.Checked == true)
                            {
                                hdnVouchNo = (HiddenField)ListView1.Items[IRow].FindControl("hdnVouchNo");
                                // Stored detail rows are reloaded per checked voucher, and their
                                // amounts are rewritten from the dropdown choice rather than from
                                // any typed values.
                                dtExpenseDetails = objExpenseEntry.ExpenseEntryDetails(Convert.ToInt32(hdnVouchNo.Value), 2);
                                if (dtExpenseDetails != null)
                                {
                                    for (int IColumn = 0; IColumn < dtExpenseDetails.Rows.Count; IColumn++)
                                    {
                                        // Reject sets ApproveAmt to 0 and DisApproveAmt to the
                                        // full claim. Approve keeps the stored ApproveAmt and
                                        // recomputes the difference; for example, claimed 1000 and
                                        // approved 800 gives DisApproveAmt 200.
                                        if (drpAppStatus.SelectedValue == "R")
                                        {
                                            dtExpenseDetails.Rows[IColumn]["ApproveAmt"] = 0.00;
                                            dtExpenseDetails.Rows[IColumn]["DisApproveAmt"] = Conversion.Val(dtExpenseDetails.Rows[IColumn]["ClaimedAmt"] + "");
                                        }
                                        else
                                        {
                                            dtExpenseDetails.Rows[IColumn]["DisApproveAmt"] = (Conversion.Val(dtExpenseDetails.Rows[IColumn]["ClaimedAmt"] + "") - Conversion.Val(dtExpenseDetails.Rows[IColumn]["ApproveAmt"] + ""));
                                        }
                                        // City, city type and travel type are overwritten on each
                                        // row, so the last row's values are passed on.
                                        // ApproveExpenseDetails uses them only when the label
                                        // values it reads are zero.
                                        iAppCityID = Convert.ToInt32(dtExpenseDetails.Rows[IColumn]["CityID"]);
                                        iAppCityTypeID = Convert.ToInt32(dtExpenseDetails.Rows[IColumn]["CityTypeID"]);
                                        iAppTravelTypeID = Convert.ToInt32(dtExpenseDetails.Rows[IColumn]["TravelTypeID"]);
                                    }
                                }

                                bool IsLapsed = true;
                                // Vouchers are saved one by one with IsLapsed true. The loop stops
                                // at the first failed save, while vouchers saved before it stay
                                // saved.
                                Action = ApproveExpenseDetails(dtExpenseDetails, Convert.ToInt32(hdnVouchNo.Value), objExpenseEntry
                                    , iAppCityID, iAppCityTypeID, iAppTravelTypeID, IsLapsed);

                                if (Action == false)
                                {
                                    break;
                                }
                            }
                        }
                    }
                }
                else
                {
                    Label lblExpenseDt = null;
                    Label lblExpenseName = null;
                    Label lblClaimedAmt = null;
                    TextBox txtApproveAmt = null;
                    HiddenField hdnExpenseID = null;
                    HiddenField hdnSerialNo = null;
                    hdnVouchNo = null;
                    HiddenField hdnDisApproveAmt = null;
                    HiddenField hdnRemarks = null;
                    HiddenField hdnCurrencyId = null;
                    HiddenField hdnConvRate = null;
                    HiddenField hdnVouchDoc = null;
                    HiddenField hdnRate = null;
                    HiddenField hdnRateVal = null;
                    HiddenField hdnJobIDValue = null;
                    HiddenField hdnInvoiceNOValue = null;
                    DataRow dRow = null;
                    // The "<br>" separator strips the day-type suffix that ListView2_ItemDataBound
                    // adds to dates, so that index 0 is always the plain date text.
                    string[] stringSeparator = new string[] { "<br>" };
                    // The table is built column by column because the rows come from the edited
                    // controls, not from a query. The column names and types match what
                    // ApproveExpenseDetails sums (ClaimedAmt, ApproveAmt) and what the entity
                    // receives as dtMobExpenseDetails.
                    dtExpenseDetails = new DataTable();
                    dtExpenseDetails.Columns.Add("ExpenseID", typeof(Int32));
                    dtExpenseDetails.Columns.Add("ExpenseName", typeof(string));
                    dtExpenseDetails.Columns.Add("SerialNo", typeof(Int32));
                    dtExpenseDetails.Columns.Add("VouchNo", typeof(Int32));
                    dtExpenseDetails.Columns.Add("ExpenseDt", typeof(DateTime));
                    dtExpenseDetails.Columns.Add("ClaimedAmt", typeof(double));
                    dtExpenseDetails.Columns.Add("ApproveAmt", typeof(double));
                    dtExpenseDetails.Columns.Add("DisApproveAmt", typeof(double));
                    dtExpenseDetails.Columns.Add("Remarks", typeof(string));
                    dtExpenseDetails.Columns.Add("CurrencyId", typeof(int));
                    dtExpenseDetails.Columns.Add("ConvRate", typeof(double));
                    dtExpenseDetails.Columns.Add("VouchDoc", typeof(string));
                    dtExpenseDetails.Columns.Add("RateValue", typeof(double));
                    dtExpenseDetails.Columns.Add("Rate", typeof(double));
                    dtExpenseDetails.Columns.Add("JobID", typeof(string));
                    dtExpenseDetails.Columns.Add("InvoiceNO", typeof(string));

                    dtExpenseDetails.Columns.Add("AllowAddAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("GroupId", typeof(Int32));
                    dtExpenseDetails.Columns.Add("VendorName", typeof(string));
                    dtExpenseDetails.Columns.Add("Location", typeof(string));
                    dtExpenseDetails.Columns.Add("GSTNo", typeof(string));
                    dtExpenseDetails.Columns.Add("GST_GrossAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("IGSTAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("SGSTAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("CGSTAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("UGSTAmt", typeof(string));
                    dtExpenseDetails.Columns.Add("GSTRegVendor", typeof(int));
                    dtExpenseDetails.Columns.Add("UnRegVendor", typeof(int));
                    dtExpenseDetails.Columns.Add("CompRegVendor", typeof(int));
                    dtExpenseDetails.Columns.Add("VouchPayBillDoc", typeof(string));

                    HiddenField hdnAllowAddAmt = null;
                    HiddenField hdnempcode = null;
                    HiddenField hdnprojectid = null;
                    HiddenField hdnVendorName = null;
                    HiddenField hdnLocation = null;
                    HiddenField hdnGSTNo = null;
                    HiddenField hdnGST_GrossAmt = null;
                    HiddenField hdnIGSTAmt = null;
                    HiddenField hdnSGSTAmt = null;
                    HiddenField hdnCGSTAmt = null;
                    HiddenField hdnUGSTAmt = null;
                    HiddenField hdnGSTRegVendor = null;
                    HiddenField hdnUnRegVendor = null;
                    HiddenField hdnCompRegVendor = null;
                    HiddenField hdnPayBillDoc = null;

                    // The maximum workflow stage is read once for the voucher and reused in every
                    // row's ValidateFinalApplication call.
                    imaxStage = objWrkFlwRules.GetMaxStage(Convert.ToInt32(WorkFlowRules.Modules.Expense), Convert.ToInt32(hdnSingleVouchNo.Value));

                    Boolean ClaimedCalSkip = false;
                    for (Int32 iRow = 0; iRow < ListView2.Items.Count; iRow++)
                    {
                        lblExpenseDt = null;
                        lblExpenseName = null;
                        lblClaimedAmt = null;
                        txtApproveAmt = null;
                        hdnExpenseID = null;
                        hdnSerialNo = null;
                        hdnVouchNo = null;
                        hdnDisApproveAmt = null;
                        hdnRemarks = null;
                        hdnCurrencyId = null;
                        hdnConvRate = null;
                        hdnVouchDoc = null;
                        hdnRate = null;
                        hdnRateVal = null;
                        hdnJobIDValue = null;
                        hdnInvoiceNOValue = null;

                        hdnAllowAddAmt = null;
                        hdnempcode = null;
                        hdnprojectid = null;
                        hdnVendorName = null;
                        hdnLocation = null;
                        hdnGSTNo = null;
                        hdnGST_GrossAmt = null;
                        hdnIGSTAmt = null;
                        hdnSGSTAmt = null;
                        hdnCGSTAmt = null;
                        hdnUGSTAmt = null;
                        hdnGSTRegVendor = null;
                        hdnUnRegVendor = null;
                        hdnCompRegVendor = null;
                        hdnPayBillDoc = null;

                        lblExpenseDt = (Label)ListView2.Items[iRow].FindControl("lblExpenseDt");
                        lblExpenseName = (Label)ListView2.Items[iRow].FindControl("lblExpenseName");
                        lblClaimedAmt = (Label)ListView2.Items[iRow].FindControl("lblClaimedAmt");
                        txtApproveAmt = (TextBox)ListView2.Items[iRow].FindControl("txtApproveAmt");
                        hdnExpenseID = (HiddenField)ListView2.Items[iRow].FindControl("hdnExpenseID");
                        hdnSerialNo = (HiddenField)ListView2.Items[iRow].FindControl("hdnSerialNo");
                        hdnVouchNo = (HiddenField)ListView2.Items[iRow].FindControl("hdnVouchNo");
                        hdnDisApproveAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnDisApproveAmt");
                        hdnRemarks = (HiddenField)ListView2.Items[iRow].FindControl("hdnRemarks");
                        hdnCurrencyId = (HiddenField)ListView2.Items[iRow].FindControl("hdnCurrencyId");
                        hdnConvRate = (HiddenField)ListView2.Items[iRow].FindControl("hdnConvRate");
                        hdnVouchDoc = (HiddenField)ListView2.Items[iRow].FindControl("hdnVouchDoc");
                        hdnRate = (HiddenField)ListView2.Items[iRow].FindControl("hdnRate");
                        hdnRateVal = (HiddenField)ListView2.Items[iRow].FindControl("hdnRateVal");
                        hdnJobIDValue = (HiddenField)ListView2.Items[iRow].FindControl("hdnJobIDValue");
                        hdnInvoiceNOValue = (HiddenField)ListView2.Items[iRow].FindControl("hdnInvoiceNOValue");

                        hdnAllowAddAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnAllowAddAmt");
                        hdnempcode = (HiddenField)ListView2.Items[iRow].FindControl("hdnempcode");
                        hdnprojectid = (HiddenField)ListView2.Items[iRow].FindControl("hdnprojectid");
                        hdnVendorName = (HiddenField)ListView2.Items[iRow].FindControl("hdnVendorName");
                        hdnLocation = (HiddenField)ListView2.Items[iRow].FindControl("hdnLocation");
                        hdnGSTNo = (HiddenField)ListView2.Items[iRow].FindControl("hdnGSTNo");
                        hdnGST_GrossAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnGST_GrossAmt");
                        hdnIGSTAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnIGSTAmt");
                        hdnSGSTAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnSGSTAmt");
                        hdnCGSTAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnCGSTAmt");
                        hdnUGSTAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnUGSTAmt");
                        hdnGSTRegVendor = (HiddenField)ListView2.Items[iRow].FindControl("hdnGSTRegVendor");
                        hdnUnRegVendor = (HiddenField)ListView2.Items[iRow].FindControl("hdnUnRegVendor");
                        hdnCompRegVendor = (HiddenField)ListView2.Items[iRow].FindControl("hdnCompRegVendor");
                        hdnPayBillDoc = (HiddenField)ListView2.Items[iRow].FindControl("hdnPayBillDoc");

                        // Only the date part before any "<br>" is used for limit comparisons and
                        // for the saved ExpenseDt.
                        string[] expenseselectDt = lblExpenseDt.Text.Split(stringSeparator, StringSplitOptions.None);

                        #region "Check Cutoff Logic "
                        // hdnAllowedAmt is found by the same ID as hdnAllowAddAmt, so it is the
                        // same control. Writes to it below change the AllowAddAmt value saved for
                        // this row.
                        HiddenField hdnAllowedAmt = (HiddenField)ListView2.Items[iRow].FindControl("hdnAllowAddAmt");
                        // When ValidateFinalApplication returns true for this employee, stage and
                        // current approver, the limit check for the row is skipped and chkCutoff
                        // keeps its value.
                        ClaimedCalSkip = objWrkFlwRules.ValidateFinalApplication(Convert.ToInt32(hdnempcode.Value)
                            , Convert.ToInt32(WorkFlowRules.Modules.Expense)
                            , imaxStage, General.GetCurrentEmp());

                        if (ClaimedCalSkip == false)
                        {
                            // GetExpenseLimits resets chkCutoff through its out parameter. Keeping
                            // the previous value makes the flag sticky: once any row raises it to
                            // "1", later rows cannot clear it.
                            string prevCutoff = chkCutoff;
                            DataSet dsLimits = objExpenseEntry.GetExpenseLimits(Convert.ToInt32(hdnempcode.Value)
                            , Convert.ToInt32(hdnExpenseID.Value)
                            , Convert.ToDateTime(hdnFromDate.Value)
                            , Convert.ToDateTime(expenseselectDt[0])
                            , Convert.ToInt32(Conversion.Val(hdnCityTypeID.Value))
                            , Convert.ToInt32(Conversion.Val(lblTravelTypeId.Text)), out chkCutoff);
                            if (prevCutoff == "1")
                                chkCutoff = "1";




                            if (dsLimits != null)
                            {
                                // The limit data needs at least three tables. Table 0 gives daily,
                                // monthly and yearly limits, taking the last row if there are
                                // several. Table 1 gives already applicable amounts keyed by
                                // "Day", "Month" or "Year".
                                if (dsLimits.Tables.Count >= 3)
                                {
                                    DataTable dtMonzAmt = dsLimits.Tables[0];
                                    DataTable dtApplicableAmt = dsLimits.Tables[1];
                                    DataTable dtApprovedAmt = dsLimits.Tables[2];

                                    double MonzDayAmt = 0, MonzMonthAmt = 0, MonzYearAmt = 0, ApplicableDayAmt = 0, ApplicableMonthAmt = 0, ApplicableYearAmt = 0,
                                        ApprovedDayAmt = 0, ApprovedMonthAmt = 0, ApprovedYearAmt = 0, ApprovedAmountYear = 0;
                                    string chkResult = "";

                                    foreach (DataRow dr in dtMonzAmt.Rows)
                                    {
                                        MonzDayAmt = Conversion.Val(dr["DailyAmt"] + "");
                                        MonzMonthAmt = Conversion.Val(dr["MonthlyAmt"] + "");
                                        MonzYearAmt = Conversion.Val(dr["YearlyAmt"] + "");
                                    }

                                    foreach (DataRow dr in dtApplicableAmt.Rows)
                                    {
                                        if (Convert.ToString(dr[0]) == "Day")
                                        {
                                            ApplicableDayAmt = Conversion.Val(dr[1] + "");
                                        }
                                        else if (Convert.ToString(dr[0]) == "Month")
                                        {
                                            ApplicableMonthAmt = Conversion.Val(dr[1] + "");
                                        }
                                        else if (Convert.ToString(dr[0]) == "Year")
                                        {
                                            ApplicableYearAmt = Conversion.Val(dr[1] + "");
                                        }
                                    }

                                    // Every row of this voucher with the same expense ID adds its
                                    // typed approve amount times its conversion rate to three
                                    // totals. The totals cover rows with the same date, rows with
                                    // the same month number, and rows with the same year.
                                    for (int iAppRow = 0; iAppRow < ListView2.Items.Count; iAppRow++)
                                    {
                                        HiddenField hdnAppExpenseID = (HiddenField)ListView2.Items[iAppRow].FindControl("hdnExpenseID");
                                        Label lblAppExpenseDt = (Label)ListView2.Items[iAppRow].FindControl("lblExpenseDt");
                                        Label lblAppClaimedAmt = (Label)ListView2.Items[iAppRow].FindControl("lblClaimedAmt");
                                        string[] ApprexpenseselectDt = lblAppExpenseDt.Text.Split(stringSeparator, StringSplitOptions.None);
                                        TextBox txtAppApproveAmt = (TextBox)ListView2.Items[iAppRow].FindControl("txtApproveAmt");
                                        HiddenField hdnConvAppRate = (HiddenField)ListView2.Items[iAppRow].FindControl("hdnConvRate");

                                        HiddenField hdnAppRate = (HiddenField)ListView2.Items[iAppRow].FindControl("hdnRate");

                                        Double Convertedrate = 0;
                                        Double ApprovedAmount = 0;
                                        Convertedrate = Convert.ToDouble(hdnConvAppRate.Value);

                                        // A zero or negative rate counts as 1. For example,
                                        // approve 100 at rate 0 adds 100, while approve 100 at
                                        // rate 82 adds 8200.
                                        if (Convertedrate <= 0)
                                            Convertedrate = 1;
                                        ApprovedAmount = Convert.ToDouble(Conversion.Val(txtAppApproveAmt.Text));

                                        if (hdnAppExpenseID.Value == hdnExpenseID.Value && Convert.ToDateTime(expenseselectDt[0]) == Convert.ToDateTime(ApprexpenseselectDt[0]))
                                        {
                                            ApprovedDayAmt = ((ApprovedDayAmt) + (Conversion.Val(ApprovedAmount * Convertedrate)));
                                        }

                                        if (hdnAppExpenseID.Value == hdnExpenseID.Value && Convert.ToDateTime(expenseselectDt[0]).Month == Convert.ToDateTime(ApprexpenseselectDt[0]).Month)
                                        {
                                            ApprovedMonthAmt = ((ApprovedMonthAmt) + (Conversion.Val(ApprovedAmount * Convertedrate)));
                                        }

                                        if (hdnAppExpenseID.Value == hdnExpenseID.Value && Convert.ToDateTime(expenseselectDt[0]).Year == Convert.ToDateTime(ApprexpenseselectDt[0]).Year)
                                        {
                                            ApprovedYearAmt = ((ApprovedYearAmt) + (Conversion.Val(ApprovedAmount * Convertedrate)));
                                        }
                                    }



                                    chkResult = "0";

                                    // The limits are tested only for rows flagged "1". A limit of
                                    // zero means no limit for that period. Any period where
                                    // applicable plus approved exceeds its limit raises the flag;
                                    // for example, day limit 500, applicable 200 and approved 350
                                    // gives 550 > 500.
                                    if (hdnAllowedAmt.Value == "1")
                                    {

                                        if ((((ApplicableDayAmt) + ApprovedDayAmt > MonzDayAmt)) && (MonzDayAmt != 0))
                                        {
                                            chkResult = "1";
                                        }

                                        if (((ApplicableMonthAmt) + (ApprovedMonthAmt) > MonzMonthAmt && MonzMonthAmt != 0) && chkResult != "1")
                                        {
                                            chkResult = "1";
                                        }


                                        if (((ApplicableYearAmt) + (ApprovedYearAmt) > MonzYearAmt) && MonzYearAmt != 0 && chkResult != "1")
                                        {
                                            chkResult = "1";
                                        }



                                        // A breach keeps the row flag at "1" and raises both the
                                        // page flag and chkCutoff. Without a breach the row flag
                                        // is cleared to "0", and that value is what gets saved.
                                        if (chkResult == "1")
                                        {
                                            hdnAllowedAmt.Value = "1";
                                            hdnisChkCutoff.Value = "1";
                                            chkCutoff = "1";
                                        }
                                        else
                                            hdnAllowedAmt.Value = "0";
                                    }

                                }

                            }

                            else
                            {
                                // Without limit data, chkCutoff is left at the value returned by
                                // GetExpenseLimits, or at "1" if an earlier row had raised it.
                                if (hdnAllowedAmt.Value == "1" && chkCutoff == "1")
                                    chkCutoff = "1";
                            }
                        }


                        // The hidden flag is refreshed after each row, so after the loop it holds
                        // the sticky result across all rows.
                        hdnisChkCutoff.Value = chkCutoff;
                        #endregion

                        dRow = dtExpenseDetails.NewRow();
                        dRow["ExpenseID"] = Convert.ToInt32(Conversion.Val(hdnExpenseID.Value ?? ""));
                        dRow["ExpenseName"] = lblExpenseName.Text;
                        dRow["SerialNo"] = Convert.ToInt32(Conversion.Val(hdnSerialNo.Value ?? ""));
                        dRow["VouchNo"] = Convert.ToInt32(Conversion.Val(hdnVouchNo.Value ?? ""));

                        string[] selectDt = lblExpenseDt.Text.Split(stringSeparator, StringSplitOptions.None);
                        // The saved date is parsed from the displayed text, which relies on
                        // FormatDate style 6 output being readable by Convert.ToDateTime.
                        dRow["ExpenseDt"] = Convert.ToDateTime(selectDt[0]);
                        dRow["ClaimedAmt"] = Conversion.Val(lblClaimedAmt.Text ?? "");
                        // Reject stores 0 approved and the full claim as disallowed. Approve
                        // stores the typed amount and the difference; for example, claimed 500 and
                        // typed 450 gives 50 disallowed.
                        if (drpAppStatus.SelectedValue == "R")
                        {
                            dRow["ApproveAmt"] = 0.00;
                            dRow["DisApproveAmt"] = Conversion.Val(lblClaimedAmt.Text ?? "");
                        }
                        else
                        {
                            dRow["ApproveAmt"] = Conversion.Val(txtApproveAmt.Text ?? "");
                            dRow["DisApproveAmt"] = (Conversion.Val(lblClaimedAmt.Text ?? "") - Conversion.Val(txtApproveAmt.Text ?? ""));
                        }
                        dRow["Remarks"] = hdnRemarks.Value;
                        dRow["CurrencyId"] = Convert.ToInt32(Conversion.Val(hdnCurrencyId.Value ?? ""));
                        dRow["ConvRate"] = Conversion.Val(hdnConvRate.Value ?? "");
                        dRow["VouchDoc"] = hdnVouchDoc.Value;
                        dRow["RateValue"] = Conversion.Val((hdnRateVal.Value));
                        dRow["Rate"] = Conversion.Val((hdnRate.Value));
                        dRow["JobID"] = Convert.ToString(hdnJobIDValue.Value ?? "");
                        dRow["InvoiceNO"] = Convert.ToString(hdnInvoiceNOValue.Value ?? "");

                        dRow["AllowAddAmt"] = Convert.ToString(hdnAllowAddAmt.Value ?? "");
                        dRow["GroupId"] = Convert.ToInt32(Conversion.Val(hdnprojectid.Value ?? ""));
                        dRow["VendorName"] = Convert.ToString(hdnVendorName.Value ?? "");
                        dRow["Location"] = Convert.ToString(hdnLocation.Value ?? "");
                        dRow["GSTNo"] = Convert.ToString(hdnGSTNo.Value ?? "");
                        // Tax amounts are kept as typed text only when their numeric value is
                        // positive; otherwise "0.00" is stored, so "-5" or "" both become "0.00".
                        // The vendor flags are normalised to 1 for positive values and 0
                        // otherwise.
                        dRow["GST_GrossAmt"] = Convert.ToString(Conversion.Val(hdnGST_GrossAmt.Value ?? "") > 0 ? hdnGST_GrossAmt.Value : "0.00");
                        dRow["IGSTAmt"] = Convert.ToString(Conversion.Val(hdnIGSTAmt.Value ?? "") > 0 ? hdnIGSTAmt.Value : "0.00");
                        dRow["SGSTAmt"] = Convert.ToString(Conversion.Val(hdnSGSTAmt.Value ?? "") > 0 ? hdnSGSTAmt.Value : "0.00");
                        dRow["CGSTAmt"] = Convert.ToString(Conversion.Val(hdnCGSTAmt.Value ?? "") > 0 ? hdnCGSTAmt.Value : "0.00");
                        dRow["UGSTAmt"] = Convert.ToString(Conversion.Val(hdnUGSTAmt.Value ?? "") > 0 ? hdnUGSTAmt.Value : "0.00");
                        dRow["GSTRegVendor"] = Convert.ToInt32(Conversion.Val(hdnGSTRegVendor.Value ?? "") > 0 ? 1 : 0);
                        dRow["UnRegVendor"] = Convert.ToInt32(Conversion.Val(hdnUnRegVendor.Value ?? "") > 0 ? 1 : 0);
                        dRow["CompRegVendor"] = Convert.ToInt32(Conversion.Val(hdnCompRegVendor.Value ?? "") > 0 ? 1 : 0);
                        dRow["VouchPayBillDoc"] = Convert.ToString(hdnPayBillDoc.Value ?? "");

                        dtExpenseDetails.Rows.Add(dRow);
                    }

                    // The voucher number comes from the hidden field of the last detail row
                    // processed. Default zeros are passed for city and travel, so the label values
                    // set in the detail view are used.
                    Action = ApproveExpenseDetails(dtExpenseDetails, Convert.ToInt32(hdnVouchNo.Value), objExpenseEntry);
                }

                // After a successful save the list is rebound and the list view restored. On
                // failure the current view stays and a fixed message is shown.
                if (Action == true)
                {
                    chkAll.Visible = true;
                    spnAll.Visible = true;
                    FillExpenseApproveList();
                    ManageView(true);
                    divExpenseDetails.Visible = false;
                }
                else
                    lblErrMsg.Text = "Data not saved.";
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// ADD Cancel button click event
    /// </summary>
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        // Cancelling returns to the list without rebinding. ManageView also clears the remark and
        // resets the dropdown.
        chkAll.Visible = true;
        spnAll.Visible = true;
        divExpenseDetails.Visible = false;
        ManageView(true);
    }
    /// <summary>
    /// ADD ListView2 DataBound event
    /// </summary>
    protected void ListView2_DataBound(object sender, EventArgs e)
    {
        try
        {
            // Header texts are set only when detail rows exist. When currency display is on, the
            // claimed header mentions the converted amount.
            if (ListView2.Items.Count > 0)
            {
                HtmlControl divHeadClaimedAmt = null;
                HtmlControl divHeadApproveAmt = null;
                Label lblClaimedAmtHeader = null;
                Label lblApprovedAmtHeader = null;
                divHeadClaimedAmt = (HtmlControl)(ListView2.FindControl("divHeadClaimedAmt"));
                divHeadApproveAmt = (HtmlControl)(ListView2.FindControl("divHeadApproveAmt"));
                lblClaimedAmtHeader = (Label)ListView2.FindControl("lblClaimedAmtHeader");
                lblApprovedAmtHeader = (Label)ListView2.FindControl("lblApprovedAmtHeader");

                if (hdnIsShowCurrency.Value == "Y")
                {
                    lblClaimedAmtHeader.Text = "Claimed Amt/<br/>Conv. Claimed Amt";
                }
                if (divHeadClaimedAmt != null && divHeadApproveAmt != null)
                {
                    if (lblApprovedAmtHeader != null)
                    {
                        // The header follows the filter. Approved and Recent read "Approved
                        // Amount", Rejected reads "Rejected Amount", and Lapsed hides the approved
                        // column header.
                        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved Applications" || Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
                        {
                            lblApprovedAmtHeader.Text = "Approved Amount";
                        }
                        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected Applications")
                        {
                            lblApprovedAmtHeader.Text = "Rejected Amount";
                        }
                        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed Applications")
                        {
                            divHeadApproveAmt.Visible = false;
                        }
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
    /// Change of Application status
    /// </summary>
    protected void drpAppStatus_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            // The status change matters only while detail rows are shown. Reject zeroes and
            // disables every approve box so the typed amounts cannot differ from what is saved.
            if (ListView2.Visible == true)
            {
                TextBox txtApproveAmt = null;
                DataTable dtExpenseDetails = new DataTable();
                HiddenField hdnVouchNo = null;
                if (drpAppStatus.Items.Count > 0)
                {
                    if (drpAppStatus.SelectedValue == "R")
                    {
                        for (Int32 i = 0; i < ListView2.Items.Count; i++)
                        {
                            txtApproveAmt = (TextBox)ListView2.Items[i].FindControl("txtApproveAmt");
                            txtApproveAmt.Enabled = false;
                            txtApproveAmt.Text = "0.00";
                        }
                    }
                    // Approve re-enables the boxes and then rebinds ListView2 from the stored
                    // detail. The rebind recreates the rows, so the zeros set by a previous Reject
                    // are replaced by stored amounts. The voucher number is taken from the last
                    // row's hidden field.
                    if (drpAppStatus.SelectedValue == "A")
                    {
                        for (Int32 i = 0; i < ListView2.Items.Count; i++)
                        {
                            txtApproveAmt = (TextBox)ListView2.Items[i].FindControl("txtApproveAmt");
                            hdnVouchNo = (HiddenField)ListView2.Items[i].FindControl("hdnVouchNo");
                            txtApproveAmt.Enabled = true;
                        }
                        objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
                        dtExpenseDetails = objExpenseEntry.ExpenseEntryDetails(Convert.ToInt32(hdnVouchNo.Value), 2);
                        ListView2.DataSource = dtExpenseDetails;
                        ListView2.DataBind();
                    }
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    #endregion

    #region Methods

    /// <summary>
    /// The checks run in a fixed order and each failure writes lblErrMsg. The reject-without-remark
    /// check does not stop later checks, which can overwrite its message. Any exception returns
    /// false without setting a message.
    /// </summary>
    private bool ValidateData()
    {
        try
        {
            bool isValid = true;
            int actionCount = 0;
            if (drpAppStatus.SelectedValue == "R" && (txtRemark.Text.Trim() == string.Empty))
            {
                lblErrMsg.Text = "* Approver remark can not be blank in case of Reject.";
                isValid = false;
            }
            WorkFlowRules objWrkFlwRules = new WorkFlowRules(Convert.ToString(Session["Provider"]));
            Int32 imaxStage = 0;
            // In list mode, each checked voucher must have a workflow stage above zero and a valid
            // approver chain. Its to-date must also not fall before the configured back-date
            // limit. The first failure stops the loop.
            if (divlistview.Visible == true)
            {
                for (Int32 IRow = 0; IRow < ListView1.Items.Count; IRow++)
                {
                    HiddenField hdnVouchNo = null;
                    HiddenField hdnEmp_code = null;
                    Label lblEmp_Name = null;
                    Label lblEmp_Code = null;
                    Label lblExpToDate = null;
                    CheckBox chkItem = null;
                    chkItem = (CheckBox)ListView1.Items[IRow].FindControl("chkItem");
                    if (chkItem != null)
                    {
                        if (chkItem.Checked == true)
                        {
                            hdnVouchNo = (HiddenField)ListView1.Items[IRow].FindControl("hdnVouchNo");
                            hdnEmp_code = (HiddenField)ListView1.Items[IRow].FindControl("hdnEmp_code");
                            lblEmp_Name = (Label)ListView1.Items[IRow].FindControl("lblEmp_Name");
                            lblEmp_Code = (Label)ListView1.Items[IRow].FindControl("lblEmp_Code");
                            lblExpToDate = (Label)ListView1.Items[IRow].FindControl("lblExpToDate");
                            imaxStage = objWrkFlwRules.GetMaxStage(Convert.ToInt32(WorkFlowRules.Modules.Expense), Convert.ToInt32(hdnVouchNo.Value));

                            if (imaxStage == 0 || objWrkFlwRules.ValidateApplicationApproverCheck(Convert.ToInt32(hdnEmp_code.Value), Convert.ToInt32(WorkFlowRules.Modules.Expense), imaxStage) == false)
                            {
                                lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", lblEmp_Name.Text).Replace("#EmployeeCode", lblEmp_Code.Text);
                                isValid = false; break;
                            }

                            if (Convert.ToString(hdnSetBackDateExpLimitforApr.Value ?? "") != "")
                            {
                                // The limit and the row's formatted to-date are both parsed with
                                // Convert.ToDateTime. A to-date earlier than the limit blocks
                                // approval.
                                if (Convert.ToDateTime(hdnSetBackDateExpLimitforApr.Value) > Convert.ToDateTime(lblExpToDate.Text.Trim()))
                                {
                                    lblErrMsg.Text = "You can not approve expense before " + hdnSetBackDateExpLimitforApr.Value;
                                    isValid = false; break;
                                }
                            }
                        }
                    }
                }
            }
            if (divlistview.Visible == false)
            {
                // In detail mode the same approver and back-date checks use the values stored when
                // the voucher was selected. A failure returns at once.
                imaxStage = objWrkFlwRules.GetMaxStage(Convert.ToInt32(WorkFlowRules.Modules.Expense), Convert.ToInt32(hdnSingleVouchNo.Value));
                if (imaxStage == 0 || objWrkFlwRules.ValidateApplicationApproverCheck(Convert.ToInt32(hdnSingleEmpCode.Value), Convert.ToInt32(WorkFlowRules.Modules.Expense), imaxStage) == false)
                {
                    lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", lblEmp_NameD.Text).Replace("#EmployeeCode", lblEmp_CodeD.Text.Replace(" - ", ""));
                    isValid = false; return isValid;
                }

                if (Convert.ToString(hdnSetBackDateExpLimitforApr.Value ?? "") != "")
                {
                    if (Convert.ToDateTime(hdnSetBackDateExpLimitforApr.Value) > Convert.ToDateTime(hdnExpToDate.Value.Trim()))
                    {
                        lblErrMsg.Text = "You can not approve expense before " + hdnSetBackDateExpLimitforApr.Value;
                        isValid = false; return isValid;
                    }
                }

                // For Approve, every typed amount must not exceed its claim. actionCount counts
                // consecutive zero rows and resets on any non-zero row, so it can only equal the
                // row count when every row is zero. For example, three rows of 0 give a count of
                // 3, which is rejected.
                if (drpAppStatus.SelectedValue == "A")
                {
                    Label lblExpenseDt = null;
                    Label lblExpenseName = null;
                    Label lblClaimedAmt = null;
                    TextBox txtApproveAmt = null;
                    for (Int32 i = 0; i < ListView2.Items.Count; i++)
                    {
                        lblExpenseDt = (Label)ListView2.Items[i].FindControl("lblExpenseDt");
                        lblExpenseName = (Label)ListView2.Items[i].FindControl("lblExpenseName");
                        lblClaimedAmt = (Label)ListView2.Items[i].FindControl("lblClaimedAmt");
                        txtApproveAmt = (TextBox)ListView2.Items[i].FindControl("txtApproveAmt");
                        if (Conversion.Val(txtApproveAmt.Text ?? "") != 0)
                        {
                            if (Conversion.Val(txtApproveAmt.Text ?? "") > Conversion.Val(lblClaimedAmt.Text ?? ""))
                            {
                                lblErrMsg.Text = "* For Expense " + lblExpenseName.Text + " Approved amount can not be greater than claimed amount.";
                                isValid = false;
                                break;
                            }
                        }

                        if (Conversion.Val(txtApproveAmt.Text ?? "") != 0)
                        {
                            actionCount = 0;
                        }
                        else
                        {
                            actionCount++;
                        }
                        if (actionCount == ListView2.Items.Count)
                        {
                            lblErrMsg.Text = "Approve Amount can not be Zero";
                            isValid = false;
                            break;
                        }
                    }
                }
            }
            return isValid;
        }
        catch (Exception)
        {
            return false;
        }
    }

    /// <summary>
    /// Loads the voucher into the entity, overlays approver identity, remark, status and totals,
    /// attaches the detail table and calls SaveTravelExpense. It returns false for a null or empty
    /// table and when any exception occurs.
    /// </summary>
    private bool ApproveExpenseDetails(DataTable pDtExpenseDetails, Int32 pVouchNo, ExpenseEntry objExpenseEntry
        , int pExpenseCityID = 0, int pExpenseCityTypeID = 0, int pTravelTypeID = 0, bool IsLapsed = false)
    {
        try
        {
            bool Action = true;
            if (pDtExpenseDetails == null)
            {
                Action = false;
            }
            else
                if (pDtExpenseDetails.Rows.Count == 0)
                {
                    Action = false;
                }
                else
                {
                    // ResetFields runs before Callfill_TRavelExpenseEntry so values from a
                    // previous voucher in the bulk loop do not leak into this one.
                    objExpenseEntry.ResetFields();
                    objExpenseEntry.Callfill_TRavelExpenseEntry(pVouchNo);
                    objExpenseEntry.FinalApproverEmpCode = General.GetCurrentEmp();
                    objExpenseEntry.ActualApproverCode = General.GetCurrentEmp();
                    txtRemark.Text = txtRemark.Text.Trim();
                    // The remark is trimmed, and anything beyond 255 characters is cut before it
                    // is set on the entity.
                    if (txtRemark.Text.Length > 255)
                    {
                        objExpenseEntry.ApproverRemark = txtRemark.Text.Substring(0, 255);
                    }
                    else
                    {
                        objExpenseEntry.ApproverRemark = txtRemark.Text;
                    }
                    objExpenseEntry.AppStatus = drpAppStatus.SelectedValue;
                    objExpenseEntry.ApproverEmail = Convert.ToString(Session["EmpEmail"]);
                    objExpenseEntry.ApproverMobile = Convert.ToString(Session["EmpMobile"]);
                    objExpenseEntry.ApproverTCode = Convert.ToString(Session["EmpTCode"]);
                    objExpenseEntry.ApproverName = Convert.ToString(Session["EmpName"]);
                    // Totals are summed with DataTable.Compute over the passed rows, and the
                    // disallowed total is their difference. For example, claimed 1000 and approved
                    // 750 gives 250.
                    objExpenseEntry.TotAppAmt = Conversion.Val(pDtExpenseDetails.Compute("SUM(ClaimedAmt)", ""));
                    objExpenseEntry.TotApproveAmt = Conversion.Val(pDtExpenseDetails.Compute("SUM(ApproveAmt)", ""));
                    objExpenseEntry.TotDissallowAmt = (objExpenseEntry.TotAppAmt - objExpenseEntry.TotApproveAmt);
                    objExpenseEntry.ExpenseCityID = Convert.ToInt32(Conversion.Val((lblCityId.Text)));
                    objExpenseEntry.ExpenseCityTypeID = Convert.ToInt32(Conversion.Val((hdnCityTypeID.Value)));
                    objExpenseEntry.TravelTypeID = Convert.ToInt32(Conversion.Val((lblTravelTypeId.Text)));
                    // City, city type and travel type come from the detail-view labels. If any of
                    // the three is zero, all three are replaced by the parameters passed in by the
                    // caller.
                    if (objExpenseEntry.ExpenseCityID == 0 || objExpenseEntry.ExpenseCityTypeID == 0 || objExpenseEntry.TravelTypeID == 0)
                    {
                        objExpenseEntry.ExpenseCityID = pExpenseCityID;
                        objExpenseEntry.ExpenseCityTypeID = pExpenseCityTypeID;
                        objExpenseEntry.TravelTypeID = pTravelTypeID;
                    }

                    objExpenseEntry.CallFrmMobileApp = true;
                    objExpenseEntry.CallFrmMobileAppHOD = true;
                    objExpenseEntry.dtMobExpenseDetails = pDtExpenseDetails;
                    // The cutoff flag computed in btnSave_Click is passed with the detail table
                    // before SaveTravelExpense, whose boolean result becomes this method's result.
                    objExpenseEntry.isAllowAddAmt = hdnisChkCutoff.Value;
                    Action = objExpenseEntry.SaveTravelExpense(pVouchNo, "Yes", IsLapsed, false);



                }
            return Action;
        }
        catch (Exception)
        {
            return false;
        }
    }



    /// <summary>
    /// Configures SqlDataSource1 for the current filter and current employee, then binds ListView1.
    /// objempinfo is created before DataBind because ListView1_ItemDataBound reads it for each row.
    /// </summary>
    private void FillExpenseApproveList()
    {
        try
        {
            objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
            objExpenseEntry.GetAdminSqlNew(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value ?? "")
                , Convert.ToString(General.GetCurrentEmp()), true);
            objempinfo = new EmpInfo(Convert.ToString(Session["Provider"]));
            ListView1.DataBind();


        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// Switching views always clears the remark and resets the dropdown to its first entry,
    /// Approve. Then it shows either the list or the edit view with its cancel button, refreshing
    /// the encoded header each time.
    /// </summary>
    private void ManageView(bool showListView)
    {
        try
        {
            txtRemark.Text = string.Empty;
            if (drpAppStatus.Items.Count > 0)
            {
                drpAppStatus.SelectedIndex = 0;
            }

            divlistview.Visible = false;
            divEditView.Visible = false;
            btnCancel.Visible = false;
            if (showListView)
            {
                divlistview.Visible = true;
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));
            }
            else
            {
                divEditView.Visible = true;
                btnCancel.Visible = true;
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? ""));
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// Sets the detail panel's CSS class from the filter. Any other filter value leaves the class
    /// as it was.
    /// </summary>
    private void SetStyletodivExpenseDetails()
    {
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsInprocess");
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved Applications")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsApproved");
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected Applications")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsRejected");
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed Applications")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsLapsed");
        }
    }
    #endregion
}
