using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class Candidate_CandidateLogin
{
	protected Label spnLogin;
	protected Label spnLogin1;
	protected Label lbl;
	protected HtmlForm loginform;
	protected MultiView MultiView1;

	protected View View1;
	protected Label lblError;
	protected TextBox txtCorporateId;
	protected Button BtnFirstLogin;

	protected View View2;
	protected TextBox txtVacancyCode;
	protected Button btnSecondLogin;

	protected View View3;
	protected Literal Literal_content;
	protected Button btnThirdLogin;

	protected View View4;
	protected TextBox txtEmail;
	protected Button btnFourthLogin;

	protected View View5;
	protected Button btnGenerateOTP;
	protected Button BtnBack;
	protected TextBox txtOTP;
	protected Button btnFifthLogin;

	protected View View6;
	protected TextBox Txt_PanNo;
	protected Label lblNote;
	protected Button btnSixthLogin;

	protected HiddenField hdnProviderName;
	protected HiddenField hdnCall;
	protected HiddenField hdnCode;
}
