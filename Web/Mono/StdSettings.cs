// Mono's Control lacks ValidateRequestMode (.NET 4.5): the generated page class sets this one instead (web.config turns request validation off).
// Mono neither restarts the site when a page saves web.config nor rereads its settings, as IIS does: the page restarts it.
public partial class StdSettings
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    System.DateTime configTime = System.IO.File.GetLastWriteTimeUtc(System.Web.HttpRuntime.AppDomainAppPath + "web.config");

    protected override void OnUnload(System.EventArgs e)
    {
        base.OnUnload(e);
        if (System.IO.File.GetLastWriteTimeUtc(System.Web.HttpRuntime.AppDomainAppPath + "web.config") != configTime) System.Web.HttpRuntime.UnloadAppDomain();
    }
}
