namespace ASP
{
    /// <summary>~/UserControls/SpinePoll.ascx, the home page's poll (spnPoll). Its markup and code were not shipped, and the page calls nothing of it: an empty control.</summary>
    public class usercontrols_spinepoll_ascx : System.Web.UI.UserControl
    {
    }
}
