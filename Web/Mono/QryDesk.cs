// What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
// and a ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class QryDesk_AddQuery : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
    // Mono reads the data sources' parameter collections from view state without creating them: they are created first.
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; c = SqlDataSource3.SelectParameters; base.OnInit(e); }
}
