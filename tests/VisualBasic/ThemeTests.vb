' Checks, for each of four themes, that the test page links the theme's stylesheet and that the
' stylesheet is served with status 200.
Imports Site
Imports Xunit

<Collection("site")>
Public Class ThemeTests
    Private ReadOnly site As SiteFixture

    Public Sub New(site As SiteFixture)
        Me.site = site
    End Sub

    <Theory>
    <InlineData("Orange", "mobiorange.css")>
    <InlineData("Red", "mobired.css")>
    <InlineData("Green", "mobigreen.css")>
    <InlineData("Blue", "mobiblue.css")>
    Public Sub PageWithThemeLinksItsStylesheet(theme As String, css As String)
        Dim b = site.NewBrowser().Get("TestTheme.aspx?theme=" & theme)
        Dim href = "App_Themes/" & theme & "/" & css
        Assert.Contains(href, b.Html)
        ' The href is relative, so it is joined to the fixture's base URL for a direct request.
        Assert.Equal(Net.HttpStatusCode.OK, New Net.Http.HttpClient().GetAsync(site.BaseUrl & href).Result.StatusCode)
    End Sub
End Class
