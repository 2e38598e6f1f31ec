// What the page compiler gives a page class and the generated class here lacks: session state (the page's default), and a ValidateRequestMode that
// Mono's Page has not (.NET 4.5; web.config validates no request anyway). Mono's SqlDataSourceView.LoadViewState reads the parameter collections
// without creating them: they are created before the view state is loaded.
public partial class AddSwipeRequest : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    protected override void OnInit(System.EventArgs e)
    {
        var created = new[] { SqlDataSource1.SelectParameters, SqlDataSource2.SelectParameters };
        base.OnInit(e);
    }
}
