// Mono's Control lacks ValidateRequestMode (.NET 4.5): the generated page class sets this one instead (web.config turns request validation off).
// Mono reads web.config again after a page saves it only in part (its cached configuration stays), where IIS restarts the site:
// once this page has changed web.config, Mono's configuration caches are emptied so that every page reads the new settings.
public partial class StdSettings
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    System.DateTime configTime = System.IO.File.GetLastWriteTimeUtc(System.Web.HttpRuntime.AppDomainAppPath + "web.config");

    protected override void OnUnload(System.EventArgs e)
    {
        base.OnUnload(e);
        if (System.IO.File.GetLastWriteTimeUtc(System.Web.HttpRuntime.AppDomainAppPath + "web.config") == configTime) return;
        foreach (var cache in new[] { "configurations", "sectionCache" })
            (typeof(System.Web.Configuration.WebConfigurationManager).GetField(cache, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static)?.GetValue(null) as System.Collections.IDictionary)?.Clear();
    }
}
