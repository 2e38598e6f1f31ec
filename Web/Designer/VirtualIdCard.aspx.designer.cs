// The page's control fields (the designer file was not shipped): the controls of VirtualIdCard.aspx.
public partial class VirtualIdCard
{
    protected global::System.Web.UI.WebControls.HiddenField hdnBloodGrp, hdnCmpAdd, hdnCmpEmail_No, hdnCmpLogo, hdnCmpName, hdnDept, hdnDesign, hdnEmpCodeName, hdnEmpGender, hdnEmpPhoto, hdnBranch, hdnOfficeNo, hdnJoiningDate;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divMainBody;
    protected global::System.Web.UI.WebControls.Image imgLogo, imgEmpPhoto;
    protected global::System.Web.UI.WebControls.Label lblComapnyName, lblEmpName, lblEmpCode, lblErrMsg;
    protected global::System.Web.UI.WebControls.Literal litOtherDetails, litAdd, litEmail_No;
    protected global::System.Web.UI.WebControls.PlaceHolder phQR;
}
