namespace ASP
{
    /// <summary>~/UserControls/QList.ascx, the training questionnaire of the modal (QList1). Its markup and code were not shipped and the page calls nothing of it: an empty control.</summary>
    public class usercontrols_qlist_ascx : System.Web.UI.UserControl
    {
    }
}
