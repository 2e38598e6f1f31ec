/*
 * Sends each button click to another page by redirect: four handlers open timesheet pages under
 * Atten, two open DownloadDocs with a document kind. Page_Load is empty, so no state is kept.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class TestPage : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
    }
    protected void button1_Click(object sender, EventArgs e)
    {
        // Passing false lets the page lifecycle finish instead of aborting the request; cl is Add
        // here and Submit in button4.
        Response.Redirect("Atten/AddTimeSheet.aspx?cl=Add", false);
    } 
    protected void button2_Click(object sender, EventArgs e)
    {
        Response.Redirect("Atten/AddTimeSheetDailyDetails.aspx", false);
    }
    protected void button3_Click(object sender, EventArgs e)
    {
        Response.Redirect("Atten/TimeSheetDailyDetailsList.aspx", false);
    }
    protected void button4_Click(object sender, EventArgs e)
    {
        Response.Redirect("Atten/AddTimeSheet.aspx?cl=Submit", false);
    }
    protected void button6_Click(object sender, EventArgs e)
    {
        // The document kind goes through General.EncodeData before it becomes the reqfr value.
        Response.Redirect("DownloadDocs.aspx?reqfr=" + General.EncodeData("payslip"),false);
    }
    protected void button7_Click(object sender, EventArgs e)
    {
        Response.Redirect("DownloadDocs.aspx?reqfr=" + General.EncodeData("taxprojection"),false);
    }
}
