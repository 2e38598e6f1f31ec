// Controls of TravelDesk/TRApproveList.aspx that the code-behind (006_part, TRApproveList.aspx.cs) uses; its designer was missing.
using System.Web.UI.WebControls;

public partial class TravelDesk_TRList
{
    protected Label lblTopHeader, lblHeader, lblErrMsg, lblMsg;
    protected HyperLink btnBack;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount;
    protected Panel pnlEdit;
    protected DropDownList drpAppStatus;
    protected TextBox txtRemark;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
}
