/*
 * Lists the signed-in employee's overtime requests for one status and lets in-process ones be
 * deleted. On the first request Page_Load decodes the status from the rp query value into
 * hdnReqestFilter and stores the overtime label in hdnNomenclatureOT. It then calls FillList,
 * which points SqlDataSource1 at the employee's query and binds ListView1. Binding fires
 * SqlDataSource1_Selected1, which saves the row count, then ItemDataBound for each row, then
 * DataBound, which uses that count. Paging and delete postbacks skip setup and rebuild the query
 * from the hidden fields, so they must keep their first-load values.
 */
using System;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using Microsoft.VisualBasic;
using SpineAttendance;

// Code-behind of ~/Atten/OT/OTEmpList.aspx (089): the employee's own OT requests of a status (rp), as the shift change list (075) shows his shift changes.
// 089's Atten_OT_OTEmpList.aspx.cs is another product's page and stays out.
public partial class Atten_OT_OTEmpList : Page
{
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg;
    protected HyperLink btnBack;
    protected Button btnDelete;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnNomenclatureOT;

    /// <summary>
    /// A blank or whitespace-only setting falls back to "OT". This is read on every bind, so it
    /// relies on hdnNomenclatureOT keeping the value set on the first load.
    /// </summary>
    string Nomenclature => hdnNomenclatureOT.Value.Trim() == "" ? "OT" : hdnNomenclatureOT.Value.Trim();
    // EmpReqHome links "In process".
    bool InProcess => string.Equals(hdnReqestFilter.Value, "In Process", StringComparison.OrdinalIgnoreCase);

