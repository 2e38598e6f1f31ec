// The page's control fields (the designer piece of SelfService_MyDocuments): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class SelfService_MyDocuments
{
    protected Label lblTopHeader;
    protected HyperLink btnBack;
    protected Label lblErrMsg;
    protected Label lblStatus;
    protected AjaxControlToolkit.AsyncFileUpload fileuploadctrl;
    protected GridView gvDetails;
    protected GridView GridView2;
    protected System.Web.UI.HtmlControls.HtmlTableRow tdLetterGrid;
    protected SqlDataSource SqlDataSource2;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnMMID1;
    protected HiddenField hdnEmpCode;
    protected HiddenField hdnAllowZip;
    protected HiddenField hdnForbr;
    protected HiddenField hdnCustDocname;
}
