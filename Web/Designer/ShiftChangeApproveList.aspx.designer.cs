// The page's control fields (the designer file was not shipped): the top-level controls of Atten/ShiftChangeApproveList.aspx.
using System.Web.UI.WebControls;

public partial class Atten_ShiftChangeApproveList
{
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg, lblRemark, Label1, Label2;
    protected HyperLink btnBack;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected Panel pnlEdit;
    protected TextBox txtRemark;
    protected DropDownList drpAppStatus;
    protected Button btnSave;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnApprRemarkMandForShiftChangeReq;
}
