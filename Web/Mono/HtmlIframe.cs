namespace System.Web.UI.HtmlControls
{
    // Mono's System.Web has no HtmlIframe (.NET 4.5): the generated page classes' iframes (lvnote) as a generic control of that tag.
    public class HtmlIframe : HtmlGenericControl
    {
        public HtmlIframe() : base("iframe") { }
    }
}
