// The control fields the page compiler gives the CodeFile class (the generated class sets them).
public partial class Atten_AddTimeSheet
{
    protected global::System.Web.UI.WebControls.Label lblTopHeader, lblHeader, Label1, Label2, lblErrMsg, lblMsg;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.DropDownList drpTimeSheet, drpTimeSheetProjId, drpFromDate, drpToDate;
    protected global::System.Web.UI.WebControls.TextBox txtFromDate, txtToDate;
    protected global::System.Web.UI.WebControls.HiddenField hdnDoValidateActualHours, hdnCallFrom, hdnTotalRecordCount, hdnTimesheetAutoApprove, hdnTSShowEffectiveDate, hdnTSShowFrmTimeToTime, hdnTSGrpCaption;
    protected global::System.Web.UI.WebControls.Button btnSave, btnClear;
    protected global::System.Web.UI.WebControls.ListView ListView1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
}
