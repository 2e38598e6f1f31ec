// The page's control fields (the designer file was not shipped): the top-level controls of ShortTime/EmpShortTimeOffList.aspx.
using System.Web.UI.WebControls;

public partial class ShortTime_EmpShortTimeOffList
{
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnCallFrom;
}
