// Mono's Control lacks ValidateRequestMode (.NET 4.5): the generated page class sets this one instead (web.config turns request validation off).
// Mono reads web.config again after a page saves it only in part (its cached configuration stays), where IIS restarts the site:
// once this page has changed web.config, Mono's configuration caches are emptied so that every page reads the new settings.
// Mono's save of the mail section also drops <specifiedPickupDirectory>: it is written back with the folder the site started with.
public partial class StdSettings
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    System.DateTime configTime = System.IO.File.GetLastWriteTimeUtc(System.Web.HttpRuntime.AppDomainAppPath + "web.config");
    string pickup = ((System.Net.Configuration.SmtpSection)System.Configuration.ConfigurationManager.GetSection("system.net/mailSettings/smtp"))?.SpecifiedPickupDirectory.PickupDirectoryLocation;

    protected override void OnUnload(System.EventArgs e)
    {
        base.OnUnload(e);
        string path = System.Web.HttpRuntime.AppDomainAppPath + "web.config";
        if (System.IO.File.GetLastWriteTimeUtc(path) == configTime) return;
        var xml = System.Xml.Linq.XDocument.Load(path);
        var smtp = xml.Root.Element("system.net")?.Element("mailSettings")?.Element("smtp");
        if (!string.IsNullOrEmpty(pickup) && smtp != null && smtp.Element("specifiedPickupDirectory") == null)
        {
            smtp.AddFirst(new System.Xml.Linq.XElement("specifiedPickupDirectory", new System.Xml.Linq.XAttribute("pickupDirectoryLocation", pickup)));
            xml.Save(path);
        }
        foreach (var cache in new[] { "configurations", "sectionCache" })
            (typeof(System.Web.Configuration.WebConfigurationManager).GetField(cache, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static)?.GetValue(null) as System.Collections.IDictionary)?.Clear();
    }
}
