// The page's control fields (the designer file was not shipped): the controls the generated class ASP.atten_shiftchangerequestlist_aspx assigns.
using System.Web.UI.WebControls;

public partial class Atten_ShiftChangeRequestList
{
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg;
    protected HyperLink btnBack;
    protected Button btnDelete;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount;
}
