// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class SwipeRequestList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class SwipeApproveList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = new[] { SqlDataSource1.SelectParameters, SqlDataSource2.SelectParameters };
        base.OnInit(e);
    }
}
