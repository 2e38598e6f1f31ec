// The page's controls (the designer file was missing): those the code-behind uses, as the markup (Web/site/SelfService/LeaveBalanceDetail.aspx) declares them.
using System.Web.UI.WebControls;

public partial class SelfService_LeaveBalanceDetail
{
    protected Label lblErrMsg;
    protected Label lblMsg;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected HiddenField hdnCallFrm;
    protected HiddenField hdnSLHalfMode;
    protected HiddenField hdnLeaveDesc;
    protected HiddenField hdnShowUserLeaveType;
    protected HiddenField hdnEmpCode;
    protected HiddenField hdnAdditionalLeave;
    protected HiddenField hdnLeaveType;
    protected DropDownList drpLeaveType;
    protected DropDownList drpPeriod;
    protected CheckBox chkGetReportFromArchiveData;
    protected Button btnView;
    protected Panel pnlSummary;
    protected GridView GridView1;
}
