public partial class SelfService_EmpPersonalDetailsEdit
{
    protected global::System.Web.UI.ScriptManager ScriptManager1;
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Label lblNote;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl tdNote;
    protected global::System.Web.UI.WebControls.FormView FormView1;
    protected global::System.Web.UI.WebControls.Label lblDoc;
    protected global::System.Web.UI.WebControls.FileUpload FileUpload1;
    protected global::System.Web.UI.WebControls.Button btnUploaddoc;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl trAtchDoc;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    protected global::System.Web.UI.WebControls.Button btnUpdate;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.HiddenField hdnBackPageMnu;
    protected global::System.Web.UI.WebControls.HiddenField hdnRequest;
    protected global::System.Web.UI.WebControls.HiddenField hdnempcode;
    protected global::System.Web.UI.WebControls.HiddenField hdnAllowNoOfDigitforMobile;
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.HiddenField hdnFor;
    protected global::System.Web.UI.WebControls.HiddenField hdnFamMem;
    protected global::System.Web.UI.WebControls.HiddenField hdnAllowTaRegime;
    protected global::System.Web.UI.WebControls.HiddenField hdnDoc;
    protected global::System.Web.UI.WebControls.HiddenField hdnDoc_old;
}
