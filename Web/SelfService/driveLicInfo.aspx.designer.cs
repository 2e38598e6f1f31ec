public partial class driveLicInfo
{
    protected global::System.Web.UI.WebControls.Label lblTopHeader;

    protected global::System.Web.UI.WebControls.Label lblHeader;

    protected global::System.Web.UI.WebControls.HyperLink btnBack;

    protected global::System.Web.UI.WebControls.Literal Literal1;

    protected global::System.Web.UI.WebControls.Label lblMsg;
}
