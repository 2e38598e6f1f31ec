/*
 * Runs a multi-step candidate login whose steps are views of one MultiView, switched by zero-based
 * index (0 is View1, 2 is View3, 4 is View5, 5 is View6). The first step looks up the corporate ID
 * and picks the next view from the returned record. Later steps update the vacancy code or PAN, or
 * request an OTP, keyed by the hidden provider name. Exceptions from service calls go to
 * CommonUtility.PassException.
 */
using SpineRecruitment;
using System;
using System.Collections;
using System.Linq;
using System.Net;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class Candidate_CandidateLogin : System.Web.UI.Page
{
	protected void BtnFirstLogin_Click(object sender, EventArgs e)
	{
		string corporateId = txtCorporateId.Text.Trim();
		if (corporateId.Trim() == "")
		{
			lblError.Visible = true;
			lblError.Text = "Enter CorporateID "; return;
		}
		else if (CommonUtility.LicenceExpire())
		{ lblError.Text = "session Time out"; return; }

		try
		{
			FirstLogin case1 = new FirstLogin();
			case1.CorporateId = corporateId; 
			var rst = CClinetManageService.GetFirstLogin(case1);
			// A null result makes the lifted comparison false, so it is treated like an unknown
			// ID.
			if (rst?.Candidateid > 0)
			{
				lblError.Text = "";
				String vacancycode = rst.Vacancycode; String PanNumber = rst.PanNumber;

				// A record that already holds a PAN goes straight to View6 and skips the rest.
				if (!string.IsNullOrEmpty(PanNumber))
				{
					this.MultiView1.ActiveViewIndex = 5;
					return;
				}

				if (!string.IsNullOrEmpty(vacancycode))
				{
					this.MultiView1.ActiveViewIndex = 2;
					return;
				}
				else
				{
					// Only this path reaches the check below, so session setup and redirect happen
					// only without a vacancy code.
					this.MultiView1.ActiveViewIndex = 2;
				}

				// Without a father name the page stays on View3 and no session values are set.
				if (!string.IsNullOrEmpty(rst.FatherName))
				{
					Session["candidateid"] = rst.Candidateid; Session["CandidateName"] = rst.FatherName; Session["UserName"] = corporateId;
					Session["UserType"] = "C"; Session["OrgID"] = rst.Orgid;
					Response.Redirect("../candidate/OrientationDocumentUpload.aspx");
				}
			}
			else
			{
				lblError.Visible = true;
                lblError.Text = "Invalid Corporate ID. Please contact HRD Dept.";

			}
		}
		catch (Exception ex)
		{
			CommonUtility.PassException(ex);
		}
	}

	protected void btnSecondLogin_Click(object sender, EventArgs e)
	{
		string PanNumber = txtVacancyCode.Text;
		if (!String.IsNullOrEmpty(txtVacancyCode.Text.Trim()))
		{
			// The length is of the untrimmed text, so "abc " (4 characters) passes.
			if (txtVacancyCode.Text.Length < 4)
			{
				lblError.Visible = true;
				lblError.Text = "Minimun 4 character expected"; return;
			}
			try
			{
				FirstLogin case1 = new FirstLogin();
				case1.ProviderName = hdnProviderName.Value.Trim(); case1.VacancyCode = txtVacancyCode.Text.Trim(); ;
				int count = CClinetManageService.UpdateFirstLogin(case1);
				if (count > 0)
				{
					MultiView1.ActiveViewIndex = 5;
				}
			}
			catch (Exception ex)
			{
				CommonUtility.PassException(ex);
			}
		}
		else
		{
			// Blank input clears the error and leaves the current view unchanged.
			lblError.Text = ""; return;
		}
	}

	protected void BtnBack_Click(object sender, EventArgs e)
	{
		MultiView1.ActiveViewIndex = 0;
	}


	protected void btnThirdLogin_Click(object sender, EventArgs e)
	{
	}

	protected void btnFourthLogin_Click(object sender, EventArgs e)
	{
	   
	}

	protected void btnGenerateOTP_Click(object sender, EventArgs e)
	{
		string otptype = "EM";
		string hostname = Dns.GetHostName();
		// The first address listed for this host is what gets passed as the IP.
		string currenntIP = Dns.GetHostByName(hostname).AddressList[0].ToString();
		// The view switches before the call, so View5 shows even when the result is short.
		MultiView1.ActiveViewIndex = 4;
		ArrayList rst = SpineRecruitment.SpineRecruitmentBLL.GemEasewithOTP("", hdnProviderName.Value.Trim(), "", "OG", otptype, "I", currenntIP);
		if (rst == null || rst.Count < 4)
		{
			return;
		}
		// An empty fourth entry means success; entries 0 to 2 then carry the OTP, its ID and a
		// customer number.
		if (string.IsNullOrEmpty(Convert.ToString(rst[3])))
		{
			string GENERATED_OTP = rst[0].ToString();
			string get_OTP_ID = rst[1].ToString();
			string Customer_no = rst[2].ToString();
			string result = SpineRecruitment.SpineRecruitmentBLL.SMSSenderGemEase(hdnProviderName.Value.Trim(), GENERATED_OTP).ToString();
		}
		else
		{
			string outmsg = rst[3].ToString();
			@lblError.Text = outmsg;
			lblError.Visible = true;
			return;
		}
	}


	protected void btnFifthLogin_Click(object sender, EventArgs e)
	{
	   
	}

	protected void btnSixthLogin_Click(object sender, EventArgs e)
	{
		try
		{
			string hostname = Dns.GetHostName();
			string currenntIP = Dns.GetHostByName(hostname).AddressList[0].ToString();
			// The PAN is upper-cased before saving; on zero rows the hdnCall value becomes the
			// error text.
			int Out_count = SpineRecruitment.SpineRecruitmentBLL.UpdatePanNumber(hdnProviderName.Value.Trim(),
			Txt_PanNo.Text.ToUpper(), hdnCall.Value, "OG", currenntIP);
			if (Out_count > 0)
			{
				MultiView1.ActiveViewIndex = 2;
			}
			else
			{
				lblError.Visible = true;
				lblError.Text = hdnCall.Value;
			}
		}
		catch (Exception ex)
		{
			CommonUtility.PassException(ex);
		}
	}
}
