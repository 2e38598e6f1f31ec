// The page's control fields (its markup and designer file are missing), as Web/site/Atten/MobileIOApproval.aspx declares them.
public partial class Atten_MobileIOApproval
{
    protected global::System.Web.UI.WebControls.Label lblTopHeader, lblHeader, lblEmpName_code, lblShiftdtl, lblDept, lblDt, lblIO, lblRemark, imgEmpPhoto, lblZone, lblTemp, lblErrMsg;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.HiddenField hdnFrmDate, hdnToDate, hdnCallfrom, hdnSaveEmpImgMobile, hdnShowCovid, hdnSaveEmpHDImg;
    protected global::System.Web.UI.WebControls.MultiView MultiView1;
    protected global::System.Web.UI.WebControls.Panel pnlList, pnlCovid;
    protected global::System.Web.UI.WebControls.Repeater Repeater1;
    protected global::System.Web.UI.WebControls.DropDownList ddlActionBot;
    protected global::System.Web.UI.WebControls.TextBox txtRemarkBottom;
    protected global::System.Web.UI.WebControls.Button btnSave, btnBack1;
}
