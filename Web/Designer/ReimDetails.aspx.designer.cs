// The control fields of the page (its designer file is missing), as its generated class assigns them.
public partial class SelfService_ReimDetails
{
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.GridView GridView2;
    protected global::System.Web.UI.WebControls.GridView GridView3;
    protected global::System.Web.UI.WebControls.Panel Panel1;
    protected global::System.Web.UI.ScriptManager ScriptManager1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource2;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource3;
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Button btnRefresh;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divPrintContent;
    protected global::System.Web.UI.WebControls.DropDownList drpPeriod;
    protected global::System.Web.UI.WebControls.HiddenField hdnCallFrom;
    protected global::System.Web.UI.WebControls.HiddenField hdnEmpCode;
    protected global::System.Web.UI.WebControls.Label lblCalYear;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.Label lblUsedAmount;
    protected global::System.Web.UI.WebControls.Label lblVouch;
    protected global::System.Web.UI.WebControls.Panel pnlDetails;
    protected global::System.Web.UI.WebControls.Panel pnlSummary;
}
