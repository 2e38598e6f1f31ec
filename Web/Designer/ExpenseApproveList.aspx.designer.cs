// The page's control fields (the designer file was not shipped): the top-level controls of Web/site/Expense/ExpenseApproveList.aspx.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class Expense_ExpenseApproveList
{
    protected ListView ListView1, ListView2;
    protected SqlDataSource SqlDataSource1;
    protected HyperLink btnBack;
    protected Button btnCancel;
    protected CheckBox chkAll;
    protected HtmlGenericControl spnAll, divEditView, divExpenseDetails, divlistview;
    protected DropDownList drpAppStatus;
    protected Panel pnlEdit;
    protected TextBox txtRemark;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnShowAttenDayTypeTE, hdnSetBackDateExpLimitforApr, hdnIsShowCurrency, hdnCityTypeID,
        hdnExpToDate, hdnFromDate, hdnSingleEmpCode, hdnSingleVouchNo, hdnisChkCutoff;
    protected Label lblTopHeader, lblHeader, lblMsg, lblErrMsg, lblVouchNoD, lblEmp_NameD, lblEmp_CodeD, lblDesigNameD, lbldeptD, lblAppDateD, lblGradeD,
        lblBranchD, lblPipe, lblExpFromDateD, lblTo, lblExpToDateD, lblGroupNameD, lblTotAppAmtD, lblTotApproveAmtD, lblTotDissallowAmtD, lblTravelReq,
        lblTravelTypeId, lblTravelType, lblCityId, lblCity;
    protected Literal lblNarrrationD, lblFeedback_AprD;
}
