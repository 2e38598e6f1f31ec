/*
 * Builds the employee profile page for mobile on its first request. An HR menu object, created
 * from session values, returns the menu HTML through ref parameters. The code adds an encoded edit
 * flag to some self-service links where the menu grants editing, writes the result unencoded into
 * Literal3, and then sets the payslip, tax and CTC download links and their containers from a
 * restriction string. Page_PreInit applies the mobile theme before any of this runs, and errors
 * during loading are only traced.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class EmpProf : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // These ref outputs start as empty strings so the menu call receives non-null values to
        // fill.
        string nav1 = "";
        string pagecont = "";
        string os = "";
        string branService = "";
        string links;

        HRLeave.HRMenu hrMenu;

        // On a postback none of this runs, so the links and visibility set here last only as long
        // as the page's persisted control state.
        if (!IsPostBack)
        {
            try
            {

                hrMenu = new HRLeave.HRMenu(Convert.ToString(Session["Provider"]));
                hrMenu.UserKey = Convert.ToString(Session["ModuleKey"]);

                links = hrMenu.MobileMenuList_New(General.GetCurrentEmp(), Convert.ToString(Session["UserType"]), Convert.ToString(Session["AppBaseUrl"]), ref nav1, ref pagecont, ref os, ref branService, Convert.ToInt32(Session["PayrollUser"]), "", "", "603");

                // The menu object's settings flag is kept in session, where other code can read
                // it.
                Session["IsSettings"] = hrMenu.IsSettings;

                SelmeZo.SelmeZo essaccess = new SelmeZo.SelmeZo();
                essaccess.ValidateHRMobile(Convert.ToString(HttpContext.Current.Session["ModuleKey"]));

                // Each rewrite is a plain substring replace of the page path, so it changes every
                // occurrence of that path in the menu HTML.
                if (hrMenu.IsContactEdit)
                    pagecont = pagecont.Replace("SelfService/ContactInfo.aspx", "SelfService/ContactInfo.aspx?isedit=" + General.EncodeData("1"));
                if (hrMenu.IsPersonalEdit)
                    pagecont = pagecont.Replace("SelfService/EmpPersonalDetails.aspx", "SelfService/EmpPersonalDetails.aspx?isedit=" + General.EncodeData("1"));
                if (hrMenu.IsImmigrationEdit)
                    pagecont = pagecont.Replace("SelfService/PassportInfo.aspx", "SelfService/PassportInfo.aspx?isedit=" + General.EncodeData("1"));
                if (hrMenu.IsDrivingLicenseEdit)
                    pagecont = pagecont.Replace("SelfService/driveLicInfo.aspx", "SelfService/driveLicInfo.aspx?isedit=" + General.EncodeData("1"));

                // This rewrite runs whatever the edit flags are.
                pagecont = pagecont.Replace("SelfService/EmpPersonalDetailsEdit.aspx?ETEQS", "SelfService/EmpPersonalDetailsEdit.aspx?cInfo=Y=RU&ed===MA&mod=" + General.EncodeData("17"));

                Literal3.Text = pagecont;
                // PassThrough writes the menu HTML as it is, without HTML encoding.
                Literal3.Mode = LiteralMode.PassThrough;

                SpineHREss.HomePageComp objSpineHREss = new SpineHREss.HomePageComp();

                string masterPgRestrict = objSpineHREss.GetMasterPageRestrict(General.GetCurrentEmp(), "");
                masterPgRestrict = Convert.ToString(masterPgRestrict);
                // The checks are substring tests taken in order, and only the first match applies.
                // For example, "494,866" takes the first branch, so 866 is never considered.
                if (masterPgRestrict.Contains("494") && !masterPgRestrict.Contains("495"))
                {

                    navTax.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("taxprojection");
                    divLnkPayslip.Visible = false;

                }
                else if (masterPgRestrict.Contains("495") && !masterPgRestrict.Contains("494"))
                {

                    navPayslip.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("payslip");
                    divLnkTax.Visible = false;
                }
                else if (masterPgRestrict.Contains("494") && masterPgRestrict.Contains("495"))
                {

                    divLnkPayslip.Visible = false;
                    divLnkTax.Visible = false;

                }
                else if (masterPgRestrict.Contains("866"))
                {

                    navCTC.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("CTC");
                    navPayslip.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("payslip");
                    navTax.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("taxprojection");
                    divLnkCTC.Visible = false;
                }


                else
                {

                    // Only this fallback branch consults the ess flag from the access check and
                    // shows the header and sub-links.
                    navPayslip.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("payslip");
                    if (essaccess.ess == true)
                    {
                        divLnkPayslip.Visible = true;
                    }
                    else
                    {
                        divLnkPayslip.Visible = false;
                    }

                    navTax.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("taxprojection");
                    navCTC.HRef = "DownloadDocs.aspx?reqfr=" + General.EncodeData("CTC");
                    h3header.Visible = true;
                    divsubLink.Visible = true;

                }

                // Strips the lowercase "?cf=ss" marker from the stored base URL, so it is not
                // passed on to links built later.
                if (Request.QueryString["CF"] != null)
                {
                    if (Convert.ToString(Request.QueryString["CF"]) == "ss")
                    {
                        Session["AppBaseUrl"] = Convert.ToString(Session["AppBaseUrl"]).Replace("?cf=ss", "");
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception is logged and swallowed, so any controls set before the failure
                // keep their values and the page still renders.
                System.Diagnostics.Trace.TraceError("EmpProf Page_Load: " + ex.ToString());
            }

        }

    }
    /// <summary>
    /// The theme must be set in PreInit, because ASP.NET rejects a theme change at any later stage.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

}
