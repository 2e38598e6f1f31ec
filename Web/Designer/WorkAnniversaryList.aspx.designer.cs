// The page's control fields (the designer file was not shipped): the controls of WorkAnniversaryList.aspx.
public partial class WorkAnniversaryList
{
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Literal Literal1;
}
