' Code-behind for a forgot-password page that works in one of two modes chosen in Page_Load from
' the password policy: an OTP flow (Send OTP, then OK or Resend) or a single Retrieve Password
' button that sends a numeric password or a reset link. The OTP flow keeps its state in Session:
' SendOTPToUser stores the encoded code in UserOTP, the user name in UserCode and resets OTPTries,
' and btnOK_Click later reads all three. The link and password path does all its work in one
' postback in btnSave_Click.
Imports System.Web

Public Class forgotPass
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Validates the name, then looks up the employee only to show masked email and mobile values
    ''' in the result text. SendNumericPwdToUser = "Y" mails a numeric OTP as the new password; any
    ''' other value sends a reset link.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim eobj As SpineHREss.EmpInfo
        Dim EmpCode As Integer
        Dim PasswordPoliciesObj As HRLeave.Passwordpolicies
        PasswordPoliciesObj = New HRLeave.Passwordpolicies(Session("Provider"))
        PasswordPoliciesObj.GetSetupValue()
        If txtUser.Text = "" Then
            lblMsg.Text = "* User Name can not be blank"
            lblMsg.Visible = True
            Exit Sub
        End If

        If General.SpecialCharsForUserName(txtUser.Text) = False Then
            lblMsg.Text = "Special Characters Are Not Allow In User Name."
            Exit Sub
        End If

        eobj = New SpineHREss.EmpInfo(System.Convert.ToString(System.Web.HttpContext.Current.Session("Provider") + ""))
        EmpCode = eobj.GetEmpCode(txtUser.Text, "")
        eobj.CallFill_EmpInfo(EmpCode)
        Dim HomePageCompObj As New SpineHREss.HomePageComp(Session("Provider"))
        Dim PayslipUserSetUp1 As New HRUserSetup.PayslipUserSetUp(Session("Provider"))
        PayslipUserSetUp1.GetOtherWebUserSetup()
        ' Appending "" turns a Nothing property into an empty string, so the comparison with "Y"
        ' does not fail on unset policy values.
        If Convert.ToString(PasswordPoliciesObj.SendNumericPwdToUser & "") = "Y" Then
            If PasswordPoliciesObj.SendRandomPwdToEmployee(txtUser.Text, HomePageCompObj.GenerateNumericOTP(), Convert.ToString(hdnSMSForForgotPassword.Value & "")) Then
                If Convert.ToString(hdnSMSForForgotPassword.Value & "") = "Y" Then
                    lblMsg.Text = "Password has been sent to your email (" + General.MaskEmailID(eobj.EmailAdd) + ") / mobile no. (" + General.MaskMobileNo(eobj.Mobile) + ")"
                Else
                    lblMsg.Text = "Password has been sent To your email (" + General.MaskEmailID(eobj.EmailAdd) + ")"
                End If
                lblMsg.Visible = True
            Else
                lblMsg.Text = "* No email is registered !! Please contact your administrator"
                lblMsg.Visible = True
            End If
        Else
            ' The link path stops here when no mail URL is set up, before anything is sent.
            If Convert.ToString(PayslipUserSetUp1.MailUrl & "") = "" Then
                lblMsg.Text = "Login link to reset password is not configured, Please contact your administrator"
                lblMsg.Visible = True
                Exit Sub
            End If
            Dim Message As String = ""
            If HomePageCompObj.SendPasswordLink(lblCompany.Text, txtUser.Text, Convert.ToString(hdnSMSForForgotPassword.Value & ""), Message) Then
                ' The helper's message is matched exactly, so a text that differs in any way
                ' passes through unchanged, without the masked contact details.
                If Message = "Password reset link been sent to your Email/Mobile no." Then
                    Message = "Password reset link been sent to your Email (" + General.MaskEmailID(eobj.EmailAdd) + ") / mobile no. (" + General.MaskMobileNo(eobj.Mobile) + ")"
                ElseIf Message = "Password reset link been sent to your Email." Then
                    Message = "Password reset link been sent to your Email (" + General.MaskEmailID(eobj.EmailAdd) + ")"
                ElseIf Message = "Password reset link been sent to your Mobile no." Then
                    Message = "Password reset link been sent to your Mobile no. (" + General.MaskMobileNo(eobj.Mobile) + ")"
                End If
                lblMsg.Text = Message
                lblMsg.Visible = True
                ' Input and button are disabled on success and on failure alike, so each page load
                ' allows one attempt from this form.
                txtUser.Enabled = False
                btnSave.Enabled = False
            Else
                lblError.Text = "Invalid User Name"
                lblError.Visible = True
                txtUser.Enabled = False
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' There is no IsPostBack check, so every request resets button visibility to the initial
    ''' state. Click handlers run after Load and set the OTP controls visible again when they need
    ''' them.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblCompany.Text = Session("CompanyCode")
        Dim objweb As New HRUserSetup.WebSetUp(Session("Provider"))
        Dim objPasswordPolicie As New HRLeave.Passwordpolicies(Session("Provider"))
        objweb.ReturnWebSetup()
        objPasswordPolicie.GetSetupValue()
        hdnSMSForForgotPassword.Value = Convert.ToString(objweb.SMSForForgotPassword & "")
        If Convert.ToString(objPasswordPolicie.ResetPwdOnOTPBased & "") = "Y" Then
            btnSendOTP.Visible = True
            btnSave.Visible = False
            txtUserOTP.Visible = False
            btnOK.Visible = False
            btnResend.Visible = False
            lblNotes.Visible = False
            ' The text goes into a label rendered as HTML, so apostrophes are written as &#39;
            ' entities.
            lblHeaderNotes.Text = "That&#39;s OK; we&#39;re here to help. Please enter the user name and click on button Send OTP this will send OTP to your Email ID/Mobile No."
        Else
            btnSendOTP.Visible = False
            btnSave.Visible = True
            btnOK.Visible = False
            txtUserOTP.Visible = False
            btnResend.Visible = False
            lblNotes.Visible = False
            lblHeaderNotes.Text = "That&#39;s OK; we&#39;re here to help. Please enter the user name and click on button  retrieve password this will mail password to your email account."
        End If
    End Sub

    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit
        ' An ASP.NET theme can only be assigned during PreInit, which is why this is not done in
        ' Page_Load.
        Me.Page.Theme = General.MobileTheme
    End Sub

    Protected Sub btnSendOTP_Click(sender As Object, e As EventArgs) Handles btnSendOTP.Click
        ' The stored code is cleared before validation, so a rejected request leaves no earlier
        ' OTP that could still be matched.
        System.Web.HttpContext.Current.Session("UserOTP") = ""
        lblError.Text = ""
        If txtUser.Text = "" Then
            lblError.Text = "* User Name can not be blank"
            lblError.Visible = True
        ElseIf General.SpecialCharsForUserName(txtUser.Text) = False Then
            lblError.Text = "Special Characters Are Not Allow In User Name."
        Else
            SendOTPToUser()
        End If

    End Sub

    ''' <summary>
    ''' Compares the typed OTP with the decoded Session copy. On a match it redirects to
    ''' ResetPassword.aspx with the encoded company code and the user name saved when the OTP was
    ''' sent.
    ''' </summary>
    Protected Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If txtUserOTP.Text.Trim() = "" Then
                lblMsg.Text = "* Please enter OTP."
                lblMsg.Visible = True
                txtUserOTP.Visible = True
                btnSendOTP.Visible = False
                btnOK.Visible = True
                btnResend.Visible = True
                lblNotes.Visible = True
                lblError.Text = ""
                Exit Sub
            End If

            ' Each mismatch increments OTPTries. From the third miss on, the stored code is
            ' cleared, so the user must press Resend to get a new code and a reset counter.
            If General.DecodeData(System.Convert.ToString(System.Web.HttpContext.Current.Session("UserOTP") & "")) <> txtUserOTP.Text.Trim() Then
                Session("OTPTries") = Val(Session("OTPTries") & "") + 1
                If Session("OTPTries") >= 3 Then System.Web.HttpContext.Current.Session("UserOTP") = ""
                lblError.Text = "* You have enter invalid OTP."
                lblError.Visible = True
                txtUserOTP.Visible = True
                btnSendOTP.Visible = False
                btnOK.Visible = True
                btnResend.Visible = True
                lblMsg.Text = ""
            Else
                txtUserOTP.Text = ""
                ' The user name comes from Session, set only after a successful send, and not from
                ' the text box. This ties the redirect to the account the OTP was issued for.
                Dim otpUserCode As String = System.Convert.ToString(System.Web.HttpContext.Current.Session("UserCode") & "").Trim()
                System.Web.HttpContext.Current.Session("UserOTP") = ""
                If otpUserCode = "" Then
                    lblError.Text = "* You have enter invalid OTP."
                    lblError.Visible = True
                    lblMsg.Text = ""
                    Exit Sub
                End If
                txtUser.Text = otpUserCode
                ' Passing False to Redirect does not end the response with a thread abort, so the
                ' Catch below is not reached on a normal redirect.
                Response.Redirect("ResetPassword.aspx?comcode=" + General.EncodeData(lblCompany.Text.Trim() & "") + "&uname=" + General.EncodeData(otpUserCode & ""), False)
            End If
        Catch ex As Exception
            ' Any exception only clears the status label, and the page renders without an error
            ' message.
            lblMsg.Text = ""
        End Try

    End Sub

    Protected Sub btnResend_Click(sender As Object, e As EventArgs) Handles btnResend.Click
        ' Resend runs the full send again, producing a new code and a zero retry count, without
        ' the name checks in btnSendOTP_Click.
        SendOTPToUser()
    End Sub

    ''' <summary>
    ''' Produces six decimal digits, since New Char(5) holds indexes 0 to 5. Each digit comes from
    ''' one byte of the cryptographic generator.
    ''' </summary>
    Public Shared Function GenerateOTP(rng As Random) As String
        Dim _allowedChars As String = String.Empty
        Dim _allowedUpperCasesChar As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim _allowedLowerCasesChar As String = "abcdefghijklmnopqrstuvwxyz"
        Dim _allowedNumericChars As String = "1234567890"
        Dim _NumericLength As Integer
        _NumericLength = _allowedNumericChars
        Dim chars As Char() = New Char(5) {}
        Using cryptoRng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            Dim randomByte As Byte() = New Byte(0) {}
            For i As Integer = 0 To 5
                Do
                    cryptoRng.GetBytes(randomByte)
                Loop While randomByte(0) >= 250
                ' Adding 48 maps 0 to 9 onto the characters '0' to '9'. For example, byte 137
                ' gives 7, which becomes '7'.
                chars(i) = Convert.ToChar((randomByte(0) Mod 10) + 48)
            Next
        End Using
        Return New String(chars)
    End Function

    ''' <summary>
    ''' Stores the OTP encoded in Session before sending. It also resets the retry counter, so every
    ''' new code gets three tries in btnOK_Click.
    ''' </summary>
    Public Sub SendOTPToUser()
        lblError.Text = ""
        lblMsg.Text = ""
        txtUserOTP.Text = ""
        Dim rng As New Random()
        Dim PasswordPoliciesObj As New HRLeave.Passwordpolicies(System.Convert.ToString(System.Web.HttpContext.Current.Session("Provider") + ""))
        Dim OTP As String = String.Empty
        OTP = GenerateOTP(rng)
        System.Web.HttpContext.Current.Session("UserOTP") = General.EncodeData(OTP)
        Session("OTPTries") = 0
        If PasswordPoliciesObj.SendOTPforChangPassword(txtUser.Text.Trim(), OTP) = False Then
            lblError.Text = "* No email/Mobile No is registered !! Please contact your administrator. "
            lblError.Visible = True
        Else
            ' UserCode is recorded only when the send succeeds, and btnOK_Click treats an empty
            ' UserCode as an invalid OTP.
            Session("UserCode") = txtUser.Text.Trim()
            txtUserOTP.Visible = True
            btnSendOTP.Visible = False
            btnOK.Visible = True
            btnResend.Visible = True
            lblNotes.Visible = True
            txtUser.Enabled = False
            Dim eobj As SpineHREss.EmpInfo
            Dim EmpCode As Integer
            eobj = New SpineHREss.EmpInfo(System.Convert.ToString(System.Web.HttpContext.Current.Session("Provider") + ""))
            EmpCode = 0
            ' The employee lookup runs only to build the masked contact note shown under the OTP
            ' box.
            EmpCode = eobj.GetEmpCode(txtUser.Text.Trim(), "")
            eobj.CallFill_EmpInfo(EmpCode)
            Dim _email As String = eobj.EmailAdd
            Dim mbileno As String = eobj.Mobile
            lblNotes.InnerText = "* An OTP has been sent to your registered mobile number (" + General.MaskMobileNo(mbileno) + ") and on your registered email address (" + General.MaskEmailID(_email) + ")."
        End If
    End Sub
End Class
