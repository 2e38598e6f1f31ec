// The page's control fields (its designer file is missing), as its markup declares them.
public partial class Atten_OT_OTApproveList
{
    protected global::System.Web.UI.ScriptManager ScriptManager1;
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    protected global::System.Web.UI.WebControls.ListView ListView1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.HiddenField hdnReqestFilter;
    protected global::System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;
    protected global::System.Web.UI.WebControls.HiddenField hdnEmpCode;
    protected global::System.Web.UI.WebControls.HiddenField hdnNomenclatureOT;
    protected global::System.Web.UI.WebControls.HiddenField hdnCallfrm;
    protected global::System.Web.UI.WebControls.HiddenField hdnOTCategoryDefined;
    protected global::System.Web.UI.WebControls.HiddenField hdnOTtoCOPlusApproval;
    protected global::System.Web.UI.WebControls.HiddenField hdnNoHRAprOT;
    protected global::System.Web.UI.WebControls.HiddenField hdnOTRemarkMandatory;
    protected global::System.Web.UI.WebControls.TextBox txtRemark;
    protected global::System.Web.UI.WebControls.Button btnApprRemarkApply;
    protected global::System.Web.UI.WebControls.DropDownList drpAppStatus;
    protected global::System.Web.UI.WebControls.Panel pnlEdit;
    protected global::System.Web.UI.WebControls.Button btnSave;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl dvStatusControls;
}
