/*
 * Lists OT applications for a mobile approver, who can review them, adjust the hours and approve
 * or reject them. Page_Load reads the OT settings and the request filter into hidden fields, then
 * FillOTList binds ListView1 through SqlDataSource1. Binding raises SqlDataSource1_Selected1,
 * which stores the row count, then ItemDataBound for each row, then DataBound, which hides the
 * pager and locks rows returned by CheckEditableEntry. On save, btnSave_Click checks every checked
 * row and only then calls mSave, which writes the rows one at a time through OT.SaveOTApproval.
 * The hidden fields hdnCallfrm and hdnReqestFilter decide, across postbacks, whether rows are
 * editable and which approval path mSave takes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Web.UI.HtmlControls;
using Microsoft.VisualBasic;
using SpineAttendance;
using SpineCommon;
using SpineWorkFlow;
using System.Drawing;

public partial class Atten_OT_OTApproveList : System.Web.UI.Page
{

    #region variable

    /// <summary>
    /// Used for listing and for the editable-row lookup; a new instance is created for each of
    /// those calls.
    /// </summary>
    OT objOT = null;
    /// <summary>
    /// Created only on the "otapprover" save path, to check the workflow stages for the OT approval
    /// module.
    /// </summary>
    WorkFlowRules objWorkFlow = null;
    /// <summary>
    /// Used in mSave only, for the day-lock check before an approval.
    /// </summary>
    DailyAttendance objAtten = null;
    /// <summary>
    /// Saving instance; mSave reuses this one object for every checked row and overwrites its
    /// properties on each pass.
    /// </summary>
    OT objOt = null;
    /// <summary>
    /// Page fields live for one request only, so this is true only when FillOTList ran in the same
    /// request; DataBound passes it on to CheckEditableEntry.
    /// </summary>
    bool AvoidRejectedAppWhileLock = false;
    #endregion

    #region Properties

    /// <summary>
    /// Get Profile
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        // Casts the request's profile to the default profile type that ASP.NET generates for the
        // site.
        get { return (System.Web.Profile.DefaultProfile)Context.Profile; }
    }

    /// <summary>
    /// Get ApplicationInstance
    /// </summary>
    protected ASP.global_asax ApplicationInstance
    {
        // Casts the running HttpApplication to the site's global.asax class.
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }

    #endregion

    #region Page Event Methods

    /// <summary>
    /// Handles the Load event of the Page control.
    /// </summary>
    /// <param name="sender">The source of the event.</param>
    /// <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Both message labels are cleared on every request, so a message shows only for the
        // postback that set it.
        lblMsg.Text = "";
        lblErrMsg.Text = "";

        if (!IsPostBack)
        {
            SelmeZo.SelmeZo objEss = new SelmeZo.SelmeZo();
            // Needs Session["ModuleKey"] to be set; calling ToString on a missing entry throws
            // before anything else loads.
            objEss.ValidateHRMobile(Session["ModuleKey"].ToString());

            HRUserSetup.PayslipUserSetUp objSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objSetup.getOTSetting();
            // An empty nomenclature later falls back to the word "OT" in every caption on this
            // page.
            hdnNomenclatureOT.Value = Convert.ToString(objSetup.NomenclatureOT);

            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            {
                // The decoded "rp" value is both the list filter sent to GetAdminSqlNew and the
                // visible header; only the value "Recent Applications" makes rows editable.
                hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
            }

            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData("OT");
            // For example, a nomenclature of "Overtime" gives "Overtime Approval", and a blank one
            // gives "OT Approval".
            lblTopHeader.Text = (hdnNomenclatureOT.Value.Trim() == "" ? "OT" : hdnNomenclatureOT.Value.Trim()) + " Approval";
            // The filter text comes from the query string, so it is HTML-encoded before it is
            // shown.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value));

            hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());

            // Must run before FillOTList, because ItemDataBound reads hdnOTRemarkMandatory while
            // the rows are bound.
            FillOTAsCOSetting();

            if (Request["Callfrm"] != null)
            {
                // A decoded value of "otapprover" switches on final-approver mode in
                // CheckEditableEntry, btnSave_Click, mSave and btnApprRemarkApply_Click.
                hdnCallfrm.Value = General.DecodeData(Request["Callfrm"].ToString());
            }
            else
            {
                hdnCallfrm.Value = "";
            }

            // Filters other than "Recent Applications" are read-only: the edit panel and the
            // approve/reject choice are hidden.
            if (Convert.ToString(hdnReqestFilter.Value) != "Recent Applications")
            {
                pnlEdit.Visible = false;
                dvStatusControls.Visible = false;
            }
            else
            {
                // Value "A" means approve and "R" means reject; mSave and btnSave_Click compare
                // against these codes.
                drpAppStatus.Items.Clear();
                drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                drpAppStatus.SelectedIndex = 0;

                dvStatusControls.Visible = true;
            }

            // Fill OT List
            FillOTList();

            // Reached after binding, so lblMsg may already hold "Details not found." set by
            // ListView1_DataBound.
            if (lblMsg.Text.Trim() != "")
            {
                lblMsg.Attributes.Add("class", "DisMsg");
            }
        }
    }

    private void Page_PreInit(object sender, System.EventArgs e)
    {
        // A theme can only be assigned during PreInit; ASP.NET throws if Theme is set later in the
        // page life cycle.
        this.Page.Theme = General.MobileTheme;
    }
    /// <summary>
    /// This method is used to Fill the OT list
    /// </summary>
    private void FillOTList()
    {
        try
        {
            // Set before DataBind because DataBind raises ListView1_DataBound right away, and that
            // handler reads this flag.
            AvoidRejectedAppWhileLock = true;
            objOT = new OT(Convert.ToString(Session["Provider"]));
            // Sets up SqlDataSource1's query for the current filter and the logged-in employee;
            // the query itself runs during DataBind below.
            objOT.GetAdminSqlNew(SqlDataSource1, hdnReqestFilter.Value, General.GetCurrentEmp().ToString(), true);
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            // Failures while building or binding are shown to the user instead of propagating.
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// ListView1_PagePropertiesChanged
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Moving to another page of results needs a rebind, otherwise the ListView keeps showing
        // the old page.
        FillOTList();
    }

    /// <summary>
    /// ListView1_DataBound
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            // With no items this text is kept, and Page_Load then gives it the "DisMsg" style.
            lblMsg.Text = "Details not found.";
        }
        else
        {
            lblMsg.Text = "";

            // hdnTotalRecordCount was filled by SqlDataSource1_Selected1 earlier in the same bind;
            // Val of an empty value is 0. With 5 rows the pager is hidden, with 6 it stays.
            if (Conversion.Val(hdnTotalRecordCount.Value) <= 5)
            {
                HtmlControl ht = null;
                ht = (HtmlControl)ListView1.FindControl("divPager");
                if (ht != null)
                {
                    ht.Visible = false;
                }
            }
            // Runs only when rows exist, after every item has been bound, so the locking it
            // applies overrides the Enabled state set in ItemDataBound.
            CheckEditableEntry(AvoidRejectedAppWhileLock);
        }
    }

    /// <summary>
    /// ListView1_ItemDataBound
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            CheckBox chkItem = null;
            Literal ltrEmpDetails = null;
            Literal ltrAppOTDt = null;
            Literal ltrShiftDetails = null;
            Literal ltrTimeDetails = null;
            Literal ltrCategory = null;
            HtmlControl divOTDetails = null;
            HiddenField hdnReqId = null;
            HiddenField hdnAppDt = null;
            HiddenField hdnReqDt = null;
            HiddenField hdnShiftCode = null;
            HiddenField hdnShiftInTime = null;
            HiddenField hdnShiftOutTime = null;
            HiddenField hdnInTime = null;
            HiddenField hdnOutTime = null;
            HiddenField hdnOTCategory = null;
            HiddenField hdnRemark = null;
            HiddenField hdnApr_Rmrk = null;
            HiddenField hdnEmp_name = null;
            HiddenField hdnEmp_code = null;
            HiddenField hdnEmp_t_code = null;
            Label lblActualOT = null;
            Label lblTotalOT = null;
            Label lblInOTHrsActual = null;
            Label lblOutOTHrsActual = null;
            Label lblOTHrsActual = null;
            Label lblInOTHrsByEMP = null;
            Label lblOutOTHrsByEMP = null;
            Label lblOTHrsByEMP = null;
            TextBox txtInOTHrsByHOD = null;
            TextBox txtOutOTHrsByHOD = null;
            TextBox txtOTHrsByHOD = null;
            TextBox txtManagerRemark = null;
            Label lblManagerRemark = null;

            // DataItemIndex counts across all pages, so rows 0, 2, 4 and so on get the
            // alternate-row style.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divOTDetails = (HtmlControl)e.Item.FindControl("divBox");
                if (divOTDetails != null)
                {
                    divOTDetails.Attributes.Add("class", "boxContent OTListAlternateRow");
                }
            }

            chkItem = (CheckBox)e.Item.FindControl("chkItem");

            hdnReqId = (HiddenField)e.Item.FindControl("hdnReqId");
            hdnAppDt = (HiddenField)e.Item.FindControl("hdnAppDt");
            hdnReqDt = (HiddenField)e.Item.FindControl("hdnReqDt");
            hdnShiftCode = (HiddenField)e.Item.FindControl("hdnShiftCode");
            hdnShiftInTime = (HiddenField)e.Item.FindControl("hdnShiftInTime");
            hdnShiftOutTime = (HiddenField)e.Item.FindControl("hdnShiftOutTime");
            hdnInTime = (HiddenField)e.Item.FindControl("hdnInTime");
            hdnOutTime = (HiddenField)e.Item.FindControl("hdnOutTime");
            hdnOTCategory = (HiddenField)e.Item.FindControl("hdnOTCategory");
            hdnRemark = (HiddenField)e.Item.FindControl("hdnRemark");
            hdnApr_Rmrk = (HiddenField)e.Item.FindControl("hdnApr_Rmrk");

            lblActualOT = (Label)e.Item.FindControl("lblActualOT");
            lblTotalOT = (Label)e.Item.FindControl("lblTotalOT");
            lblInOTHrsActual = (Label)e.Item.FindControl("lblInOTHrsActual");
            lblOutOTHrsActual = (Label)e.Item.FindControl("lblOutOTHrsActual");
            lblOTHrsActual = (Label)e.Item.FindControl("lblOTHrsActual");
            lblInOTHrsByEMP = (Label)e.Item.FindControl("lblInOTHrsByEMP");
            lblOutOTHrsByEMP = (Label)e.Item.FindControl("lblOutOTHrsByEMP");
            lblOTHrsByEMP = (Label)e.Item.FindControl("lblOTHrsByEMP");
            txtInOTHrsByHOD = (TextBox)e.Item.FindControl("txtInOTHrsByHOD");
            txtOutOTHrsByHOD = (TextBox)e.Item.FindControl("txtOutOTHrsByHOD");
            txtOTHrsByHOD = (TextBox)e.Item.FindControl("txtOTHrsByHOD");
            txtManagerRemark = (TextBox)e.Item.FindControl("txtManagerRemark");
            lblManagerRemark = (Label)e.Item.FindControl("lblManagerRemark");

            // Only the value "Y" from FillOTAsCOSetting marks the remark as mandatory;
            // btnSave_Click enforces the same rule.
            if (hdnOTRemarkMandatory.Value == "Y")
            {
                lblManagerRemark.Text = "Manager Remarks * :";
            }
            else
            {
                lblManagerRemark.Text = "Manager Remarks :";
            }

            // Every hour value is shown as an absolute number with two decimals, for example
            // "-1.5" shown as "1.50".
            lblInOTHrsActual.Text = ShowPositive(lblInOTHrsActual.Text);
            lblOutOTHrsActual.Text = ShowPositive(lblOutOTHrsActual.Text);
            lblOTHrsActual.Text = ShowPositive(lblOTHrsActual.Text);
            lblInOTHrsByEMP.Text = ShowPositive(lblInOTHrsByEMP.Text);
            lblOutOTHrsByEMP.Text = ShowPositive(lblOutOTHrsByEMP.Text);
            lblOTHrsByEMP.Text = ShowPositive(lblOTHrsByEMP.Text);
            txtInOTHrsByHOD.Text = ShowPositive(txtInOTHrsByHOD.Text);
            txtOutOTHrsByHOD.Text = ShowPositive(txtOutOTHrsByHOD.Text);
            txtOTHrsByHOD.Text = ShowPositive(txtOTHrsByHOD.Text);

            HtmlTableRow trTotalCOData = (HtmlTableRow)e.Item.FindControl("trTotalCOData");
            Label lblCOPlusHrsEmp = (Label)e.Item.FindControl("lblCOPlusHrsEmp");
            TextBox txtCOPlusHrsHOD = (TextBox)e.Item.FindControl("txtCOPlusHrsHOD");

            lblCOPlusHrsEmp.Text = ShowPositive(lblCOPlusHrsEmp.Text);
            txtCOPlusHrsHOD.Text = ShowPositive(txtCOPlusHrsHOD.Text);


            // All three HOD boxes call the same client function with the same three controls, so
            // editing any one recalculates the total.
            txtOTHrsByHOD.Attributes.Add("onchange", "CalculateTotalOT(" + txtOTHrsByHOD.ClientID + "," +
                txtInOTHrsByHOD.ClientID + "," + txtOutOTHrsByHOD.ClientID + ")");

            txtInOTHrsByHOD.Attributes.Add("onchange", "CalculateTotalOT(" + txtOTHrsByHOD.ClientID + "," +
                txtInOTHrsByHOD.ClientID + "," + txtOutOTHrsByHOD.ClientID + ")");

            txtOutOTHrsByHOD.Attributes.Add("onchange", "CalculateTotalOT(" + txtOTHrsByHOD.ClientID + "," +
                txtInOTHrsByHOD.ClientID + "," + txtOutOTHrsByHOD.ClientID + ")");

            // The CO-plus row is hidden when the employee claimed no CO hours; the controls still
            // exist and are read on save.
            if (Conversion.Val(lblCOPlusHrsEmp.Text) == 0)
            {
                trTotalCOData.Style.Add("display", "none");
            }

            // For editable rows, any HOD value still at zero is prefilled with the employee's
            // figure, so approving without edits keeps what the employee claimed.
            if (hdnReqestFilter.Value == "Recent Applications")
            {
                if (Conversion.Val(txtOTHrsByHOD.Text.Trim()) == 0)
                {
                    txtOTHrsByHOD.Text = lblOTHrsByEMP.Text;
                }

                if (Conversion.Val(txtInOTHrsByHOD.Text.Trim()) == 0)
                {
                    txtInOTHrsByHOD.Text = lblInOTHrsByEMP.Text;
                }

                if (Conversion.Val(txtOutOTHrsByHOD.Text.Trim()) == 0)
                {
                    txtOutOTHrsByHOD.Text = lblOutOTHrsByEMP.Text;
                }

                if (Conversion.Val(txtCOPlusHrsHOD.Text) == 0)
                {
                    txtCOPlusHrsHOD.Text = lblCOPlusHrsEmp.Text;
                }
            }
           

            hdnEmp_code = (HiddenField)e.Item.FindControl("hdnEmp_code");
            hdnEmp_name = (HiddenField)e.Item.FindControl("hdnEmp_name");
            hdnEmp_t_code = (HiddenField)e.Item.FindControl("hdnEmp_t_code");

            ltrEmpDetails = (Literal)e.Item.FindControl("ltrEmpDetails");
            ltrAppOTDt = (Literal)e.Item.FindControl("ltrAppOTDt");
            ltrShiftDetails = (Literal)e.Item.FindControl("ltrShiftDetails");
            ltrTimeDetails = (Literal)e.Item.FindControl("ltrTimeDetails");
            ltrCategory = (Literal)e.Item.FindControl("ltrCategory");

            // Same fallback as in Page_Load: an empty nomenclature becomes "OT".
            string strNomenclatureOT = hdnNomenclatureOT.Value.Trim() == "" ? "OT" : hdnNomenclatureOT.Value.Trim();
            lblActualOT.Text = "Actual " + strNomenclatureOT;
            lblTotalOT.Text = "Total " + strNomenclatureOT;
            ltrEmpDetails.Text = "<b>Emp Code : </b> " + hdnEmp_t_code.Value + " <b>Emp Name : </b>" + hdnEmp_name.Value;
            // Dates are HTML-decoded before formatting because the hidden fields are bound from
            // markup; format code 6 is also used for the OT date in the save messages.
            ltrAppOTDt.Text = "<b>App. Dt : </b>" + GlobalFunctions.FormatDate(Server.HtmlDecode(hdnAppDt.Value), 6)
                + " <b>" + strNomenclatureOT + ". Dt : </b>" + GlobalFunctions.FormatDate(Server.HtmlDecode(hdnReqDt.Value), 6);
            ltrShiftDetails.Text = "<b>Shift Code : " + hdnShiftCode.Value + "</b> " + GlobalFunctions.FormatTime(hdnShiftInTime.Value, 106)
                + " - " + GlobalFunctions.FormatTime(hdnShiftOutTime.Value, 106);

            ltrTimeDetails.Text = "<b>In Time : </b> " + GlobalFunctions.FormatTime(hdnInTime.Value, 106)
                + " <b>Out Time : </b>" + GlobalFunctions.FormatTime(hdnOutTime.Value, 106);

            // Only the employee's remark is HTML-encoded here; the category is inserted as it is.
            ltrCategory.Text = "<b>Category : </b> " + hdnOTCategory.Value + "<br><b>Remark : </b>" + Server.HtmlEncode(hdnRemark.Value);

            // Editing is turned on only for "Recent Applications"; other filters disable inputs
            // and show the remark the approver stored earlier.
            if (Convert.ToString(hdnReqestFilter.Value) == "Recent Applications")
            {
                chkItem.Enabled = true;
                txtOTHrsByHOD.Enabled = true;
                txtInOTHrsByHOD.Enabled = true;
                txtOutOTHrsByHOD.Enabled = true;
                txtCOPlusHrsHOD.Enabled = true;
                txtManagerRemark.Enabled = true;
            }
            else
            {
                chkItem.Enabled = false;
                txtOTHrsByHOD.Enabled = false;
                txtInOTHrsByHOD.Enabled = false;
                txtOutOTHrsByHOD.Enabled = false;
                txtCOPlusHrsHOD.Enabled = false;
                txtManagerRemark.Enabled = false;
                txtManagerRemark.Text = hdnApr_Rmrk.Value;
            }
        }
        catch (Exception ex)
        {
            // An exception in one item shows its message; binding still goes on with the next
            // item.
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// SqlDataSource1_Selected1
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Holds the number of rows the select reported; ListView1_DataBound reads it to decide
        // whether the pager is shown.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    /// <summary>
    /// ListView1_SelectedIndexChanged
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// Locks list rows whose request id is in the set returned by DataEditable for the current
    /// employee; in "otapprover" mode nothing is looked up and nothing is locked.
    /// </summary>
    private void CheckEditableEntry(bool AvoidRejectedApp = false)
    {
        DataSet DSet;
        CheckBox chkItem = null;
        TextBox txtManagerRemark, txtOTHrsByHOD;

        try
        {
            objOT = new OT(Convert.ToString(Session["Provider"]));
            if (hdnCallfrm.Value == "otapprover")
            {
                // A null set skips the whole locking block below.
                DSet = null;
            }
            else
            {
                DSet = objOT.DataEditable(General.GetCurrentEmp(), false, AvoidRejectedApp);
            }
            if (DSet != null)
            {
                // Compares every returned row with every list item, so the cost grows with rows
                // times items; the request id is the first column of the result.
                for (int cnt = 0; cnt <= DSet.Tables[0].Rows.Count - 1; cnt++)
                {
                    for (int i = 0; i <= ListView1.Items.Count - 1; i++)
                    {
                        chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                        txtManagerRemark = (TextBox)ListView1.Items[i].FindControl("txtManagerRemark");
                        txtOTHrsByHOD = (TextBox)ListView1.Items[i].FindControl("txtOTHrsByHOD");

                        if (Convert.ToString(DSet.Tables[0].Rows[cnt][0]) == ((HiddenField)ListView1.Items[i].FindControl("hdnReqId")).Value)
                        {
                            // A matching row gets a disabled checkbox and grey read-only hours and
                            // remark, so it can no longer be selected for saving.
                            if (chkItem != null)
                            {
                                chkItem.Enabled = false;
                                txtOTHrsByHOD.ReadOnly = true;
                                txtManagerRemark.ReadOnly = true;
                                txtOTHrsByHOD.BackColor = System.Drawing.Color.LightGray;
                                txtManagerRemark.BackColor = System.Drawing.Color.LightGray;
                            }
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
    /// Conversion.Val reads the leading number and gives 0 for text that does not start with one.
    /// Examples: "-2.5" gives "2.50", "abc" gives "0.00".
    /// </summary>
    private string ShowPositive(string value)
    {
        double strVal = 0;

        strVal = Conversion.Val(value);
        if (strVal < 0)
        {
            strVal = strVal * -1;
        }
        return string.Format("{0:0.00}", strVal);
    }
    #endregion

    /// <summary>
    /// A static page method that the client can call to add in-hours and out-hours with the same
    /// General.AddOTHrs rule the server uses during validation.
    /// </summary>
    [System.Web.Services.WebMethod()]
    public static double CalculateOTHrs(double InOTHrs, double OutOTHrs)
    {
        return General.AddOTHrs(InOTHrs, OutOTHrs);
    }

    /// <summary>
    /// Copies three OT settings into hidden fields: "1" turns on the combined OT plus CO limit
    /// check, and "Y" makes the manager remark mandatory.
    /// </summary>
    private void FillOTAsCOSetting()
    {
        HRUserSetup.PayslipUserSetUp objSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        objSetup.getOTSetting();
        hdnOTtoCOPlusApproval.Value = Convert.ToString(objSetup.OTtoCOPlusApproval);
        hdnNoHRAprOT.Value = Convert.ToString(objSetup.NOHrAprOT);
        hdnOTRemarkMandatory.Value = Convert.ToString(objSetup.OTRemarkMandatory);
    }
    /// <summary>
    /// btnSave_Click
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            bool IsSaveOk = true;
            TextBox txtOutOtHrsByHOD = null;
            TextBox txtOTHrsByHOD = null, txtCOPlusHrsHOD = null, txtManagerRemark = null;
            Label lblOutOTHrsActual = null;
            HiddenField hdnReqDt = null, hdnReqId = null, hdnEmp_code = null, hdnEmp_t_code = null, hdnEmp_name = null;
            CheckBox chkItem = null;
            bool IsEmployeeSelected = false;


            // First pass only validates the checked rows; nothing is saved unless every check
            // passes.
            for (int i = 0; i <= ListView1.Items.Count - 1; i++)
            {
                ListViewItem itm = ListView1.Items[i];

                chkItem = (CheckBox)itm.FindControl("chkItem");

                if (chkItem.Checked == true)
                {
                    IsEmployeeSelected = true;
                    txtOutOtHrsByHOD = (TextBox)itm.FindControl("txtOutOtHrsByHOD");
                    txtOTHrsByHOD = (TextBox)itm.FindControl("txtOTHrsByHOD");
                    lblOutOTHrsActual = (Label)itm.FindControl("lblOTHrsActual");
                    txtCOPlusHrsHOD = (TextBox)itm.FindControl("txtCOPlusHrsHOD");
                    txtManagerRemark = (TextBox)itm.FindControl("txtManagerRemark");
                    hdnReqDt = (HiddenField)itm.FindControl("hdnReqDt");
                    hdnReqId = (HiddenField)itm.FindControl("hdnReqId");
                    hdnEmp_code = (HiddenField)itm.FindControl("hdnEmp_code");
                    hdnEmp_t_code = (HiddenField)itm.FindControl("hdnEmp_t_code");
                    hdnEmp_name = (HiddenField)itm.FindControl("hdnEmp_name");
                    if (hdnCallfrm.Value == "otapprover")
                    {
                        objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));
                        int MaxStage = objWorkFlow.GetMaxStage((int)WorkFlowRules.Modules.OTApproval, Convert.ToInt32(hdnReqId.Value));
                        // A maximum stage of 0 means no workflow stages are defined for this
                        // request; save stops at the first such employee and keeps the message.
                        if (MaxStage == 0 || !objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(hdnEmp_code.Value), (int)WorkFlowRules.Modules.OTApproval, MaxStage))
                        {
                            lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", hdnEmp_name.Value).
                                    Replace("#EmployeeCode",hdnEmp_t_code.Value);
                            return;
                        }
                    }
                    // The 24-hour cap applies only when approving; a reject passes with any value,
                    // and this check stops the whole save at once.
                    if ((Conversion.Val(txtOutOtHrsByHOD.Text.Trim()) > 24) && (drpAppStatus.SelectedValue == "A"))
                    {
                        lblErrMsg.Text = "Approved OT Hrs by HOD can not be more than 24.";
                        IsSaveOk = false;
                        return;
                    }
                    // Compared against the actual total OT label. For example, 3.00 hours by HOD
                    // against an actual 2.50 is refused; 2.50 is allowed.
                    if (Conversion.Val(txtOTHrsByHOD.Text.Trim()) > Conversion.Val(lblOutOTHrsActual.Text))
                    {
                        lblErrMsg.Text = "Total OT hours can not be more than actual OT hours. [" + hdnEmp_t_code.Value + " OT Date: " + GlobalFunctions.FormatDate(Server.HtmlDecode(hdnReqDt.Value), 6) + "]";
                        IsSaveOk = false;
                        // break ends validation at the first failing row; IsSaveOk stays false, so
                        // mSave is not called.
                        break;
                    }

                    if (hdnOTtoCOPlusApproval.Value == "1")
                    {
                        // With CO-plus approval on, OT and CO hours are added with AddOTHrs before
                        // comparing. For example, 1.5 OT plus 1.0 CO against an actual 2.0 is
                        // refused.
                        if (General.AddOTHrs(Conversion.Val(txtOTHrsByHOD.Text.Trim()), 
                            Conversion.Val(txtCOPlusHrsHOD.Text)) > Conversion.Val(lblOutOTHrsActual.Text))
                        {
                            lblErrMsg.Text = "Total OT hours & Co hours can not be more than actual OT hours. [" + hdnEmp_name.Value + " OT Date: " + GlobalFunctions.FormatDate(Server.HtmlDecode(hdnReqDt.Value), 6) + "]";
                            IsSaveOk = false;
                            break;
                        }
                    }    
                    
                    if (hdnOTRemarkMandatory.Value == "Y" && txtManagerRemark.Text.Trim() == "")
                    {
                        lblErrMsg.Text = "Manager Remark can not be blank.";
                        IsSaveOk = false;
                        break;
                    }
                }
            }
            // If no row is checked, the save does not run and only this message is shown.
            if (!IsEmployeeSelected)
            {
                lblErrMsg.Text = "Please select a record.";
            }
            else
            {
                if (IsSaveOk)
                {
                    if (mSave())
                    {
                        // After a successful save the list is rebound so that rows which changed
                        // status or became locked show their new state.
                        FillOTList();
                        txtRemark.Text = "";
                    }
                    else
                    {
                        // A message set inside mSave, such as the day-lock text, is kept; the
                        // generic text is used only when mSave left none.
                        lblErrMsg.Text = lblErrMsg.Text.Trim() == "" ? "Record not saved or modified" : lblErrMsg.Text;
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
    /// This method is used to Save records
    /// </summary>
    /// <returns>True/False</returns>
    private bool mSave()
    {
        try
        {
            // Each call builds new business objects from the session provider; any exception
            // inside makes the whole method return false.
            objOt = new OT(Convert.ToString(Session["Provider"]));
            objAtten = new DailyAttendance(Convert.ToString(Session["Provider"]));
            CheckBox chkItem = null;
            bool rtValue = false;
            TextBox txtManagerRemark = null;
            HiddenField hdnAppDt = null, hdnReqDt = null, hdnReqId = null, hdnEmp_code = null, hdnEmp_name = null,
                hdnEmp_t_code = null, hdnOTCategoryId = null, hdnRemark = null, hdnDocName = null, hdnhod_empCode = null;
            Label lblInOTHrsActual = null, lblOutOTHrsActual = null, lblOTHrsActual = null, lblInOTHrsByEMP = null, lblOutOTHrsByEMP = null, lblOTHrsByEMP = null, lblCOPlusHrsEmp = null;
            TextBox txtInOtHrsByHOD = null, txtOutOtHrsByHOD = null, txtOTHrsByHOD = null, txtCOPlusHrsHOD = null;

            for (int i = 0; i <= ListView1.Items.Count - 1; i++)
            {
                ListViewItem itm = ListView1.Items[i];

                chkItem = (CheckBox)itm.FindControl("chkItem");

                // Only checked rows are saved, in list order, and each one is saved on its own.
                if (chkItem.Checked == true)
                {
                    #region Get Data From Grid

                    hdnAppDt = (HiddenField)itm.FindControl("hdnAppDt");
                    hdnReqDt = (HiddenField)itm.FindControl("hdnReqDt");
                    hdnReqId = (HiddenField)itm.FindControl("hdnReqId");
                    hdnEmp_code = (HiddenField)itm.FindControl("hdnEmp_code");
                    hdnEmp_t_code = (HiddenField)itm.FindControl("hdnEmp_t_code");
                    hdnEmp_name = (HiddenField)itm.FindControl("hdnEmp_name");
                    hdnOTCategoryId = (HiddenField)itm.FindControl("hdnOTCategoryId");
                    hdnRemark = (HiddenField)itm.FindControl("hdnRemark");
                    hdnhod_empCode = (HiddenField)itm.FindControl("hdnhod_empCode");

                    txtManagerRemark = (TextBox)itm.FindControl("txtManagerRemark");
                    lblInOTHrsActual = (Label)itm.FindControl("lblInOTHrsActual");
                    lblOutOTHrsActual = (Label)itm.FindControl("lblOutOTHrsActual");
                    lblOTHrsActual = (Label)itm.FindControl("lblOTHrsActual");
                    lblInOTHrsByEMP = (Label)itm.FindControl("lblInOTHrsByEMP");
                    lblOutOTHrsByEMP = (Label)itm.FindControl("lblOutOTHrsByEMP");
                    lblOTHrsByEMP = (Label)itm.FindControl("lblOTHrsByEMP");
                    lblCOPlusHrsEmp = (Label)itm.FindControl("lblCOPlusHrsEmp");
                    txtInOtHrsByHOD = (TextBox)itm.FindControl("txtInOtHrsByHOD");
                    txtOutOtHrsByHOD = (TextBox)itm.FindControl("txtOutOtHrsByHOD");
                    txtOTHrsByHOD = (TextBox)itm.FindControl("txtOTHrsByHOD");
                    txtCOPlusHrsHOD = (TextBox)itm.FindControl("txtCOPlusHrsHOD");

                    hdnDocName = (HiddenField)itm.FindControl("hdnDocName");

                    if (hdnAppDt != null)
                    {
                        // An empty application date falls back to today's date with no time part.
                        if (hdnAppDt.Value.Trim() != string.Empty)
                        {
                            objOt.App_date = Convert.ToDateTime(hdnAppDt.Value);

                        }
                        else
                        {
                            objOt.App_date = DateTime.Now.Date;
                        }
                    }

                    #endregion

                    // An empty request id is sent as 0.
                    objOt.ReqId = hdnReqId.Value != "" ? (Convert.ToInt32(hdnReqId.Value)) : 0;
                    objOt.EmpCode = Convert.ToInt32(hdnEmp_code.Value);
                    objOt.AprOTHrs = 0; ;
                    // In "otapprover" mode the current employee is both final and actual approver,
                    // the status comes from the dropdown and the entry is made non-editable.
                    if (hdnCallfrm.Value == "otapprover")
                    {
                        objOt.hod_empCode = Convert.ToInt32(Conversion.Val(hdnhod_empCode.Value));
                        objOt.FinalApproverEmpCode = General.GetCurrentEmp();
                        objOt.AppStatus = drpAppStatus.SelectedValue;
                        objOt.IsEditable = "N";
                        objOt.ActualApproverCode = General.GetCurrentEmp();
                        
                        if (objOt.AppStatus == "A")
                        {
                            objOt.InOTHrsByHOD = Convert.ToDouble(txtInOtHrsByHOD.Text);
                            objOt.OutOTHrsByHOD = Convert.ToDouble(txtOutOtHrsByHOD.Text);
                            objOt.OtHrsByHOD = Convert.ToDouble(txtOTHrsByHOD.Text);
                            objOt.COPlusHrsHOD = Convert.ToDouble(Conversion.Val(txtCOPlusHrsHOD.Text));
                        }
                        else if (objOt.AppStatus == "R")
                        {
                            // A reject clears all HOD hours to 0, whatever is in the boxes.
                            objOt.InOTHrsByHOD = 0;
                            objOt.OutOTHrsByHOD = 0;
                            objOt.OtHrsByHOD = 0;
                            objOt.COPlusHrsHOD = 0;
                        }
                        
                    }
                    else
                    {
                        // Otherwise the current employee records the row as HOD with status "I",
                        // and the entry stays editable.
                        objOt.hod_empCode = General.GetCurrentEmp();
                        objOt.AppStatus = "I";
                        objOt.IsEditable = "Y";
                        objOt.InOTHrsByHOD = Convert.ToDouble(txtInOtHrsByHOD.Text);
                        objOt.OutOTHrsByHOD = Convert.ToDouble(txtOutOtHrsByHOD.Text);
                        objOt.OtHrsByHOD = Convert.ToDouble(txtOTHrsByHOD.Text);
                        // HOD CO-plus hours are set only when the CO-plus approval setting is "1".
                        if (hdnOTtoCOPlusApproval.Value == "1")
                        {
                            objOt.COPlusHrsHOD = Convert.ToDouble(Conversion.Val(txtCOPlusHrsHOD.Text));
                        }
                    }                    
                    objOt.Remark = hdnRemark.Value.Trim();
                    objOt.Appr_Remark = txtManagerRemark.Text;
                    objOt.ReqDt = Convert.ToDateTime(hdnReqDt.Value);
                    // The day-lock check runs only when the status dropdown reads "A"; a locked
                    // date stops the loop, and rows already saved stay saved.
                    if (drpAppStatus.SelectedValue == "A")
                    {
                        if (objAtten.chkIsDayLock(objOt.EmpCode, objOt.ReqDt, objOt.ReqDt) == true)
                        {
                            lblErrMsg.Text = @"* Can not approve OT as selected date is locked by admin.
                                                       [" + hdnEmp_name.Value + " - " + hdnEmp_t_code.Value + " OT Date: " + objOt.ReqDt.ToString("dd-MMM-yy") + "]";
                            break;
                        }
                    }

                    // Actual and employee figures are read back from the labels with Val, so text
                    // without a leading number is stored as 0.
                    objOt.InOTHrsActual = Convert.ToDouble(Conversion.Val((lblInOTHrsActual.Text) ?? ""));
                    objOt.OutOTHrsActual = Convert.ToDouble(Conversion.Val((lblOutOTHrsActual.Text) ?? ""));
                    objOt.OTHrsActual = Convert.ToDouble(Conversion.Val((lblOTHrsActual.Text) ?? ""));
                    objOt.InOTHrsByEMP = Convert.ToDouble(Conversion.Val((lblInOTHrsByEMP.Text) ?? ""));
                    objOt.OutOTHrsByEMP = Convert.ToDouble(Conversion.Val((lblOutOTHrsByEMP.Text) ?? ""));
                    objOt.OTHrsByEMP = Convert.ToDouble(Conversion.Val((lblOTHrsByEMP.Text) ?? ""));
                    // The category id is assigned only when the row has one.
                    if(hdnOTCategoryId.Value != "")
                    {
                        objOt.OTCategoryId = Convert.ToInt32(hdnOTCategoryId.Value);
                    }
                    
                    objOt.COPlusHrsEmp = Convert.ToDouble(Conversion.Val((lblCOPlusHrsEmp.Text) ?? ""));

                    objOt.AccessPageName = "OTEntry.aspx - " + lblTopHeader.Text;
                    objOt.ActionEmpcode = General.GetCurrentEmp();
                    // The role is the HOD caption when the page header contains it, and "Emp"
                    // otherwise.
                    if (lblTopHeader.Text.Contains(General.HODCaption))
                    {
                        objOt.ActionEmpRole = General.HODCaption;
                    }
                    else if (lblTopHeader.Text.Contains(General.HODCaption))
                    {
                        objOt.ActionEmpRole = General.HODCaption;
                    }
                    else
                    {
                        objOt.ActionEmpRole = "Emp";
                    }
                    objOt.ActionDateTime = General.getDateTimeNow();
                    objOt.DocName = hdnDocName.Value;
                    objOt.IsCallfromMobile = true;

                    // The save stops at the first row that fails and returns false; earlier rows
                    // in the same click stay saved.
                    if (objOt.SaveOTApproval(false, false, false))
                    {
                        rtValue = true;
                    }
                    else
                    {
                        rtValue = false;
                        break;
                    }
                }
            }
            // True means the last row processed was saved; if no row was checked it stays false.
            return rtValue;
        }
        catch (Exception e)
        {
            return false;
        }
    }

    /// <summary>
    /// btnApprRemarkApply_Click
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void btnApprRemarkApply_Click(object sender, EventArgs e)
    {
        try
        {
            TextBox txtManagerRemark = null;
            CheckBox chkItem = null;
            bool IsEmployeeSelected = false;

            lblErrMsg.Text = "";
            for (int i = 0; i <= ListView1.Items.Count - 1; i++)
            {
                ListViewItem itm = ListView1.Items[i];

                chkItem = (CheckBox)itm.FindControl("chkItem");

                if (chkItem.Checked == true)
                {
                    IsEmployeeSelected = true;
                    txtManagerRemark = (TextBox)itm.FindControl("txtManagerRemark");
                    // The shared remark is copied into the checked rows only in "otapprover" mode;
                    // in other modes the loop only records whether any row is checked.
                    if (hdnCallfrm.Value == "otapprover")
                    {
                        txtManagerRemark.Text = txtRemark.Text;
                    }
                }
            }
            // The empty-remark message takes priority over the no-selection message, so only one
            // of them is shown.
            if (txtRemark.Text.Trim() == "")
            {
                lblErrMsg.Text = "Please enter remark.";
            }
            else
            {
                if (!IsEmployeeSelected)
                {
                    lblErrMsg.Text = "Please select a record to apply remark.";
                }
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
}
