// The control fields of the page (its designer file is missing), as its generated class assigns them.
public partial class Expense_ExpenseEmpList
{
    protected global::System.Web.UI.WebControls.HiddenField HiddenField1;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.ListView ListView1;
    protected global::System.Web.UI.WebControls.ListView ListView2;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divEditView;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divExpenseDetails;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divlistview;
    protected global::System.Web.UI.WebControls.HiddenField hdnIsShowCurrency;
    protected global::System.Web.UI.WebControls.HiddenField hdnReqestFilter;
    protected global::System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;
    protected global::System.Web.UI.WebControls.Label lblCity;
    protected global::System.Web.UI.WebControls.Label lblCityID;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    protected global::System.Web.UI.WebControls.Label lblExpFromDateD;
    protected global::System.Web.UI.WebControls.Label lblExpToDateD;
    protected global::System.Web.UI.WebControls.Label lblGroupNameD;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.Literal lblNarrrationD;
    protected global::System.Web.UI.WebControls.Label lblToD;
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.Label lblTotAppAmtD;
    protected global::System.Web.UI.WebControls.Label lblTravelReq;
    protected global::System.Web.UI.WebControls.Label lblTravelType;
    protected global::System.Web.UI.WebControls.Label lblTravelTypeID;
    protected global::System.Web.UI.WebControls.Label lblVouchNoD;
}
