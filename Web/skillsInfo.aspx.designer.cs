// The page's control fields (the designer piece of skillsInfo): the controls the code-behind uses.
public partial class skillsInfo
{
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Literal Literal1;
    protected global::System.Web.UI.WebControls.Label lblMsg;
}
