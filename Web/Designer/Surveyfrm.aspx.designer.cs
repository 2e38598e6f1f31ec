// The page's control fields (the designer file was not shipped): the controls the generated class ASP.selfservice_surveyfrm_aspx builds.
public partial class SelfService_Surveyfrm
{
    protected global::System.Web.UI.ScriptManager ScriptManager1;
    protected global::System.Web.UI.WebControls.Label lblTopHeader;
    protected global::System.Web.UI.WebControls.Label lblHeader;
    protected global::System.Web.UI.WebControls.HyperLink btnBack;
    protected global::System.Web.UI.WebControls.Button btnStartSur;
    protected global::System.Web.UI.WebControls.Label Label2;
    protected global::System.Web.UI.WebControls.DropDownList cboSurvey;
    protected global::System.Web.UI.HtmlControls.HtmlTable tblSurvey;
    protected global::System.Web.UI.UpdatePanel UpdatePanel4;
    protected global::System.Web.UI.WebControls.Label lblTitle;
    protected global::System.Web.UI.WebControls.Label lblDescription;
    protected global::System.Web.UI.WebControls.Panel panel2;
    protected global::System.Web.UI.WebControls.Label lblTotalQue;
    protected global::System.Web.UI.WebControls.Label lblprogress;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl divprogress;
    protected global::System.Web.UI.WebControls.Label lblQueNo;
    protected global::System.Web.UI.WebControls.Label lblQuestion;
    protected global::System.Web.UI.WebControls.HiddenField hdnQueID;
    protected global::System.Web.UI.WebControls.GridView GridView1;
    protected global::System.Web.UI.WebControls.TextBox txtOther;
    protected global::System.Web.UI.WebControls.Button btnPrevious;
    protected global::System.Web.UI.WebControls.Button btnNext;
    protected global::System.Web.UI.WebControls.Button btnFinish;
    protected global::System.Web.UI.WebControls.Panel panel1;
    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected global::System.Web.UI.WebControls.HiddenField hdnQSheetID;
    protected global::System.Web.UI.UpdatePanel UpdatePanel1;
    protected global::System.Web.UI.HtmlControls.HtmlGenericControl div1;
    protected global::System.Web.UI.WebControls.Label lblMsg;
    protected global::System.Web.UI.WebControls.Label lblErrMsg;
    protected global::System.Web.UI.UpdatePanel UpdatePanel3;
}
