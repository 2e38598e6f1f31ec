// The page's control fields (the designer file was not shipped): the controls of SelfService/LoanReport.aspx.
public partial class SelfService_LoanReport
{
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.Label lblVouch;
    protected global::System.Web.UI.WebControls.GridView GridView2;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
}
