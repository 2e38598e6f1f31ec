/*
 * Code-behind for a page where the signed-in employee changes their password. On first load,
 * Page_Load reads the password policy for the session's provider, company code and current
 * employee and shows expiry, length and last-change hints. It also puts a fresh random value in
 * hEnSa for later use. On save, ValidateNewPass reverses the three password boxes with
 * General.DecryptStringAES keyed by hEnSa. It runs ordered checks, stopping at the first failure
 * with a message in lblErrMsg, and only then calls UpdateUser.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.Configuration;
using System.Net.Mail;

public partial class ChangePassword : System.Web.UI.Page
{
    /// <summary>
    /// Page instances are rebuilt on every request, so this policy object is created again in both
    /// Page_Load and ValidateNewPass rather than reused across postbacks.
    /// </summary>
    private HRLeave.Passwordpolicies objPassword = null;
    private HRLeave.EmpLogin objEmpLogin = null;
    protected void Page_Load(object sender, EventArgs e)
    {
        // Both labels are cleared on every request so a message from an earlier postback does not
        // linger.
        lblErrMsg.Text = "";
        lblMsg.Text = "";
        if (IsPostBack == false)
        {
            lblTopHeader.Text = "Change Password ";
            hlink1.Visible = false;
            // Set only on first load; the value survives postbacks in the hidden field and is the
            // key that ValidateNewPass later hands to DecryptStringAES for all three boxes.
            hEnSa.Value = General.Random16();

            objPassword = new HRLeave.Passwordpolicies(Convert.ToString(Session["Provider"]));
            objPassword.CompanyCode = Convert.ToString(Session["CompanyCode"]);
            objPassword.EmpCode = General.GetCurrentEmp();
            // GetSetupValue must run after CompanyCode and EmpCode are set, since the policy
            // values read below come from it.
            objPassword.GetSetupValue();

            if (objPassword.PassExpiryDays > 0)
            {
                lblExpiry.Text = " Password will expire in " + objPassword.PassExpiryDays + " days.";
                Image2.Visible = true;
            }
            else
            {
                Image2.Visible = false;
            }


            // The length hint appears only when the policy both enables the length rule and gives
            // a positive lower bound.
            if (objPassword.PassLengthFrom > 0 && (objPassword.SetPassLegth == true))
            {
                lbllength.Text = " Length of password should from " + objPassword.PassLengthFrom + " to " + objPassword.PassLengthTo + " Characters ";
                Image3.Visible = true;
            }
            else
            {
                Image3.Visible = false;
            }
            if (Convert.ToString(objPassword.LastPasswordDate) != "")
            {
                // A last-change date that formats as 01-Jan-01 hides the icon, but the due-date
                // step below still runs from that date.
                if (SpineCommon.GlobalFunctions.FormatDate(objPassword.LastPasswordDate) != "01-Jan-01")
                {
                    lblLastChange.Text = " Last Password changed on " + SpineCommon.GlobalFunctions.FormatDate(objPassword.LastPasswordDate);
                    Image4.Visible = true;
                }
                else
                {
                    Image4.Visible = false;
                }



                // Due date is counted from the last change; zero or negative days add nothing.
                DateTime _dueDate = new DateTime();
                _dueDate = objPassword.LastPasswordDate.Date;
                _dueDate = _dueDate.AddDays(objPassword.PassExpiryDays);
                // For example, with a last change 80 days ago and PassExpiryDays 90, the
                // difference is 10 and the label gains 10 days remaining; at 95 days ago it is -5
                // and nothing is appended.
                if ((_dueDate - DateTime.Now.Date).TotalDays > 0)
                {
                    lblLastChange.Text = lblLastChange.Text + " ( " + (_dueDate - DateTime.Now.Date).TotalDays + " days remaining for expiry)  ";
                }
            }
            else
            {
                Image4.Visible = false;
            }


            // With no upper bound, the strength indicator falls back to 15 and the boxes keep
            // their markup MaxLength.
            if (objPassword.PassLengthTo != 0)
            {
                TxtNewPasswrod_PasswordStrength.PreferredPasswordLength = System.Convert.ToInt32(objPassword.PassLengthTo);
                TxtNewPasswrod.MaxLength = System.Convert.ToInt32(objPassword.PassLengthTo);
                TxtReNewPasswrod.MaxLength = System.Convert.ToInt32(objPassword.PassLengthTo);
            }
            else
            {
                TxtNewPasswrod_PasswordStrength.PreferredPasswordLength = 15;
            }
        }
    }
    /// <summary>
    /// ASP.NET allows the theme to be set only during or before PreInit, so it cannot move to
    /// Page_Load.
    /// </summary>
    private void Page_PreInit(object sender, System.EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }
    /// <summary>
    ///    ///Button Save Code 
    /// </summary>
    /// <param name="sender"></param>
    /// <param name="e"></param>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        // All validation and saving happens in ValidateNewPass, so this handler only delegates to
        // it.
        ValidateNewPass();
    }
    /// <summary>
    ///   ///Validate New Pass Code 
    /// </summary>
    private void ValidateNewPass()
    {
        try
        {
            // The boxes are overwritten with the decrypted text, and every check below reads these
            // plain values.
            txtCurrentPass.Text = General.DecryptStringAES(txtCurrentPass.Text, hEnSa.Value);
            TxtNewPasswrod.Text = General.DecryptStringAES(TxtNewPasswrod.Text, hEnSa.Value);
            TxtReNewPasswrod.Text = General.DecryptStringAES(TxtReNewPasswrod.Text, hEnSa.Value);

            if (Convert.ToString(txtCurrentPass.Text).Trim() == "")
            {
                lblErrMsg.Visible = true;
                lblErrMsg.Text = "Current password can not be empty.";
                return;
            }
            if (Convert.ToString(TxtNewPasswrod.Text).Trim() == "")
            {
                lblErrMsg.Visible = true;
                lblErrMsg.Text = "New password can not be empty.";
                return;
            }
            if (Convert.ToString(TxtReNewPasswrod.Text).Trim() == "")
            {
                lblErrMsg.Visible = true;
                lblErrMsg.Text = "Re-enter New password can not be empty.";
                return;
            }

            // Trimmed comparison, so a new password differing from the current one only by
            // surrounding spaces is rejected.
            if (Convert.ToString(txtCurrentPass.Text ?? "").Trim() == Convert.ToString(TxtNewPasswrod.Text ?? "").Trim())
            {
                lblErrMsg.Visible = true;
                lblErrMsg.Text = "Password can not be same as current password.";
                return;
            }

            // Unlike the check above, this match is exact, so trailing spaces in only one box fail
            // with the not-same message.
            if (Convert.ToString(TxtNewPasswrod.Text ?? "") == Convert.ToString(TxtReNewPasswrod.Text ?? ""))
            {
                objPassword = new HRLeave.Passwordpolicies(Convert.ToString(Session["Provider"]));
                objEmpLogin = new HRLeave.EmpLogin(Convert.ToString(Session["CompanyCode"]));
                string _Error = string.Empty;

                objPassword.CompanyCode = Convert.ToString(Session["CompanyCode"]);
                objPassword.EmpCode = General.GetCurrentEmp();
                objPassword.GetSetupValue();

                objEmpLogin.CompanyCode = Convert.ToString(Session["CompanyCode"]);
                objEmpLogin.Empcode = General.GetCurrentEmp();
                // The new password goes into the login object here; UpdateUser later receives only
                // the current password as its argument.
                objEmpLogin.Password = TxtNewPasswrod.Text;


                if (objPassword.SetPassLegth == true)
                {
                    // Checks the untrimmed length: with bounds 8 to 15, a 7- or 16-character entry
                    // fails, while the strength check below sees trimmed text.
                    if (TxtNewPasswrod.Text.Length < objPassword.PassLengthFrom || TxtNewPasswrod.Text.Length > objPassword.PassLengthTo)
                    {
                        lblErrMsg.Visible = true;
                        lblErrMsg.Text = "Password length should be between " + objPassword.PassLengthFrom + " to " + objPassword.PassLengthTo + " Character ";
                        return;
                    }
                }
                if (objEmpLogin.CheckPasswordStrength(TxtNewPasswrod.Text.Trim(), ref _Error) == false)
                {
                    lblErrMsg.Visible = true;
                    lblErrMsg.Text = "Input password with combination of character, numbers and atleast one special character ( # @ $ & etc. ) ";
                    return;
                }

                // The message filled in _Error by ValidatePastPassword is shown as is.
                if (objEmpLogin.ValidatePastPassword(txtCurrentPass.Text, TxtNewPasswrod.Text, General.GetCurrentEmp(), ref _Error) == false)
                {
                    lblErrMsg.Visible = true;
                    lblErrMsg.Text = _Error;
                    return;
                }

                if (objEmpLogin.UpdateUser(txtCurrentPass.Text.Trim(), ref _Error))
                {
                    lblMsg.Visible = true;
                    lblMsg.Text = "The Password has been set.";
                    hlink1.Visible = true;
                }
                else
                {
                    lblErrMsg.Visible = true;
                    lblErrMsg.Text = "Can not Save Password.";
                }
            }
            else
            {
                lblErrMsg.Visible = true;
                lblErrMsg.Text = "New Password and Password re-entered are not same !!";
            }
        }
        catch (Exception ex)
        {
            // Any exception, including a decrypt failure, ends here with the generic message and
            // leaves lblErrMsg.Visible as set in markup or earlier code.
            lblErrMsg.Text = "Can not Save Password.";
        }
    }


}
