// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class Atten_OT_OTApply
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource2.SelectParameters;
        base.OnInit(e);
    }
}

public partial class Atten_OT_OTApproveList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class Atten_OT_OTEmpList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}
