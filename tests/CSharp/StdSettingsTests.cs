/*
 * Checks the standard settings page, which writes keys into the site's web.config and rows into
 * HRDB. Open signs in a test session, hr by default, and loads the page. The tests post its form
 * with changed fields and then read web.config, HRDB and the login page. The vendor and key
 * changes are put back in a finally block, and the captcha test switches the setting on and then
 * off itself.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Http;
using Site;
using Xunit;

[Collection("site")]
public class StdSettingsTests
{
    readonly SiteFixture site;
    public StdSettingsTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// Reads the file fresh on each call, so every assertion sees what the last save wrote.
    /// </summary>
    static string WebConfig() => File.ReadAllText(Path.Combine(SiteFixture.Out, "site", "web.config"));

    // Signed in as Login leaves the session (HR1003 is in the admin group 2, EMP1001 is not).
    Browser Open(string user = "hr")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + user);
        return b.Get("StdSettings.aspx");
    }

    static string Field(string name) => "ctl00$BodyContentPlaceHolder$" + name;

    [Fact]
    public void ShowsCurrentSettingsToAdminOnly()
    {
        var page = Open();
        // The logo text box must show the path stored in WebSetUp.
        Assert.Equal(site.Scalar("HRDB", "SELECT MobileLogo FROM WebSetUp"), page.Document.GetElementById("ctl00_BodyContentPlaceHolder_txtLogoImagePath").GetAttribute("value"));
        Assert.False(page.Document.GetElementById("ctl00_BodyContentPlaceHolder_chkCaptchaCode").HasAttribute("checked"));
        // Exactly one MobileStdSetting row is expected.
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM MobileStdSetting"));
        // An employee session is sent to the error page instead of the form.
        Assert.Contains("ErrorPage.aspx", Open("employee").Url.AbsolutePath);
        // The admin's page posted back once the session is an employee's saves nothing.
        new HttpClient(new HttpClientHandler { CookieContainer = page.Cookies }).GetAsync(new Uri(page.Url, "TestSession.aspx?as=employee")).Wait();
        // The file's write time before the post is the baseline, and an unchanged time afterwards
        // shows that web.config was not rewritten.
        var written = File.GetLastWriteTimeUtc(Path.Combine(SiteFixture.Out, "site", "web.config"));
        Assert.Contains("ErrorPage.aspx", page.Post(button: Field("btnSave")).Url.AbsolutePath);
        Assert.Equal(written, File.GetLastWriteTimeUtc(Path.Combine(SiteFixture.Out, "site", "web.config")));
    }

    [Fact]
    public void SavesGeoVendorKeyAndLogo()
    {
        // The clock page's place names need the geocoding stand-in's address back.
        string geo = Open().Document.GetElementById("ctl00_BodyContentPlaceHolder_txtGeolocationKey").GetAttribute("value");
        // Saves runs inside try, so the finally block restores the key read beforehand even when
        // an assertion in Saves fails.
        try { Saves(); } finally { Open().Post(new Dictionary<string, string> { [Field("ddlLocationKeyVendor")] = "ArcGIS", [Field("txtGeolocationKey")] = geo }, Field("btnSave")); }
    }

    void Saves()
    {
        // The verbatim string keeps the backslash in the logo path literal.
        var page = Open().Post(new Dictionary<string, string> { [Field("ddlLocationKeyVendor")] = "ArcGIS", [Field("txtGeolocationKey")] = "KEY-123", [Field("txtLogoImagePath")] = @"images\logo2.png" }, Field("btnSave"));
        Assert.Equal("Settings saved successfully", page.Text("ctl00_BodyContentPlaceHolder_lblMsg"));
        Assert.Contains("<add key=\"GeoAPI\" value=\"KEY-123\" />", WebConfig());
        Assert.Contains("<add key=\"LocationKeyVendor\" value=\"ArcGIS\" />", WebConfig());
        Assert.Equal("KEY-123", site.Scalar("HRDB", "SELECT GeoAPI FROM MobileStdSetting WHERE LocationKeyVendor = 'ArcGIS'"));
        Assert.Equal(@"images\logo2.png", site.Scalar("HRDB", "SELECT MobileLogo FROM WebSetUp"));
        // The change is logged under 1003, the hr session's code, with the old and new paths in
        // its description.
        Assert.Equal(1003L, site.Scalar("HRDB", @"SELECT Emp_code FROM UserWebLog WHERE LogDesc = 'Mobile login page logo has been changed from CompanyLogo\logo1.png to images\logo2.png'"));
    }

    [Fact]
    public void SwitchesCaptchaOnAndOff()
    {
        // Posting the box as "on" must turn the captcha setting to Y.
        Open().Post(new Dictionary<string, string> { [Field("chkCaptchaCode")] = "on" }, Field("btnSave"));
        Assert.Contains("<add key=\"SetCaptchaAuthentication\" value=\"Y\" />", WebConfig());
        // A fresh browser with no session must see the captcha box on the login page.
        Assert.True(site.NewBrowser().Get("Login.aspx").Has("txtCaptchaCode"));
        var page = Open();
        var box = page.Document.GetElementById("ctl00_BodyContentPlaceHolder_chkCaptchaCode");
        Assert.True(box.HasAttribute("checked"));
        // The box is unchecked in the loaded document before posting, so the save sees captcha off
        // and writes N.
        box.RemoveAttribute("checked");
        page.Post(button: Field("btnSave"));
        Assert.Contains("<add key=\"SetCaptchaAuthentication\" value=\"N\" />", WebConfig());
        Assert.False(site.NewBrowser().Get("Login.aspx").Has("txtCaptchaCode"));
    }

    [Fact]
    public void CopiesMailAndSmsSettingsFromHr()
    {
        // The generate button copies the mail and SMS settings into web.config.
        var page = Open().Post(button: Field("btnGenerateSMTP"));
        Assert.Equal("Data updated successfully.", page.Text("ctl00_BodyContentPlaceHolder_lblMsg"));
        var config = WebConfig();
        Assert.Contains("<network host=\"127.0.0.1\" password=\"mailpass\" port=\"25\" userName=\"hr@acme.example\"", config);
        // The SMS address's port is not fixed, hence the regular expression.
        Assert.Matches("<add key=\"SMSUrl\" value=\"http://127.0.0.1:\\d+/sms\" />", config);
        Assert.Contains("<add key=\"SenderIdPre\" value=\"sender\" />", config);
        Assert.Contains("<add key=\"MobNoPre\" value=\"91\" />", config);
        // Mail still reaches the pickup folder: Login's forgot-password link (059) mails the reset link.
        int mails = Directory.GetFiles(Path.Combine(SiteFixture.Out, "mail")).Length;
        var b = site.NewBrowser();
        b.Get("Login.aspx");
        // Posts the company and user with the forgot-password link as the event target, then posts
        // the user again on the reset form.
        b.Post(new Dictionary<string, string> { ["dpComp"] = "ACME", ["userid"] = "EMP1001" }, eventTarget: "lnkForgotPass");
        var sent = b.Post(new Dictionary<string, string> { ["txtUser"] = "EMP1001" }, button: "btnSave");
        Assert.StartsWith("Password reset link been sent", sent.Text("lblMsg"));
        Assert.Equal(mails + 1, Directory.GetFiles(Path.Combine(SiteFixture.Out, "mail")).Length);
        // The reset value must consist of word characters or hyphens.
        Assert.Matches(@"Login\.aspx\?reset=[\w-]+", site.LastMail());
    }
}
