/*
 * Renders the current employee's corporate policy documents as HTML and records when an employee
 * accepts one. Page_Load fixes the page theme earlier in PreInit, resolves the employee, sets the
 * back link and header, and then calls FillData. FillData turns each visible document row into a
 * title, a description and, for PDFs that need acceptance, either the accepted date or an "I
 * Agree" checkbox. The markup is gathered in one StringBuilder and written raw into Literal1. The
 * static SaveDocAcceptances page method stores an acceptance for a document id using the session's
 * provider.
 */
using SpineHREss;
using System;
using System.Text;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Data;
using System.IO;
using System.Web;
public partial class CorporateGuidelines : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label Label1;
    protected HiddenField hdnDocID;

    private HomePageComp objComp;
    private StringBuilder sb1;
    private DataSet ds1;

    private HRUserSetup.WebSetUp objWebsetup = null;
    /// <summary>
    /// Folder prefix handed to General.GetDownloadURL together with each row's DocUrl to build the
    /// download link.
    /// </summary>
    private string Spn_Docs = "/Docs/";
    /// <summary>
    /// The header gets fixed text before ChangeTitle runs, so that text stays whenever the setup
    /// data has no matching topic.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {

        try
        {
            General.GetCurrentEmp();
            objComp = new HomePageComp(Convert.ToString(Session["Provider"]));
          
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/homepage.aspx";
            
            lblHeader.Text = "Corporate Guidelines";
           
            ChangeTitle();
            FillData(objComp);
        }
        catch (Exception)
        { }

    }

    /// <summary>
    /// ASP.NET only accepts a Page.Theme assignment during or before PreInit; assigning it later
    /// throws InvalidOperationException.
    /// </summary>
    void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }
    #region User Defined Methods

    void FillData(HomePageComp objComp)
    {
        try
        {
            sb1 = new StringBuilder();

            DataSet ds1;
            int row = 11;
            int sno = 0;
            int count = 0;
            bool chktxt = false;


            objComp = new HomePageComp();
            ds1 = objComp.CompanyPolicyDocs("C","", General.GetCurrentEmp());

            objWebsetup = new HRUserSetup.WebSetUp();
            objWebsetup.ReturnWebSetup();

            sb1.Append("");

            // When the DataSet is null or its first table has no rows, Literal1 ends up with an
            // empty string.
            if (ds1 != null)
            {
                if (ds1.Tables[0].Rows.Count > 0)
                {
                    sb1.Append("<div class='PolText'>");
                    for (sno = 0; sno < ds1.Tables[0].Rows.Count; sno++)
                    {
                        // Only rows whose IsVisible column reads exactly "1" produce output; every
                        // other value is skipped.
                        if (ds1.Tables[0].Rows[sno]["IsVisible"].ToString() == "1")
                        {
                            sb1.Append("<div class='queBox'>");
                            sb1.Append("<h3>");

                            // A row with a DocUrl gets a link that opens in a new tab, and a row
                            // without one gets a plain title. In both cases the title is
                            // HTML-encoded.
                            if (Convert.ToString(ds1.Tables[0].Rows[sno]["DocUrl"]) != "")
                            {

                                sb1.Append("<a id='DocColor' href='");
                                sb1.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds1.Tables[0].Rows[sno]["DocUrl"]), "", "", true));
                                sb1.Append("' target='_blank' >");
                                sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(ds1.Tables[0].Rows[sno]["DocTitle"])));
                                sb1.Append("</a>");
                            }
                            else
                            {
                                sb1.Append("<div >");
                                sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(ds1.Tables[0].Rows[sno]["DocTitle"])));
                                sb1.Append("</div>");
                            }

                            sb1.Append("</h3>");
                            sb1.Append("<p>");

                            // The description goes through AddEmpTCode but is not encoded, so any
                            // markup stored in DocDesc is rendered as HTML.
                            sb1.Append(AddEmpTCode(Convert.ToString(ds1.Tables[0].Rows[sno]["DocDesc"])));

                            sb1.Append("</p>");

                            //added for document acceptance purpose
                            if (Convert.ToString(ds1.Tables[0].Rows[sno]["DocUrl"]).Trim() != string.Empty)
                            {
                                string strFileExtensions = string.Empty;
                                // The extension test is case-sensitive: "Policy.PDF" yields
                                // ".PDF", which fails the check, so that document shows no
                                // acceptance control.
                                strFileExtensions = Path.GetExtension(Convert.ToString(ds1.Tables[0].Rows[sno]["DocUrl"]));
                                if (strFileExtensions == ".pdf")
                                {
                                    if (Convert.ToString(ds1.Tables[0].Rows[sno]["IsEmpAccRequire"]) == "1")
                                    {
                                        string docaccdate = Convert.ToString(ds1.Tables[0].Rows[sno]["Acceptancedate"]);
                                        bool blnIsDocAccept = Convert.ToBoolean(ds1.Tables[0].Rows[sno]["IsDocAccepted"]);
                                        string blnDisabled = blnIsDocAccept == false ? "" : "disabled";
                                        string blnChecked = blnIsDocAccept == false ? "" : "checked='true'";
                                        // An accepted document with a stored date shows that date
                                        // in dd-MMM-yyyy hh:mm tt format instead of a checkbox.
                                        if (blnIsDocAccept && docaccdate != "")
                                        {
                                            sb1.Append(" <p style='color:#544e4e;'>  Accepted Date : <b>" + string.Format("{0:dd-MMM-yyyy hh:mm tt}", Convert.ToDateTime(ds1.Tables[0].Rows[sno]["Acceptancedate"])) + "</b> </p>  ");
                                        }
                                        else
                                        {
                                            // If the document is accepted but has no date, the
                                            // checkbox is drawn checked and disabled; otherwise it
                                            // is unchecked and active. Its id uses the row index,
                                            // while its class and click handler carry the DocId.
                                            sb1.Append(@"<div  style='padding-left:7px !important;'> <input type='checkbox' id='chkAcceptDoc" + sno
                                            + @"'  " + blnDisabled + @"  " + blnChecked + @" class='chkacc" + ds1.Tables[0].Rows[sno]["DocId"] + @"' onClick='SaveDocAcceptance(" + ds1.Tables[0].Rows[sno]["DocId"] + @")'/> <label style='color:#534e4e'> I Agree </label> </div>");
                                        }
                                    }
                                }
                            }
                            sb1.Append("</div>");
                        }
                    }
                    sb1.Append("</div>");
                }
            }

            Literal1.Text = sb1.ToString();
            // PassThrough writes the built markup as is, without encoding it.
            Literal1.Mode = LiteralMode.PassThrough;
        }
        catch (Exception)
        { }
    }

    /// <summary>
    /// Appends the Base64-encoded session EmpTCode after each "?empcode" or "&amp;empcode" marker,
    /// and lowercases the whole description when a marker is found. For example, with EmpTCode
    /// "E01", "Go?EmpCode" becomes "go?empcode=RTAx". On an exception the text is returned as it
    /// stood at that point.
    /// </summary>
    string AddEmpTCode(string Desc)
    {
        try
        {
            if (Desc.Trim() != string.Empty)
            {
                if (Desc.ToLower().Contains("?empcode"))
                {
                    Desc = Desc.ToLower().Replace("?empcode", "?empcode=" + UTF8Encr(Convert.ToString(HttpContext.Current.Session["EmpTCode"])));
                }

                if (Desc.ToLower().Contains("&empcode"))
                {
                    // If "?empcode" matched, Desc is already lowercased and reused; otherwise it
                    // is lowercased here so the lowercase "&empcode" search can match.
                    Desc = (Desc.ToLower().Contains("?empcode") ? Desc : Desc.ToLower()).Replace("&empcode", "&empcode=" + UTF8Encr(Convert.ToString(HttpContext.Current.Session["EmpTCode"])));
                }
            }

            return Desc;
        }
        catch (Exception)
        {
            return Desc;
        }
    }

    /// <summary>
    /// Returns Base64 of the UTF-8 bytes, so a null session value, which Convert.ToString turns
    /// into "", gives "".
    /// </summary>
    string UTF8Encr(string str)
    {
        StringBuilder enc = new StringBuilder();
        UTF8Encoding textConverter = new UTF8Encoding();
        byte[] encodedBytes = textConverter.GetBytes(str);
        return Convert.ToBase64String(encodedBytes);
    }
    /// <summary>
    /// Filters the first setup table to the 'policydocs' topic and uses the first match's
    /// TopicTitle as the header. With no match, the existing header text is kept.
    /// </summary>
    public void ChangeTitle()
    {
        DataSet ds = null;
        DataTable dt = null;

        HRUserSetup.WebSetUp objWebsetup = new HRUserSetup.WebSetUp();
        ds = objWebsetup.HomePageNewSetup();

        if (ds != null)
        {
            dt = ds.Tables[0];
            DataView dvSetup = dt.DefaultView;
            dvSetup.RowFilter = " TopicName = 'policydocs' ";
            dt = dvSetup.ToTable();
            if (dt.Rows.Count > 0)
            {
                lblHeader.Text = Convert.ToString(dt.Rows[0]["TopicTitle"]);
            }
        }
    }

    /// <summary>
    /// Page method that client script can call; EnableSession lets it read Provider from the
    /// session. It returns "1" when the save reports success and "0" when the save returns false or
    /// throws.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public static string SaveDocAcceptances(int docid)
    {
        try
        {
            HomePageComp objcomp = new HomePageComp(Convert.ToString(HttpContext.Current.Session["Provider"]));
            if (!objcomp.savePolicyDocAcceptance(docid))
            {
                return "0";
            }
            else
            {
                return "1";
            }
        }
        catch (Exception ex)
        {
            string message = ex.Message;
            return "0";
        }
    }
    #endregion
}
