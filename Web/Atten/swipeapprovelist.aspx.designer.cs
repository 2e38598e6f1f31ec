public partial class SwipeApproveList {
    
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    
    protected global::System.Web.UI.WebControls.Label lblHeader;
    
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    
    protected global::System.Web.UI.WebControls.ListView ListView1;
    
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource2;
    
    protected global::System.Web.UI.WebControls.TextBox txtRemark;
    
    protected global::System.Web.UI.WebControls.DropDownList drpAppStatus;
    
    protected global::System.Web.UI.WebControls.Label lblMsg;
    
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    
    protected global::System.Web.UI.WebControls.Button btnSave;
    
    protected global::System.Web.UI.WebControls.Panel pnlEdit;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnReqestFilter;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;
    
    protected global::System.Web.UI.WebControls.HiddenField hdnUploadedFile;
}
