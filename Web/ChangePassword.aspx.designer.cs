// The page's control fields (the designer piece of ChangePassword): the controls the code-behind uses.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class ChangePassword
{
    protected Label lblTopHeader;
    protected Image Image2;
    protected Label lblExpiry;
    protected Image Image3;
    protected Label lbllength;
    protected Image Image4;
    protected Label lblLastChange;
    protected TextBox txtCurrentPass;
    protected HtmlInputHidden hEnSa;
    protected TextBox TxtNewPasswrod;
    protected AjaxControlToolkit.PasswordStrength TxtNewPasswrod_PasswordStrength;
    protected TextBox TxtReNewPasswrod;
    protected Label lblErrMsg;
    protected Label lblMsg;
    protected HyperLink hlink1;
}
