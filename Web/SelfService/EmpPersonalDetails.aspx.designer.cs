// The page's control fields (the designer piece of EmpPersonalDetails): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class EmpPersonalDetails
{
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblErrMsg;
    protected Button btnPersonalInfoEdit;
}
