// What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
// and a ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class Atten_AddTimeSheet : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    // Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    // Mono's SqlDataSource opens a connection for a select without a command, where .NET returns no data: the list binds before a week is chosen.
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        SqlDataSource1.Selecting += (s, a) => a.Cancel = SqlDataSource1.SelectCommand == "";
        base.OnInit(e);
    }
}
