// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
// The entry page's generated class also lacks what the page compiler gives a page class: session state (the page's default), and a ValidateRequestMode
// that Mono's Page has not (.NET 4.5; web.config validates no request anyway).
public partial class ShortTime_ShortTimeOffEntry : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource3.SelectParameters;
        base.OnInit(e);
    }
}

public partial class ShortTime_EmpShortTimeOffList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class ShortTime_ShortTimeOffApproveList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}
