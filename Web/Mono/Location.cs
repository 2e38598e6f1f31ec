// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class myLoc
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class fenceApplication
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}
