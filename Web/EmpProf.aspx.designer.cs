// The page's control fields (the designer piece of EmpProf): the controls the code-behind uses.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class EmpProf
{
    protected HtmlGenericControl h3header, divsubLink, divLnkPayslip, divLnkTax, divLnkCTC;
    protected Literal Literal3;
    protected HtmlAnchor navPayslip, navTax, navCTC;
}
