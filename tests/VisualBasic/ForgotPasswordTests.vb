' Drives the forgot-password flow from the login page and then checks the database. ForgotPass
' opens the login page and posts its forgot link together with the company and user id. Post and
' SetPassword submit one field, or the new password twice, with a named button. Pwd reads the
' stored password and MailedOtp takes the six-digit code from the last mail the fixture caught.
' Tests that change the password or the policy undo it in Finally blocks, so later tests in the
' shared collection start from the same sample data.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Site
Imports Xunit

' forgotPass.aspx (059) and ResetPassword.aspx (087), reached as Login's "forgot password" link joins them.
<Collection("site")>
Public Class ForgotPasswordTests
    Private ReadOnly site As SiteFixture

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    Private Function ForgotPass() As Browser
        Dim b = site.NewBrowser()
        b.Get("Login.aspx")
        ' The company and user id are posted along with the link's event target, so they reach the
        ' forgot page as if typed into the login form.
        Return b.Post(New Dictionary(Of String, String) From {{"dpComp", "ACME"}, {"userid", "EMP1001"}}, eventTarget:="lnkForgotPass")
    End Function

    Private Shared Function Post(page As Browser, field As String, value As String, button As String) As Browser
        Return page.Post(New Dictionary(Of String, String) From {{field, value}}, button:=button)
    End Function

    Private Shared Function SetPassword(page As Browser, pwd As String) As Browser
        Return page.Post(New Dictionary(Of String, String) From {{"txtPassword", pwd}, {"txtConfirmPassword", pwd}}, button:="btnSave")
    End Function

    Private Function Pwd() As String
        Return CStr(site.Scalar("HRDB", "SELECT UserPwd FROM EmpUserLogin WHERE emp_code = 1001"))
    End Function

    Private Function MailedOtp() As String
        ' Takes the six digits after the fixed phrase; with no match the group value is empty, so
        ' a missing mail shows up as a failed comparison, not an exception.
        Return Regex.Match(site.LastMail(), "password reset is (\d{6})").Groups(1).Value
    End Function

    Private Sub Restore()
        ' Scalar also runs statements that return nothing, and its result is ignored here;
        ' clearing the history lets the same new passwords be set again on later runs.
        site.Scalar("HRDB", "UPDATE EmpUserLogin SET UserPwd = 'UGFzc0AxMjM' WHERE emp_code = 1001")
        site.Scalar("HRDB", "DELETE FROM PasswordHistory WHERE emp_code = 1001")
    End Sub

    <Fact>
    Public Sub ResetsByMailedLinkThatThenExpires()
        Try
            Dim page = Post(ForgotPass(), "txtUser", "EMP1001", "btnSave")
            Assert.Equal("Password reset link been sent to your Email (ra********@acme.example) / mobile no. (******0001)", page.Text("lblMsg"))
            ' The link's token follows "=" and is made of word characters and dashes; the match
            ' includes the relative page, so it can be opened directly.
            Dim link = Regex.Match(site.LastMail(), "Login\.aspx\?reset=[\w-]+").Value
            ' The same token must appear in the SMS log the site writes under the fixture's output
            ' folder, so the link went out by both mail and SMS.
            Assert.Contains(link.Split("="c)(1), File.ReadAllText(Path.Combine(SiteFixture.Out, "sms.log")))
            Dim reset = site.NewBrowser().Get(link)
            Assert.Equal("EMP1001", reset.Text("lblUserCode"))
            ' A successful save redirects to the login page, so the path of the final URL is the
            ' check.
            Assert.EndsWith("/Login.aspx", SetPassword(reset, "Reset#2468").Url.AbsolutePath)
            Assert.Equal("UmVzZXQjMjQ2OA", Pwd()) ' Reset#2468, EncodeData form
            ' Opening the used link again in a new browser must now report it expired.
            Assert.Equal("Password Reset link is expired", site.NewBrowser().Get(link).Text("lblErrMsg"))
        Finally
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub ResetChecksTheUserNameWithTheScriptThePageLoads()
        ' Reset's onclick run in node as a browser runs it, over the script the page's head loads from the site: an empty user name stops the post.
        Dim page = ForgotPass()
        ' Standard output is redirected so the script's single written line can be read back and
        ' compared.
        Dim start = New Diagnostics.ProcessStartInfo("node") With {.RedirectStandardOutput = True}
        ' The first argument is the page's script URL, resolved against the page URL, and the
        ' second is the button's onclick body. The script fetches and evaluates the site script
        ' globally, wraps onclick in a Function, calls it with the user name empty, keeps its
        ' return value and the error label's text, then fills in the user name and calls it again.
        ' The three results are joined with "|".
        For Each arg In {"-e", "const els={txtUser:{value:''},lblError:{innerText:''}};global.document={getElementById:i=>els[i],write(){}};" &
                "fetch(process.argv[1]).then(r=>{if(!r.ok)throw r.status;return r.text()}).then(js=>{(0,eval)(js);const click=new Function(process.argv[2]);" &
                "const empty=click()+'|'+els.lblError.innerText;els.txtUser.value='EMP1001';process.stdout.write(empty+'|'+click())})",
                New Uri(page.Url, page.Document.Head.QuerySelector("script[src]").GetAttribute("src")).ToString(), page.Document.GetElementById("btnSave").GetAttribute("onclick")}
            ' ArgumentList passes each item as one argument, so the quotes and spaces in the
            ' script need no escaping.
            start.ArgumentList.Add(arg)
        Next
        Assert.Equal("false|* User Name can not be blank|true", Diagnostics.Process.Start(start).StandardOutput.ReadToEnd())
    End Sub

    <Fact>
    Public Sub ResetsAfterVerifiedOtp()
        ' Switches every policy row to OTP-based reset; the Finally block switches it back.
        site.Scalar("HRDB", "UPDATE PasswordPolicy SET ResetPwdOnOTPBased = 'Y'")
        Try
            Dim page = Post(ForgotPass(), "txtUser", "EMP1001", "btnSendOTP")
            Dim first = MailedOtp()
            ' Resend is posted with an empty OTP box; the new mail's code becomes the only valid
            ' one.
            page = Post(page, "txtUserOTP", "", "btnResend")
            Dim otp = MailedOtp()
            page = Post(page, "txtUserOTP", first, "btnOK") ' the resent OTP replaces the first
            Assert.Equal("* You have enter invalid OTP.", page.Text("lblError"))
            Dim reset = Post(page, "txtUserOTP", otp, "btnOK")
            Assert.Equal("EMP1001", reset.Text("lblUserCode"))
            Assert.EndsWith("/Login.aspx", SetPassword(reset, "Otp#2468").Url.AbsolutePath)
            Assert.Equal("T3RwIzI0Njg", Pwd()) ' Otp#2468
        Finally
            site.Scalar("HRDB", "UPDATE PasswordPolicy SET ResetPwdOnOTPBased = 'N'")
            Restore()
        End Try
    End Sub

    <Fact>
    Public Sub OtpIsVoidedAfterThreeWrongEntries()
        site.Scalar("HRDB", "UPDATE PasswordPolicy SET ResetPwdOnOTPBased = 'Y'")
        Try
            Dim page = Post(ForgotPass(), "txtUser", "EMP1001", "btnSendOTP")
            Dim otp = MailedOtp()
            For i = 1 To 3
                ' Picks a code that cannot be the real one: "000000" unless that is the mailed
                ' code, and then "111111".
                page = Post(page, "txtUserOTP", If(otp = "000000", "111111", "000000"), "btnOK")
            Next
            ' After three wrong entries even the right code is refused.
            Assert.Equal("* You have enter invalid OTP.", Post(page, "txtUserOTP", otp, "btnOK").Text("lblError"))
        Finally
            ' No Restore here, because this test never sets a password.
            site.Scalar("HRDB", "UPDATE PasswordPolicy SET ResetPwdOnOTPBased = 'N'")
        End Try
    End Sub
End Class