    /// <summary>
    /// The theme can only be assigned this early; setting Page.Theme after PreInit throws.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Messages are cleared on every request, postbacks included, so a message from an earlier
        // delete does not stay on screen.
        lblMsg.Text = "";
        lblErrMsg.Text = "";
        // Postbacks keep the filter and nomenclature in the hidden fields, so setup runs only
        // once.
        if (IsPostBack) return;
        // When rp is missing or blank, hdnReqestFilter keeps the value it has in the markup.
        if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
        var setup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        setup.getOTSetting();
        hdnNomenclatureOT.Value = Convert.ToString(setup.NomenclatureOT);

        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("ot");
        lblTopHeader.Text = Nomenclature;
        // Any filter other than in-process is shown as typed, e.g. "Approved" becomes "Approved
        // Applications". It is HTML-encoded because it comes from the query string.
        lblHeader.Text = InProcess ? "Recent Applications" : Server.HtmlEncode(hdnReqestFilter.Value) + " Applications";
        btnDelete.Visible = InProcess;
        FillList();
        // lblMsg can only be non-empty here if ListView1_DataBound set "Details not found." during
        // FillList.
        if (lblMsg.Text.Trim() != "") lblMsg.Attributes.Add("class", "DisMsg");
    }

    void FillList()
    {
        // GetEmpSql sets up SqlDataSource1 for the current employee and the filter. DataBind then
        // runs the select and the item events.
        new OT(Convert.ToString(Session["Provider"])).GetEmpSql(ref SqlDataSource1, General.GetCurrentEmp(), hdnReqestFilter.Value);
        ListView1.DataBind();
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding is needed so the ListView shows the newly selected page.
        FillList();
    }

    // The request's dates, shift, times and hours as the approver's list (095) shows them; only an in-process, editable request can be ticked.
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        // Reads a hidden field of the current item; the cast throws if the id is missing from the
        // template.
        Func<string, string> value = id => ((HiddenField)e.Item.FindControl(id)).Value;
        // DataItemIndex counts across the whole result, not the page, so the shading follows
        // indexes 0, 2, 4 and so on.
        if (e.Item.DataItemIndex % 2 == 0)
            ((HtmlControl)e.Item.FindControl("divBox")).Attributes.Add("class", "boxContent OTListAlternateRow");
        foreach (string id in new[] { "lblInOTHrsActual", "lblOutOTHrsActual", "lblOTHrsActual", "lblInOTHrsByEMP", "lblOutOTHrsByEMP", "lblOTHrsByEMP",
            "lblInOTHrsByHOD", "lblOutOTHrsByHOD", "lblOTHrsByHOD", "lblCOPlusHrsEmp", "lblCOPlusHrsHOD" })
        {
            var label = (Label)e.Item.FindControl(id);
            // Val reads the leading number and Abs drops the sign. For example "-1.5" becomes
            // "1.50" and "" becomes "0.00".
            label.Text = string.Format("{0:0.00}", Math.Abs(Conversion.Val(label.Text)));
        }
        // This reads the already formatted text, so "0.00" or an empty value hides the row.
        if (Conversion.Val(((Label)e.Item.FindControl("lblCOPlusHrsEmp")).Text) == 0)
            ((HtmlTableRow)e.Item.FindControl("trTotalCOData")).Style.Add("display", "none");

        string ot = Nomenclature;
        ((Label)e.Item.FindControl("lblActualOT")).Text = "Actual " + ot;
        ((Label)e.Item.FindControl("lblTotalOT")).Text = "Total " + ot;
        ((Literal)e.Item.FindControl("ltrAppOTDt")).Text = "<b>App. Dt : </b>" + GlobalFunctions.FormatDate(Server.HtmlDecode(value("hdnDt")), 6)
            + " <b>" + ot + ". Dt : </b>" + GlobalFunctions.FormatDate(Server.HtmlDecode(value("hdnReqDt")), 6);
        ((Literal)e.Item.FindControl("ltrShiftDetails")).Text = "<b>Shift Code : " + value("hdnShiftCode") + "</b> " + GlobalFunctions.FormatTime(value("hdnShiftInTime"), 106)
            + " - " + GlobalFunctions.FormatTime(value("hdnShiftOutTime"), 106);
        ((Literal)e.Item.FindControl("ltrTimeDetails")).Text = "<b>In Time : </b> " + GlobalFunctions.FormatTime(value("hdnInTime"), 106)
            + " <b>Out Time : </b>" + GlobalFunctions.FormatTime(value("hdnOutTime"), 106);
        ((Literal)e.Item.FindControl("ltrCategory")).Text = "<b>Category : </b> " + value("hdnOTCategory") + "<br><b>Remark : </b>" + value("hdnRemark");
        ((CheckBox)e.Item.FindControl("chkItem")).Enabled = InProcess && Convert.ToString(DataBinder.Eval(e.Item.DataItem, "IsEditable")) == "Y";
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
            lblMsg.Text = "Details not found.";
        else if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
        {
            var pager = (HtmlControl)ListView1.FindControl("divPager");
            if (pager != null) pager.Visible = false;
        }
    }

    // The item template has no select command.
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e) { }

    /// <summary>
    /// AffectedRows of the select is the number of rows returned for all pages. ListView1_DataBound
    /// compares it with 5.
    /// </summary>
    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    // Deletes the ticked requests (with their workflow rows), as the shift change list does.
    protected void btnDelete_Click(object sender, EventArgs e)
    {
        // ticked records whether any usable box was checked. deleted holds the result of the last
        // delete tried.
        bool ticked = false, deleted = false;
        // One OT object is reused; only ReqId changes for each ticked row.
        var ot = new OT(Convert.ToString(Session["Provider"])) { EmpCode = General.GetCurrentEmp() };
        foreach (ListViewDataItem item in ListView1.Items)
        {
            var chkItem = (CheckBox)item.FindControl("chkItem");
            // Only boxes enabled at bind time count, which limits deletion to in-process, editable
            // rows.
            if (!chkItem.Enabled || !chkItem.Checked) continue;
            ticked = true;
            // Val turns a non-numeric id into 0.
            ot.ReqId = Convert.ToInt32(Conversion.Val(((HiddenField)item.FindControl("hdnReqId")).Value));
            // The loop stops at the first failed delete. Rows deleted before it stay deleted, and
            // the list is not refilled.
            if (!(deleted = ot.DeleteOTRequest())) break;
        }
        if (!ticked)
            lblErrMsg.Text = "Please select a record.";
        else if (!deleted)
            lblErrMsg.Text = "Record not deleted";
        else
            FillList();
    }
}
