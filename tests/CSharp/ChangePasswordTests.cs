/*
 * Exercises the change-password page for employee 1001. Each test posts the three password boxes
 * encrypted as the page's script would and reads the stored password back from HRDB. The
 * successful change is undone in a finally block, so the mismatch test still finds the original
 * value.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;
using Site;
using Xunit;

[Collection("site")]
public class ChangePasswordTests
{
    readonly SiteFixture site;
    public ChangePasswordTests(SiteFixture site) { this.site = site; }

    /// <summary>
    /// Builds the posted name of a field under the body content placeholder.
    /// </summary>
    static string Field(string name) => "ctl00$BodyContentPlaceHolder$" + name;

    // Posts the three boxes as the page's script sends them: AES-encrypted with the page's key (hEnSa).
    Browser Change(string current, string newPwd, string reEntered)
    {
        var b = site.NewBrowser();
        b.Get("TestSession.aspx?as=employee");
        var page = b.Get("ChangePassword.aspx");
        // The key is read from the hidden hEnSa field of the freshly served page, so each call
        // loads the page again before posting.
        string key = page.Document.QuerySelector("[id$=hEnSa]").GetAttribute("value");
        string Enc(string s)
        {
            using var aes = Aes.Create();
            // The UTF-8 key bytes serve as both key and IV. Since an AES IV must be 16 bytes, the
            // key string has to be 16 bytes long.
            aes.Key = aes.IV = Encoding.UTF8.GetBytes(key);
            var data = Encoding.UTF8.GetBytes(s);
            // Encrypts with the Aes defaults, CBC with PKCS7 padding, and sends the result as
            // Base64.
            return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length));
        }
        return page.Post(new Dictionary<string, string> { [Field("txtCurrentPass")] = Enc(current), [Field("TxtNewPasswrod")] = Enc(newPwd), [Field("TxtReNewPasswrod")] = Enc(reEntered) }, Field("btnSave"));
    }

    object Pwd() => site.Scalar("HRDB", "SELECT UserPwd FROM EmpUserLogin WHERE emp_code = 1001");

    [Fact]
    public void ChangesPasswordAfterTheChecks()
    {
        try
        {
            var page = Change("Pass@123", "Next#2468", "Next#2468");
            Assert.Equal("The Password has been set.", page.Text("ctl00_BodyContentPlaceHolder_lblMsg"));
            Assert.Equal("TmV4dCMyNDY4", Pwd()); // Next#2468, EncodeData form
            Assert.Equal(1L, site.Scalar("HRDB", "SELECT COUNT(*) FROM PasswordHistory WHERE emp_code = 1001 AND UserPwd = 'TmV4dCMyNDY4'"));
        }
        finally
        {
            // Restores the stored password and clears this employee's history whether or not the
            // assertions passed.
            site.Scalar("HRDB", "UPDATE EmpUserLogin SET UserPwd = 'UGFzc0AxMjM' WHERE emp_code = 1001");
            site.Scalar("HRDB", "DELETE FROM PasswordHistory WHERE emp_code = 1001");
        }
    }

    [Fact]
    public void RefusesMismatchedNewPasswords()
    {
        var page = Change("Pass@123", "Next#2468", "Next#2469");
        Assert.Equal("New Password and Password re-entered are not same !!", page.Text("ctl00_BodyContentPlaceHolder_lblErrMsg"));
        // A mismatch leaves the stored password unchanged.
        Assert.Equal("UGFzc0AxMjM", Pwd());
    }
}
