using System;
using System.Web.UI;
using System.Web.UI.WebControls;
using SpineTraining;

// Code-behind of ~/Training/TrainingReqList.aspx (the page was missing; its markup is in Web/site): the employee's own training requests of a status (rp),
// linked from the training home (EmpReqHome), as the approver's list (080) shows them to him.
public partial class Training_TrainingReqList : Page
{
    protected Label lblTopHeader, lblHeader, lblMsg;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount;

    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (IsPostBack) return;
        if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("training");
        lblTopHeader.Text = "Training ";
        // EmpReqHome links "In Process" as Recent Applications.
        lblHeader.Text = hdnReqestFilter.Value == "In Process" ? "Recent Applications" : Server.HtmlEncode(hdnReqestFilter.Value) + " Applications";
        FillTrainingList();
    }

    void FillTrainingList()
    {
        new TrainingRequest().GetEmpSql(SqlDataSource1, hdnReqestFilter.Value, General.GetCurrentEmp());
        ListView1.DataBind();
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillTrainingList();
    }

    // The status of the request's latest workflow stage (Action_ID 0, 2, 3, 4).
    protected string Status(object action) => new[] { "In Process", "", "Approved", "Rejected", "Lapsed" }[Convert.ToInt32(action)];

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
            lblMsg.Text = "Details not found.";
        else if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            ListView1.FindControl("divPager").Visible = false;
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
}
