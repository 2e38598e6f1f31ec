namespace ASP
{
    /// <summary>~/UserControls/PrivacyPolicy.ascx, shown in the login page's popup. Its text was not shipped: the heading alone.</summary>
    public class usercontrols_privacypolicy_ascx : System.Web.UI.UserControl
    {
        protected override void CreateChildControls()
        {
            Controls.Add(new System.Web.UI.LiteralControl("<h3>Privacy Policy</h3>"));
        }
    }
}
