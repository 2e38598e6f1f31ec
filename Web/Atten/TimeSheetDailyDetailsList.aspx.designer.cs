#pragma warning disable 1591

public partial class Atten_TimeSheetDailyDetailsList {
    
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    
    protected global::System.Web.UI.WebControls.Label lblHeader;
    
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    
    protected global::System.Web.UI.WebControls.DropDownList drpTimeSheet;
    
    protected global::System.Web.UI.WebControls.DropDownList drpTimeSheetProjId;
    
    protected global::System.Web.UI.WebControls.Label Label1;
    
    protected global::System.Web.UI.WebControls.TextBox txtFromDate;
    
    protected global::System.Web.UI.WebControls.Label Label2;
    
    protected global::System.Web.UI.WebControls.TextBox txtToDate;
    
    protected global::System.Web.UI.WebControls.Label lblProjectGroup;
    
    protected global::System.Web.UI.WebControls.DropDownList drpProjectList;
    
    protected global::System.Web.UI.WebControls.TextBox txtActualDate;
    
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    
    protected global::System.Web.UI.WebControls.Label lblMsg;
    
    protected global::System.Web.UI.WebControls.ListView ListView1;
    
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnTSShowEffectiveDate;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnTSShowFrmTimeToTime;
}
