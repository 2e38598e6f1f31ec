// Controls of TravelDesk/TREntry.aspx that the code-behind (017_part) uses; its designer was missing.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class TravelDesk_TREntry
{
    protected Label lblTopHeader, lblHeader, lblErrMsg, lblMsg, lblTravelGroup, lblTravelID, lblFdays, lblTdays, lblTLocation, lblAmtRs;
    protected HyperLink btnBack, lnkAttachment;
    protected HiddenField hdnDoNotAllowSameCity, hdnMakeTravelLocationOptional, hdnHideReportingDateTime, hdnShowTourOnTravelRequest, hdnAllowrequestUpto,
        hdnTravelReqID, hdnEmpTvlReqGrpID, hdnEmpcode, hdnCallFrom, hdnDateDiff, hdnUploadedFile;
    protected HtmlGenericControl divTravelID, divTourCode, divRptDt, divTravelOptions, divAcco, divpickup, divDrop, divAdinRs, divtxtAdv, divAdinFor, divOD;
    protected Panel pnlTravelDetails, pnlAprRemark;
    protected DropDownList drpTCategory, drpTMode, drpTAccomodation, ddlTravelType, ddlFromCity, ddlCity, ddlTourCode, cboStatus;
    protected RadioButtonList rblJourneyMode;
    protected TextBox txtFromDt, txtFromTime, txtToDt, txtToTime, txtTLocation, txtTPurpose, txtRemark, txtAdvanceRs, txtAdvanceFC, txtFCurrency,
        txtReportInDate, txtReportInTime, txtReportOutDate, txtReportOutTime, txtODFromDate, txtODToDate, txtAprRemark;
    protected CheckBox chkIsAccReq, chkIsPickReq, chkIsDropReq, chkIsAdvanceReq, chkIsForeignCurrReq;
    protected FileUpload FileUploadAttachment;
    protected ImageButton imgDelFile;
    protected Button btnSave;
    protected SqlDataSource SqlDataSource2;
}
