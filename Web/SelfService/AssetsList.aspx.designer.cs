// The page's control fields (the designer piece of AssetsList): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class AssetsList
{
    protected HyperLink btnBack;
    protected Label lblMsg;
    protected Repeater Repeater1;
    protected SqlDataSource SqlDataSource1;
}
