// The page's control fields (no markup or designer file was shipped): the controls of Web/site/Atten/ShiftChangeRequest.aspx.
using System.Web.UI.WebControls;

public partial class Atten_ShiftChangeRequest
{
    protected Label lblMsg, lblErrMsg, lblTopHeader, lblHeader, lblExistingShiftTime;
    protected HyperLink btnBack;
    protected HiddenField hdnEmpCode, hdnCallFrm, hdnMaxNoOfShiftChangeReq, hdnShiftFilterAsAttenGroupShift, hdnAllowPastDaysRequest, hdnEditMode, hdnTransNo, hdnExistingShift, hdnNoDetailMsgShow;
    protected DropDownList drpShiftTimeDisp, drpExistingShift, drpNewShift;
    protected TextBox txtEffectiveDt, txtEmpRemark;
    protected Button btnSave, btnCancel;
}
