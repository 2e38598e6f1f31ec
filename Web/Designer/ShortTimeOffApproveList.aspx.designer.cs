// The page's control fields (the designer file was not shipped): the top-level controls of ShortTime/ShortTimeOffApproveList.aspx.
using System.Web.UI.WebControls;

public partial class ShortTime_ShortTimeOffApproveList
{
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected Panel pnlEdit;
    protected TextBox txtRemark;
    protected DropDownList drpAppStatus;
    protected Button btnSave;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnUDAType, hdnDAType, hdnCallFrom;
}
