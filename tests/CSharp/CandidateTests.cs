/*
 * Drives the candidate pages through a Browser whose session TestSession.aspx seeds. It checks
 * sign-in, the dashboard redirect, stepping through the profile form, the save and submit
 * messages, and the rows read back from HRDB with site.Scalar. Client-side validation is checked
 * by running the Save button's onclick in node, over a fake document built from the served fields
 * and the script the page's head links. Every test gets the same SiteFixture, which the xunit
 * collection "site" hands to the class.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text.Json;
using AngleSharp.Html.Dom;
using Site;
using Xunit;

[Collection("site")]
public class CandidateTests
{
    readonly SiteFixture site;
    public CandidateTests(SiteFixture site) { this.site = site; }
    /// <summary>
    /// Prefix of the names that fields post under. Element ids use the underscore form
    /// ctl00_ContentPlaceHolder1_, which is why lookups by id below spell that form out.
    /// </summary>
    const string P = "ctl00$ContentPlaceHolder1$";

    // A candidate's session (the candidate sign-in stops at the licence), on the profile form's given step.
    Browser Candidate(string session, int tab)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?set=" + session);
        b.Get("Candidate/CandidateMaster.aspx");
        // Step 1 is the page as first loaded. For a later step the hidden hdnTab is set one below
        // the wanted step and Next is posted, so tab 7 posts hdnTab=6.
        return tab == 1 ? b : b.Post(new Dictionary<string, string> { [P + "hdnTab"] = (tab - 1).ToString() }, button: P + "btnNext");
    }

    /// <summary>
    /// What the fake getElementById hands back for each id. The lowercase names become the JSON
    /// property names, so the script reads .value, .disabled and .href as it would on a real
    /// element.
    /// </summary>
    record Field(string value, bool disabled, string href);

    // Save's onclick run in node as a browser runs it, over the step's fields (some set as given, by id after P) and the script the master loads from the site:
    // what it alerts, then what it returns.
    string Save(Browser b, params (string id, string value)[] set)
    {
        // Keyed by element id, over every input, select and link that has one. A select gives its
        // chosen value; the others give their value attribute, or an empty string without one. Two
        // elements with the same id would make ToDictionary throw.
        var fields = b.Document.QuerySelectorAll("input[id], select[id], a[id]").ToDictionary(e => e.Id,
            e => new Field(e is IHtmlSelectElement s ? s.Value : e.GetAttribute("value") ?? "", e.HasAttribute("disabled"), e.GetAttribute("href") ?? ""));
        foreach (var (id, value) in set) fields["ctl00_ContentPlaceHolder1_" + id] = fields["ctl00_ContentPlaceHolder1_" + id] with { value = value };
        var start = new ProcessStartInfo("node") { RedirectStandardOutput = true };
        // With -e, node's process.argv[1..3] are the master script's absolute URL, the fields as
        // JSON and the onclick text. Each alert writes its message and a bar. The onclick runs as
        // a function body so its return works, and its result is written last, giving e.g. "Please
        // enter Name.|false". A failed fetch throws before anything is written.
        foreach (var arg in new[] { "-e", "const els=JSON.parse(process.argv[2]);global.document={getElementById:i=>els[i]||null};global.alert=m=>process.stdout.write(m+'|');"
            + "fetch(process.argv[1]).then(r=>{if(!r.ok)throw r.status;return r.text()}).then(js=>{(0,eval)(js);process.stdout.write(String(new Function(process.argv[3])()))})",
            new Uri(b.Url, b.Document.QuerySelector("head script[src]").GetAttribute("src")).ToString(), JsonSerializer.Serialize(fields), b.Document.GetElementById("ctl00_ContentPlaceHolder1_btnSave").GetAttribute("onclick") })
            start.ArgumentList.Add(arg);
        using var node = Process.Start(start);
        return node.StandardOutput.ReadToEnd();
    }

    [Fact]
    public void SaveIsStoppedByAnEmptyRequiredField()
    {
        var b = Candidate("MobNo:", 1);
        Assert.Equal("Please enter Name.|false", Save(b));
        // With the name and date of birth set, no alert is raised and the onclick returns true.
        Assert.Equal("true", Save(b, ("txt_CanName", "Kiran"), ("txt_CanDob", "01-Jan-1990")));
        // The contact step's mobile number once the form's flag marks it.
        b.Post(button: P + "btnNext");
        // Only the override sets hdnIsMobileMandatory to Y; with it, the contact step's check asks
        // for the first mobile number.
        Assert.Equal("Please enter Mobile Number 1.|false", Save(b, ("hdnIsMobileMandatory", "Y")));
    }

    [Fact]
    public void CandidateSignInStopsAtTheLicence()
    {
        var b = site.NewBrowser();
        b.Get("Candidate/CandidateLogin.aspx?CompanyCode=QUNNRQ&callfrm=CC");
        Assert.Equal("Enter CorporateID", b.Post(button: "BtnFirstLogin").Text("lblError"));
        b.Post(new Dictionary<string, string> { ["txtCorporateId"] = "CORP501" }, button: "BtnFirstLogin");
        Assert.Equal("session Time out", b.Text("lblError"));
        Assert.True(b.Has("txtCorporateId"));
        Assert.EndsWith("CandidateLogin.aspx", b.Url.AbsolutePath);
    }

    [Fact]
    public void DashboardSendsTheCandidateToTheProfileForm()
    {
        var b = site.NewBrowser();
        b.Get("Candidate/dashboard.aspx");
        Assert.Equal("/Candidate/CandidateMaster.aspx", b.Url.PathAndQuery);
        b.Get("TestSession.aspx?set=CandidateID:1");
        b.Get("Candidate/dashboard.aspx");
        Assert.StartsWith("/Candidate/CandidateMaster.aspx?Profile=", b.Url.PathAndQuery);
    }

    [Fact]
    public void SavedProfileOpensFilledAndSavesWithoutLosingData()
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?set=CandidateID:1");
        b.Get("Candidate/dashboard.aspx");
        Assert.Equal("Arjun", b.Document.GetElementById("ctl00_ContentPlaceHolder1_txt_CanName").GetAttribute("value"));
        b.Post(button: P + "btnSave");
        // One COUNT over every checked column, so it is 1 only if a save with no edits kept each
        // seeded value. The count comes back as a long.
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM CandidateMaster WHERE CandidateId = 1 AND Title = 'Mr.' AND CandidateName = 'Arjun' AND LastName = 'Mehta' AND Gender = 'M' AND MobileNo = '9876500001' AND EmailId = 'arjun@example.com'"));
    }

    [Fact]
    public void NewCandidateStepsThroughTheFormAndSavesIt()
    {
        var b = Candidate("MobNo:", 1);
        Assert.False(b.Has("ctl00_ContentPlaceHolder1_lnkPrevious"));
        b.Post(new Dictionary<string, string> { [P + "txt_CanName"] = "Kiran", [P + "txt_CanLastName"] = "Rao" }, button: P + "btnNext");
        Assert.True(b.Has("ctl00_ContentPlaceHolder1_ContactTab") && b.Has("ctl00_ContentPlaceHolder1_lnkPrevious"));
        Assert.False(b.Has("ctl00_ContentPlaceHolder1_PersonalTab"));
        b.Post(new Dictionary<string, string> { [P + "txt_CanMobile1"] = "9876500077" }, button: P + "btnSave");
        var id = site.Scalar("HRDB", "SELECT CandidateId FROM CandidateMaster WHERE MobileNo = '9876500077' AND CandidateName = 'Kiran' AND LastName = 'Rao'");
        Assert.Equal("Saved (Candidate Id: " + id + ")", b.Text("ctl00_ContentPlaceHolder1_lbl_UserMessage"));
        // ReferenceNo is CAN followed by the new CandidateId, so id 42 would give CAN42; $id is
        // bound as a parameter.
        Assert.Equal("CAN" + id, site.Scalar("HRDB", "SELECT ReferenceNo FROM CandidateMaster WHERE CandidateId = $id", ("$id", id)));
        b.Post(eventTarget: P + "lnkPrevious");
        Assert.Equal("Kiran", b.Document.GetElementById("ctl00_ContentPlaceHolder1_txt_CanName").GetAttribute("value"));
    }

    [Fact]
    public void SubmittedProfileShowsTheJobBoardCandidatesReference()
    {
        var b = Candidate("CandidateId:1,MobNo:9876500001", 7);
        Assert.Equal("Please confirm that the information given is true", b.Post(button: P + "btnSubmit").Text("ctl00_ContentPlaceHolder1_lbl_MsgArea"));
        b.Post(new Dictionary<string, string> { [P + "chkDeclaration"] = "on" }, button: P + "btnSubmit");
        Assert.Equal("Thanks for profile submission (Your Reference No: CAN1)", b.Text("ctl00_ContentPlaceHolder1_lbl_UserMessage"));
    }

    [Fact]
    public void RemovingTheResumeOrADocumentBlanksItsFile()
    {
        var b = Candidate("CandidateId:1", 7);
        // An image button's click is posted as its name with .x and .y coordinates, the way a
        // browser sends it.
        b.Post(new Dictionary<string, string> { [P + "imgDelFile.x"] = "1", [P + "imgDelFile.y"] = "1" });
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM CandidateResume WHERE candidateId = 1 AND ResumeFileData = '' AND UploadedFileName IS NULL"));
        b.Post(new Dictionary<string, string> { [P + "imgbtnCanDoc2.x"] = "1", [P + "imgbtnCanDoc2.y"] = "1" });
        // The slot's own file goes; the other slots' data stays.
        Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM CandidateDocument WHERE CandidateId = 1 AND DocumentFileData2 = '' AND FileName2 IS NULL AND DocumentFileData1 = 'AAAA'"));
    }
}
