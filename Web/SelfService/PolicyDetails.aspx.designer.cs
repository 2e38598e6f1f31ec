// The page's control fields (the designer piece of SelfService_PolicyDetails): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class SelfService_PolicyDetails
{
    protected HyperLink btnBack;
    protected Label lblMsg;
    protected Repeater Repeater1;
}
