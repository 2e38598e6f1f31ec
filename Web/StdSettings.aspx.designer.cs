public partial class StdSettings
{
    protected global::System.Web.UI.WebControls.Label Label3;

    protected global::System.Web.UI.WebControls.Label lblErrMsg;

    protected global::System.Web.UI.WebControls.Label lblMsg;

    protected global::System.Web.UI.WebControls.Label lbl;

    protected global::System.Web.UI.WebControls.DropDownList ddlLocationKeyVendor;

    protected global::System.Web.UI.WebControls.TextBox txtGeolocationKey;

    protected global::System.Web.UI.WebControls.Label Label1;

    protected global::System.Web.UI.WebControls.Label lblUpImage;

    protected global::System.Web.UI.WebControls.TextBox txtLogoImagePath;

    protected global::System.Web.UI.WebControls.CheckBox chkCaptchaCode;

    protected global::System.Web.UI.WebControls.Button btnGenerateSMTP;

    protected global::System.Web.UI.WebControls.Button btnSave;

    protected global::System.Web.UI.WebControls.HiddenField hdnMobileLogo;
}
