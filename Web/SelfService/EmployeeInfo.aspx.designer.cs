// The page's control fields (the designer piece of EmployeeInfo): the controls the code-behind uses.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class EmployeeInfo
{
    protected HyperLink btnBack;
    protected HtmlImage Image1;
    protected Label lblEmpName, lblEmpDesig;
    protected Literal Literal1;
}
