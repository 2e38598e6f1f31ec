// The page's control fields (the designer file was not shipped): the controls of Leave/TeamMemberAppr.aspx the code uses.
public partial class Leave_TeamMemberAppr
{
    protected global::System.Web.UI.WebControls.HiddenField hdnReqestFilter, hdnShowHide, hdnShowAttenDayTypeTE, hdnSetBackDateExpLimitforApr, hdnIsShowCurrency, hdnTotalRecordCount, HdnTransNo;
    protected global::System.Web.UI.WebControls.DropDownList cboStatus;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Label lblTopHeader, lblHeader, lblErrMsg, lblToDate, lblLeaveType, lblType1, lblType2, lblRemark, lblLeaveCategory, lblEmpName, lblGrade, lblBranch,
        lblDept, lblDesignation, lblCategory, lblUnit, lblDivision, lblGroup, lblConfirm, lblJoiningDt;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divExpenseDetails, divlistview;
    protected global::System.Web.UI.WebControls.ListView ListView1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.Button btnSave;
    protected global::System.Web.UI.WebControls.TextBox txtApprRemark;
    protected global::System.Web.UI.WebControls.CheckBox chkAgree_DisAgree;
}
