namespace ASP
{
    /// <summary>~/UserControls/Disclaimer.ascx, shown in the login page's popup. Its text was not shipped: the heading alone.</summary>
    public class usercontrols_disclaimer_ascx : System.Web.UI.UserControl
    {
        protected override void CreateChildControls()
        {
            Controls.Add(new System.Web.UI.LiteralControl("<h3>Disclaimer</h3>"));
        }
    }
}
