' Checks the error page in two states through the shared site fixture. A fresh browser with no
' session gets the session-expired text and a link to the login page. A signed-in browser whose
' own request raised an error gets the generic message instead, and posting back the details link
' shows the exception's type, message and source. The error is raised by a raw HttpClient that
' shares the browser's cookie container, so the stored error belongs to that browser's session and
' not to the second user's.
Imports System.Net.Http
Imports Site
Imports Xunit

<Collection("site")>
Public Class ErrorPageTests
    Private ReadOnly site As SiteFixture
    ''' <summary>
    ''' Prefix ASP.NET puts on the client ids of controls inside the master page's body placeholder;
    ''' appending a control name gives the id to look up.
    ''' </summary>
    Private Const Body As String = "ctl00_BodyContentPlaceHolder_"

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    <Fact>
    Public Sub WithoutSessionShowsSessionExpiredAndLoginLink()
        Dim b = site.NewBrowser().Get("ErrorPage.aspx")
        Assert.StartsWith("Session Expired", b.Text(Body & "Label2"))
        Assert.Equal("login.aspx", b.Document.GetElementById(Body & "btnLogin").GetAttribute("href"))
        Assert.False(b.Has(Body & "LinkButton1"))
    End Sub

    <Fact>
    Public Sub ShowsStoredErrorOnRequest()
        Dim b = site.NewBrowser()
        b.Get("TestSession.aspx?as=employee")
        ' The error is stored before its page opens: another user's error page in between neither shows it nor clears it.
        Using http As New HttpClient(New HttpClientHandler With {.CookieContainer = b.Cookies, .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(site.BaseUrl)}
            ' Redirects are off, so the request stops at the failing page's own response and does
            ' not go on to open the error page, which leaves the error unread until the browser
            ' opens it; the response is disposed at once because only its side effect matters.
            http.GetAsync("TestError.aspx?msg=Leave+period+missing").Result.Dispose()
        End Using
        Dim other = site.NewBrowser()
        other.Get("TestSession.aspx?as=manager")
        Assert.False(other.Get("ErrorPage.aspx").Has(Body & "LinkButton1"))
        b.Get("ErrorPage.aspx")
        Assert.Equal("for further details, contact your Administrator.", b.Text(Body & "Label2"))
        Assert.False(b.Has(Body & "btnLogin"))
        ' Posting with the link's name as event target runs the same postback a click on the
        ' details link would.
        b.Post(eventTarget:="ctl00$BodyContentPlaceHolder$LinkButton1")
        Assert.Contains("InvalidOperationException: Leave period missing", b.Text(Body & "lblData"))
        Assert.Contains("App_Web", b.Text(Body & "lblSource"))
    End Sub
End Class
