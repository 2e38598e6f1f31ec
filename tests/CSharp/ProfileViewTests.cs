/*
 * Checks the self-service profile pages through browsers that a test session signs in as employee,
 * manager or hr. Open reaches each page through the link that the EmpProf menu renders, and can
 * add a MgrDesk value, so the tests request the same URL the site builds. The theories compare
 * page text with seeded rows: who may see an employee's details, which empty sections show their
 * no-data labels, how list columns are formatted, and when the edit buttons are enabled. The last
 * theory flips a request's ApproveFlag in HRDB and sets it back in a finally block.
 */
using System.Linq;
using Site;
using Xunit;

/// <summary>
/// Tests in one xUnit collection do not run in parallel with each other, so the database edits made
/// and undone here cannot overlap those of the other classes marked "site".
/// </summary>
[Collection("site")]
public class ProfileViewTests
{
    readonly SiteFixture site;
    public ProfileViewTests(SiteFixture site) { this.site = site; }

    // Opens a page of the Self Service menu (EmpProf) as the program links it.
    Browser Open(string who, string menu, string mgrDesk = null)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=" + who);
        // Takes the first anchor inside the sub-link div whose text equals the menu name exactly.
        // First throws if no such link is rendered, which fails the test.
        string href = b.Get("EmpProf.aspx").Document.QuerySelectorAll("#ctl00_BodyContentPlaceHolder_divsubLink a").First(a => a.TextContent == menu).GetAttribute("href");
        // MgrDesk is joined with '&' when the menu link already has a query string and with '?'
        // when it has none.
        return b.Get(href.TrimStart('/') + (mgrDesk == null ? "" : (href.Contains('?') ? "&" : "?") + "MgrDesk=" + mgrDesk));
    }

    /// <summary>
    /// Reads the whole body text, so a check passes wherever the value sits on the page. Adjoining
    /// cells run together with no separator, as the Bank Details row shows.
    /// </summary>
    static string Body(Browser b) => b.Document.Body.TextContent;

    [Theory]
    [InlineData("Profile", "Date Joined  01-Jun-2020")]
    [InlineData("Contact Info", "Local Address 112 Marine Drive, Mumbai")]
    [InlineData("Personal Details", "Blood Group : B+")]
    [InlineData("Passport", "Passport Number : P1234567")]
    [InlineData("Driving Licence", "License No. : MH01 20150012345")]
    [InlineData("Statutory Details", "PAN Number : ABCPK1234F")]
    [InlineData("Bank Details", "HDFC BankSavings50100123456789Andheri EastHDFC0000123")]
    [InlineData("Other Details", "Rotary Club of MumbaiSecretary2.5")]
    [InlineData("Assets", "Assets Serial No. : SN5CG1234XYZ")]
    public void EmployeeSeesOwnDetailsAndManagerDeskTheEmployees(string menu, string shown)
    {
        Assert.Contains(shown, Body(Open("employee", menu)));
        // Without MgrDesk the manager's own page is shown, so the employee's values must be
        // absent.
        Assert.DoesNotContain(shown, Body(Open("manager", menu)));
        Assert.Contains(shown, Body(Open("manager", menu, "MTAwMQ"))); // EncodeData("1001")
        Assert.DoesNotContain(shown, Body(Open("hr", menu, "MTAwMQ"))); // not his manager
    }

    [Theory]
    [InlineData("Passport", "lblErrMsg", "Details not available")]
    [InlineData("Passport", "lblVisaErr", "Visa Details not available.")]
    [InlineData("Bank Details", "lblMsg", "No details available")]
    [InlineData("Other Details", "lblMsg", "No details available")]
    [InlineData("Assets", "lblMsg", "No details available")]
    public void EmptySectionsSaySo(string menu, string label, string message)
    {
        // The label is read by its server id. The hr session's record has no rows in these
        // sections, so each label must hold the exact no-data message.
        Assert.Equal(message, Open("hr", menu).Text("ctl00_BodyContentPlaceHolder_" + label));
    }

    [Fact]
    public void ListsFormatTheirColumns()
    {
        var bank = Open("employee", "Bank Details");
        // Header order is compared exactly, so reordering the grid's columns fails this check.
        Assert.Equal(new[] { "Bank Name", "Account Type", "Account No", "Branch Name", "IFSC Code" }, bank.Document.QuerySelectorAll("th").Select(t => t.TextContent));
        // Only right-aligned cells are collected, and both values keep one decimal place, so a
        // whole number must render as "4.0".
        Assert.Equal(new[] { "2.5", "4.0" }, Open("employee", "Other Details").Document.QuerySelectorAll("td[align=right]").Select(t => t.TextContent));
        string assets = Body(Open("employee", "Assets"));
        Assert.Contains("Cost 18500.50", assets);
        // Issue and recovery dates use a two-digit year, while the profile's date joined uses four
        // digits.
        Assert.Contains("Issue Date : 15-Jan-21", assets);
        Assert.Contains("Recovery Date : 31-Dec-23", assets);
        Assert.Contains("Expiry Date : 31-Jan-25", Body(Open("employee", "Passport")));
    }

    [Fact]
    public void ProfileShowsNameDesignationAndDefaultPhoto()
    {
        var b = Open("manager", "Profile", "MTAwMQ");
        Assert.Equal("Ravi Kumar", b.Text("ctl00_BodyContentPlaceHolder_lblEmpName"));
        Assert.Equal("Sales Executive", b.Text("ctl00_BodyContentPlaceHolder_lblEmpDesig"));
        // EndsWith allows any path prefix. The seeded employee has no photo of their own, so the
        // default file is expected.
        Assert.EndsWith("EmpPhotoes/EmpPhoto.jpg", b.Document.GetElementById("ctl00_BodyContentPlaceHolder_Image1").GetAttribute("src"));
    }

    [Theory]
    [InlineData("Contact Info", "btnContactInfoEdit", 1, "ContactInfoEdit.aspx", "Contact Info approval is pending, Contact your HR.")]
    [InlineData("Personal Details", "btnPersonalInfoEdit", 2, "EmpPersonalDetailsEdit.aspx?mod=Mg", "Personal Info approval is pending, Contact your HR.")]
    public void EditButtonFollowsTheEditRightAndPendingRequests(string menu, string button, int module, string target, string pending)
    {
        string id = "ctl00_BodyContentPlaceHolder_" + button;
        var b = Open("employee", menu); // an approved request does not hold the edit back
        Assert.Contains(target, b.Document.GetElementById(id).GetAttribute("onclick"));
        Assert.False(b.Document.GetElementById(id).HasAttribute("disabled"));
        // AbsolutePath drops the query string that the menu link carried, so the reloaded page
        // must not render the button at all.
        Assert.False(b.Get(b.Url.AbsolutePath.TrimStart('/')).Has(id)); // no edit right in the link
        // Module 1 pairs with Contact Info and module 2 with Personal Details in the theory rows.
        // Setting the flag to 'P' makes that request pending.
        site.Scalar("HRDB", "UPDATE EmpInfoEditReq SET ApproveFlag = 'P' WHERE emp_code = 1001 AND ModuleId = $m", ("$m", module));
        // The finally block restores 'A' even when an assertion fails, so later tests again see
        // the approved request, which leaves the button enabled.
        try
        {
            b = Open("employee", menu);
            Assert.True(b.Document.GetElementById(id).HasAttribute("disabled"));
            Assert.Equal(pending, b.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        }
        finally { site.Scalar("HRDB", "UPDATE EmpInfoEditReq SET ApproveFlag = 'A' WHERE emp_code = 1001 AND ModuleId = $m", ("$m", module)); }
    }
}
