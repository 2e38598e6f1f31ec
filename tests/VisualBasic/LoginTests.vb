' Drives the login page through browsers from the shared site fixture: the rendered heading, a
' sign-in that is refused at the licence check, the query-string links for e-mail approvals and
' password resets, the forgot-password postback, and the page's own password encryption. Each test
' starts from a new browser made by the fixture. The last test runs the page's script under Node
' and decrypts its output with the server-side AES routine, so client and server must agree on the
' key and the cipher format.
Imports System.Collections.Generic
Imports Site
Imports Xunit

<Collection("site")>
Public Class LoginTests
    Private ReadOnly site As SiteFixture

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    ''' <summary>
    ''' Base64url without padding: Base64 of the UTF-8 bytes, trailing "=" removed, "+" and "/"
    ''' swapped for "-" and "_"; for example "1" gives "MQ==" and then "MQ".
    ''' </summary>
    Private Shared Function Encode(value As String) As String
        Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(value)).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
    End Function

    <Fact>
    Public Sub FormShowsTheSampleCompanyAndTitle()
        Dim b = site.NewBrowser().Get("Login.aspx")
        Assert.Contains("ACME", b.Document.GetElementById("dpComp").TextContent)
        Assert.Equal("Acme HR Login", b.Text("lblLoginTitle"))
    End Sub

    <Fact>
    Public Sub SignInStopsAtTheLicenceCheck()
        Dim b = site.NewBrowser().Get("Login.aspx")
        ' Posts the credentials as if the login button were clicked; the test expects the page to
        ' stay on Login.aspx and show the licence message.
        b.Post(New Dictionary(Of String, String) From {{"userid", "EMP1001"}, {"pwd", "Pass@123"}}, button:="btnLogin")
        Assert.EndsWith("/Login.aspx", b.Url.AbsolutePath)
        Assert.Equal("You are not authorize to run this application, Contact your software vendor.", b.Text("lblErrMsg"))
    End Sub

    <Fact>
    Public Sub EmailApprovalLinkOpensTheRequestStatus()
        ' All three query values go in the Encode form, the same form OdTests builds with Enc.
        Dim b = site.NewBrowser().Get("Login.aspx?emid=" & Encode("1") & "&cmp=" & Encode("ACME") & "&reqst=" & Encode("P"))
        Assert.Equal("/ReqStatus.aspx", b.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ResetLinkGoesToResetPassword()
        Dim b = site.NewBrowser().Get("Login.aspx?reset=abc123")
        ' The reset token must reach the target page unchanged in its query string.
        Assert.Equal("/ResetPassword.aspx?reset=abc123", b.Url.PathAndQuery)
    End Sub

    <Fact>
    Public Sub ForgotPasswordGoesToItsPage()
        Dim b = site.NewBrowser().Get("Login.aspx")
        ' Posting an event target instead of a button imitates a link postback.
        b.Post(New Dictionary(Of String, String) From {{"userid", "EMP1001"}}, eventTarget:="lnkForgotPass")
        Assert.Equal("/forgotpass.aspx", b.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub PageScriptEncryptionIsReadByTheServer()
        ' The login page's own script encrypts the password box with the page key, as a browser runs it.
        Dim script = "const b={pwd:{value:'Pass@123'},hEnSa:{value:'abcdefghijklmnop'}};global.document={getElementById:i=>b[i],write(){}};" &
            "global.CryptoJS=require('crypto-js');eval(require('fs').readFileSync('Web/site/navbar_files/SpineLapp.js','utf8'));spineEncrypt('pwd');process.stdout.write(b.pwd.value)"
        ' Node runs from the site root so the relative script path and the require calls resolve,
        ' and its standard output is redirected so the cipher text can be read back.
        Dim node = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("node", "-e """ & script & """") With {
            .WorkingDirectory = SiteFixture.Root, .RedirectStandardOutput = True})
        ' ReadToEnd returns only once Node closes its output, so the whole cipher text is read
        ' before the assertions.
        Dim cipher = node.StandardOutput.ReadToEnd()
        Assert.NotEqual("Pass@123", cipher)
        ' Decrypting with the same 16-character key on the server side must give back the original
        ' password.
        Assert.Equal("Pass@123", SpineCommon.General.DecryptStringAES(cipher, "abcdefghijklmnop"))
    End Sub
End Class
