// The page's control fields (the designer piece of EmpOtherDetails): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class EmpOtherDetails
{
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblMsg;
}
