// The page's control fields (the designer piece of DownloadDocs): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class DownloadDocs
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected Label lblMsg;
    protected Label lblErrMsg;
    protected HiddenField hdnTotalRecordCount;
    protected HiddenField hdnCallFrm;
    protected HiddenField hdnCompCode;
    protected HiddenField hdnEmpPanNo;
}
