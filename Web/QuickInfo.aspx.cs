/*
 * On first load, builds the mobile menu from the HR menu object using values held in session,
 * writes the returned script unencoded into the menu literal, and strips a "?cf=ss" marker from
 * the stored base URL when the CF query value is "ss". Page_PreInit applies the mobile theme
 * before the controls are built.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class QuickInfo : System.Web.UI.Page
{    
    protected void Page_Load(object sender, EventArgs e)
    {
        string primaryClr = "";
        string secondaryClr = "";
        string sScipt = "";
        string Lables = "";
        if (!IsPostBack)
        {
            try
            {
                HRLeave.HRMenu obj = new HRLeave.HRMenu(Convert.ToString(Session["Provider"]));
                obj.UserKey = Convert.ToString(Session["ModuleKey"]);
                // The script that ends up in the page comes back through the sScipt ref argument,
                // not through the return value.
                string mnuList = obj.MobileMenuList_New(General.GetCurrentEmp(), Convert.ToString(Session["UserType"]), Convert.ToString(Session["AppBaseUrl"]), ref primaryClr, ref secondaryClr, ref Lables, ref sScipt, Convert.ToInt32(Session["PayrollUser"]), "", "", "603");
                Session["IsSettings"] = obj.IsSettings;
                SelmeZo.SelmeZo ess = new SelmeZo.SelmeZo();
                ess.ValidateHRMobile(Convert.ToString(HttpContext.Current.Session["ModuleKey"]));
                this.ltlMenu.Text = sScipt;
                // PassThrough writes the text without HTML encoding, so the returned script runs
                // as markup.
                this.ltlMenu.Mode = System.Web.UI.WebControls.LiteralMode.PassThrough;
                if (Convert.ToString(Request.QueryString["CF"] ?? "") != "")
                {
                    // For example, "app/home?cf=ss" becomes "app/home"; Replace is case-sensitive,
                    // so "?CF=ss" would stay.
                    if (Convert.ToString(Request.QueryString["CF"] ?? "") == "ss") { Session["AppBaseUrl"] = Convert.ToString(Session["AppBaseUrl"]).Replace("?cf=ss", ""); }
                }
            }
            catch (Exception)
            {

            }
        }
    }  
    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET only allows the theme to be set during PreInit; setting it later throws.
        this.Page.Theme = General.MobileTheme;
    }
}
