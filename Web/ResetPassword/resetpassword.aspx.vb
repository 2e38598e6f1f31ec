' Lets an employee set a new password, reached either by a link carrying an encoded "reset"
' parameter or by encoded "comcode" and "uname" parameters for the OTP-based route. Page_Load
' decodes the query string, resolves the employee, stores the employee code (and, on the link
' route, the company code and provider) in Session, and records the route in the hidden field
' hdnIsChangePwdOnOTPBased. btnSave_Click reads those Session values and the hidden field back,
' checks the entries against the company's password policy, and saves through one of two update
' calls. ShowPasswordPolicies builds the policy tooltip from the same Session values.
Imports System.Text
Imports SpineCommon.GlobalFunctions
Imports HRLeave
Imports SpineHREss
Imports HREss.currAppConstants
Imports System.Web.UI

Partial Class ResetPassword
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Called when the <see cref="E:System.Web.UI.Page.Load" /> event occurs.
    ''' </summary>
    ''' <param name="e">The <see cref="T:System.EventArgs" /> object that contains the event data.</param>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim Sb As New StringBuilder

        ' A negative expiry marks the response as already expired, so the browser should fetch the
        ' page again rather than reuse a cached copy.
        Response.Expires = -1
        ' Messages are cleared on every request, including postbacks, so only the current
        ' request's outcome is shown.
        lblErrMsg.Text = ""
        lblMsg.Text = ""

        ' The query string is read only on the first request; postbacks rely on the labels, the
        ' hidden field and the Session values set here.
        If Not IsPostBack Then

            Dim paramstr As String
            Dim enryptStr As String = ""
            Dim ComCode As String = ""
            Dim strDecData As String = ""
            Try
                paramstr = String.Empty

                If Request.QueryString.Count > 0 Then
                    If Request.QueryString("comcode") IsNot Nothing Then
                        ' Marks the OTP route; btnSave_Click and the Catch block below both branch
                        ' on this value.
                        hdnIsChangePwdOnOTPBased.Value = "Y"
                        ' The decoded user name goes into lblUserCode, which btnSave_Click later
                        ' passes to UpdatePasswordByTCode on this route.
                        lblCompany.Text = General.DecodeData(Convert.ToString(Request.QueryString("comcode") + ""))
                        lblUserCode.Text = General.DecodeData(Convert.ToString(Request.QueryString("uname") + ""))
                        Dim objComLogin As New HRLeave.EmpLogin(lblCompany.Text)
                        Dim objEmpLogin As New SpineHREss.HomePageComp(objComLogin.Provider)
                        objEmpLogin.CheckEmpPassResetReqOnOTPBased(lblUserCode.Text)
                        Session("EmpCode") = objEmpLogin.EmpCode
                        ShowPasswordPolicies()
                        ' Leaves before the "reset" token parsing, which applies only to the link
                        ' route.
                        Exit Sub
                    ElseIf Request.QueryString("reset") IsNot Nothing Then
                        ' The decoded value is a "$"-separated list in which each key is followed
                        ' by its value.
                        paramstr = General.DecodeData(Request.QueryString("reset"))
                    Else
                        ' Any query string that has neither "comcode" nor "reset" gets the error
                        ' and has its inputs hidden.
                        lblErrMsg.Text = "Invalid Password Reset link !!!."
                        txtPassword.Visible = False
                        txtConfirmPassword.Visible = False
                        btnSave.Visible = False
                        pComCode.Visible = False
                        pUserName.Visible = False
                        Exit Sub
                    End If
                    Dim uidStr() As String
                    Dim delimit() As Char = New Char(0) {"$"} 'Entered delimiter
                    Dim i As Integer
                    ' For example, "cid$C01$rid$ABC" splits into cid, C01, rid, ABC, giving
                    ' company code C01 and reset id ABC; empty pieces from doubled "$" are
                    ' dropped. A key with no value after it throws here and ends in the Catch
                    ' block.
                    uidStr = paramstr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
                    For i = 0 To uidStr.Length - 1
                        If uidStr(i) = "cid" Then
                            ComCode = uidStr(i + 1)
                        ElseIf uidStr(i) = "rid" Then
                            enryptStr = uidStr(i + 1)
                        End If
                    Next
                    lblCompany.Text = ComCode
                    ' Both the company code and the reset id must be present; otherwise the
                    ' request is refused.
                    If enryptStr <> "" And ComCode <> "" Then
                        Dim objComLogin As New EmpLogin(ComCode)
                        ' An empty provider means the company code did not resolve, which is
                        ' reported as an expired link.
                        If objComLogin.Provider <> "" Then
                            Session("CompanyCode") = ComCode
                            Session("Provider") = objComLogin.Provider
                            Session("CompanyName") = objComLogin.CompanyName
                            Dim objEmpLogin As New SpineHREss.HomePageComp(objComLogin.Provider)
                            objEmpLogin.ResetGUID = enryptStr
                            objEmpLogin.CheckEmpPassResetReq()
                            ' An IsAccessed value of 1 means the link was already opened;
                            ' otherwise it is set to 1 and saved, so the link can be used only
                            ' once.
                            If objEmpLogin.IsAccessed = 1 Then
                                lblErrMsg.Text = "Password Reset link is expired"
                            Else
                                Session("EmpCode") = objEmpLogin.EmpCode
                                lblUserCode.Text = objEmpLogin.EmpTCode
                                lblUserCode.Enabled = False
                                objEmpLogin.IsAccessed = 1
                                objEmpLogin.UpdateEmpPassResetReq()
                            End If
                            ShowPasswordPolicies()
                        Else
                            lblErrMsg.Text = "Password Reset link is expired."
                        End If
                    Else
                        lblErrMsg.Text = "Invalid Page Request."
                    End If
                Else
                    ' A request with no query string at all is treated as an invalid link.
                    lblErrMsg.Text = "Invalid Password Reset link !!!."
                    txtPassword.Visible = False
                    txtConfirmPassword.Visible = False
                    btnSave.Visible = False
                    pComCode.Visible = False
                    pUserName.Visible = False
                    Exit Sub
                End If
            Catch ex As Exception
                ' On the OTP route a failure sends the user back to forgotpass.aspx; on the link
                ' route the error is shown and the inputs are hidden.
                If hdnIsChangePwdOnOTPBased.Value = "Y" Then
                    Response.Redirect("forgotpass.aspx?")
                Else
                    lblErrMsg.Text = "Invalid Password Reset link !!!."
                    txtPassword.Visible = False
                    txtConfirmPassword.Visible = False
                    btnSave.Visible = False
                    pComCode.Visible = False
                    pUserName.Visible = False
                End If
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Handles the PreInit event of the Page control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="T:System.EventArgs" /> instance containing the event data.</param>
    Protected Sub Page_PreInit(sender As Object, e As System.EventArgs) Handles Me.PreInit
        ' The theme can only be assigned during PreInit, before the controls are built.
        Page.Theme = General.MobileTheme
    End Sub

    ''' <summary>
    ''' Handles the Click event of the btnSave control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="T:System.EventArgs" /> instance containing the event data.</param>
    Protected Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Try


            ' The checks run in order, and only the first failing one is reported.
            If lblUserCode.Text = "" Then
                lblErrMsg.Text = "* User Name can not be blank"
            ElseIf txtPassword.Text = "" Then
                lblErrMsg.Text = "* Password can not be blank"
            ElseIf txtConfirmPassword.Text = "" Then
                lblErrMsg.Text = "* Confirm Password can not be blank"
            ElseIf txtPassword.Text <> txtConfirmPassword.Text Then
                lblErrMsg.Text = "* Password & Confirm Password are not matching"
            Else


                ' The policy is loaded for the company and employee that Page_Load stored in
                ' Session.
                Dim objPasswordPolicy As New HRLeave.Passwordpolicies(Convert.ToString(Session("Provider") + ""))
                objPasswordPolicy.CompanyCode = Session("CompanyCode")
                objPasswordPolicy.EmpCode = Session("EmpCode")
                objPasswordPolicy.GetSetupValue()


                If objPasswordPolicy.SetPassLegth Then
                    ' Both bounds are inclusive: with limits of 8 and 14, a 6-character password
                    ' is rejected, while passwords of 8 or 14 characters pass.
                    If Len(txtPassword.Text) < objPasswordPolicy.PassLengthFrom Or Len(txtPassword.Text) > objPasswordPolicy.PassLengthTo Then
                        lblErrMsg.Text = "Password length should be between " & objPasswordPolicy.PassLengthFrom & " to " & objPasswordPolicy.PassLengthTo & " Charater "
                        Exit Sub
                    End If
                End If

                If txtPassword.Text = txtConfirmPassword.Text Then
                    Dim objEmpLogin As New EmpLogin(CStr(Session("CompanyCode")))
                    Dim PwdStr As String
                    lblErrMsg.Text = ""

                    objEmpLogin.EmpTCode = lblUserCode.Text
                    objEmpLogin.Password = txtPassword.Text

                    If objEmpLogin.CheckPasswordStrength(txtPassword.Text, PwdStr) = False Then
                        lblErrMsg.Text = "Password should be combination of character, numbers and at least one special character ( # @ $ & etc. ) "
                        Exit Sub
                    End If
                    Dim objEmpLogin1 As New EmpLogin(Convert.ToString(Session("Provider")), True)
                    ' The OTP route updates by the user code shown in the label; the link route
                    ' updates by the numeric employee code kept in Session.
                    If Convert.ToString(hdnIsChangePwdOnOTPBased.Value + "") = "Y" Then
                        If objEmpLogin1.UpdatePasswordByTCode(lblUserCode.Text, txtPassword.Text) Then
                            Response.Redirect("Login.aspx")
                        Else
                            lblErrMsg.Text = "Password Reset failed"
                        End If
                    Else
                        If objEmpLogin1.UpdatePassword(CStr(Convert.ToInt32(Session("EmpCode"))), txtPassword.Text) = True Then
                            Response.Redirect("Login.aspx")
                        Else
                            lblErrMsg.Text = "Password Reset failed"
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the password policies.for empcode
    ''' </summary>
    Private Sub ShowPasswordPolicies()
        ' Builds the HTML text of the policy tooltip and places it in lblPasswordPolicies.
        Dim sbPolicy As New StringBuilder
        Dim objPasswordPolicy As New HRLeave.Passwordpolicies(Convert.ToString(Session("Provider") + ""))
        objPasswordPolicy.CompanyCode = Session("CompanyCode")
        objPasswordPolicy.EmpCode = Session("EmpCode")
        objPasswordPolicy.GetSetupValue()

        sbPolicy.Append("<br/> Essential for password are as follows : <br/>")
        sbPolicy.Append("Password should have combination of word,number and atleast one special character(@#$% etc.)<br/>")

        ' The length rule is listed only when it is switched on and has a positive lower bound.
        If objPasswordPolicy.SetPassLegth = True And objPasswordPolicy.PassLengthFrom > 0 Then
            sbPolicy.Append("Length of password should from ")
            sbPolicy.Append(objPasswordPolicy.PassLengthFrom)
            sbPolicy.Append(" to ")
            sbPolicy.Append(objPasswordPolicy.PassLengthTo)
            sbPolicy.Append(" Characters<br/>")
        End If

        ' Date.MinValue stands for "no recorded change", in which case the whole line is omitted.
        If objPasswordPolicy.LastPasswordDate <> Date.MinValue Then
            sbPolicy.Append("Last Password changed on ")
            sbPolicy.Append(FormatDate(objPasswordPolicy.LastPasswordDate, 6))
            ' The expiry falls PassExpiryDays after the last change. For example, a change 80 days
            ' ago with 90 expiry days leaves 10 days, and "10 days remaining" is shown; a count of
            ' zero or below is not shown.
            If DateDiff(DateInterval.Day, Now.Date, DateAdd(DateInterval.Day, objPasswordPolicy.PassExpiryDays, objPasswordPolicy.LastPasswordDate)) > 0 Then
                sbPolicy.Append(" ( " & DateDiff(DateInterval.Day, Now.Date, DateAdd(DateInterval.Day, objPasswordPolicy.PassExpiryDays, objPasswordPolicy.LastPasswordDate)) & " days remaining for expiry)  ")
            End If
            sbPolicy.Append("<br/>")
        End If
        ' The policy text is wrapped in the PwdPolicyTooltip markup, so it appears as a tooltip
        ' under the "Password Policies" heading.
        lblPasswordPolicies.Text = "<div class='PwdPolicyTooltip'><b> Password Policies</b> <span class='PwdPolicyTooltiptext'>" & sbPolicy.ToString() & "</span></div>"
    End Sub


End Class
