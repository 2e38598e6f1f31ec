// What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
// and a ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class SelfService_ReimDetails : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
    // Mono reads the data sources' parameter collections from view state without creating them: they are created first.
    // A data source without a select command gives no data (as in .NET) rather than opening a connection without a connection string.
    protected override void OnInit(System.EventArgs e)
    {
        foreach (var ds in new[] { SqlDataSource1, SqlDataSource2, SqlDataSource3 })
        {
            var c = ds.SelectParameters;
            ds.Selecting += (s, a) => a.Cancel = a.Command.CommandText == "";
        }
        base.OnInit(e);
    }
}
