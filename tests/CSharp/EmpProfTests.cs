/*
 * Tests the EmpProf.aspx profile menu through the shared site fixture, checking the links the page
 * renders for sample users. Each test starts a fresh browser and logs in through TestSession.aspx
 * before loading the page. Open and Href are helpers the tests share. Downloads rewrites menu_info
 * restrictions before reading the three download links. The test that changes menu_info restores
 * it in a finally block, because every class in the "site" collection uses the same fixture and
 * database.
 */
using System;
using System.Linq;
using Site;
using Xunit;

[Collection("site")]
public class EmpProfTests
{
    /// <summary>
    /// Provided by xUnit from the "site" collection, so this class shares the site and its database
    /// with the other test classes in that collection.
    /// </summary>
    readonly SiteFixture site;
    public EmpProfTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// The session has to be set through TestSession.aspx before the profile page is requested, so
    /// the page renders for that user.
    /// </summary>
    Browser Open(string who, string query = "")
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        return b.Get("EmpProf.aspx" + query);
    }

    /// <summary>
    /// Takes the first sub-menu anchor whose text matches name exactly. It returns null when there
    /// is no such link, so a hidden link fails the assertion instead of throwing.
    /// </summary>
    static string Href(Browser b, string name) => b.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_divsubLink a").FirstOrDefault(a => a.TextContent == name)?.GetAttribute("href");

    [Fact]
    public void MastersSelfServiceLinkOpensTheProfileMenuWithEditRights()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        b.Get("ChangePassword.aspx").Document.Forms.First().SetAttribute("action", "EmpProf.aspx"); // what the link's script does
        // The form now posts back to EmpProf.aspx, so this postback raises the master's
        // self-service link event there.
        b.Post(eventTarget: "ctl00$lnkSelfService");
        Assert.Equal("Self Service", b.Text("ctl00_BodyContentPlaceHolder_h3header"));
        // Sixteen menu links in the sub-menu have site-rooted addresses beginning with "/".
        Assert.Equal(16, b.Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_divsubLink .link > a[href^='/']").Length);
        Assert.Equal("/SelfService/ContactInfo.aspx?isedit=MQ", Href(b, "Contact Info")); // EncodeData("1")
        Assert.Equal("/SelfService/EmpPersonalDetails.aspx?isedit=MQ", Href(b, "Personal Details"));
        // For the employee, Passport and Driving Licence have no isedit parameter; the hr user
        // below gets it on both.
        Assert.Equal("/SelfService/PassportInfo.aspx", Href(b, "Passport"));
        Assert.Equal("/SelfService/driveLicInfo.aspx", Href(b, "Driving Licence"));
        Assert.Equal("/SelfService/EmpPersonalDetailsEdit.aspx?cInfo=Y=RU&ed===MA&mod=MTc", Href(b, "Tax Eligibility"));
        var hr = Open("hr");
        Assert.Equal("/SelfService/PassportInfo.aspx?isedit=MQ", Href(hr, "Passport"));
        Assert.Equal("/SelfService/driveLicInfo.aspx?isedit=MQ", Href(hr, "Driving Licence"));
    }

    // The download links (payslip, tax projection, CTC): null when hidden, else the link.
    string[] Downloads(params int[] restricted)
    {
        // Listed menus get group '9' and the rest of 494, 495 and 866 get group '1'. The appended
        // 0 keeps the IN list valid when no ids are given. For example, Downloads(494) produces IN
        // (494,0), so 494 is restricted and 495 and 866 are open.
        site.Scalar("HRDB", "UPDATE menu_info SET WebUserGroupIds = CASE WHEN MenuId IN (" + string.Join(",", restricted.Append(0)) + ") THEN '9' ELSE '1' END WHERE MenuId IN (494, 495, 866)");
        var b = Open("employee");
        // The result is null where the element is absent; otherwise it is the link's href, which
        // may be "#".
        return new[] { "navPayslip", "navTax", "navCTC" }.Select(id => b.Document.GetElementById("ctl00_BodyContentPlaceHolder_" + id)?.GetAttribute("href")).ToArray();
    }

    [Fact]
    public void DownloadLinksFollowTheMenuRestrictionsAndTheRefusedLicence()
    {
        try
        {
            // No restriction: the payslip needs the ESS licence, which refuses every key.
            Assert.Equal(new[] { null, "DownloadDocs.aspx?reqfr=dGF4cHJvamVjdGlvbg", "DownloadDocs.aspx?reqfr=Q1RD" }, Downloads());
            // Restricting 494 or 495 turns the CTC link into "#", and restricting 866 removes it.
            Assert.Equal(new[] { null, "DownloadDocs.aspx?reqfr=dGF4cHJvamVjdGlvbg", "#" }, Downloads(494));
            Assert.Equal(new[] { "DownloadDocs.aspx?reqfr=cGF5c2xpcA", null, "#" }, Downloads(495));
            Assert.Equal(new string[] { null, null, "#" }, Downloads(494, 495));
            Assert.Equal(new[] { "DownloadDocs.aspx?reqfr=cGF5c2xpcA", "DownloadDocs.aspx?reqfr=dGF4cHJvamVjdGlvbg", null }, Downloads(866));
        }
        finally { Downloads(); }
    }

    [Fact]
    public void CfSsDropsTheMarkerFromTheBaseAddress()
    {
        var b = site.NewBrowser();
        // The base address value contains ':' and '?', so it is escaped to stay a single query
        // value.
        b.Get("TestSession.aspx?as=employee&set=" + Uri.EscapeDataString("AppBaseUrl:http://host?cf=ss"));
        // The visit with CF=ss comes first; the later plain visit's Profile link shows that the
        // ?cf=ss marker was dropped from the base address.
        b.Get("EmpProf.aspx?CF=ss");
        Assert.Equal("http://host/SelfService/EmployeeInfo.aspx", Href(b.Get("EmpProf.aspx"), "Profile"));
    }
}
