// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
// OTApply leaves its category list without a select command when the employee has no approvers: it gives no data (as in .NET) rather than opening a connection.
public partial class Atten_OT_OTApply
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource2.SelectParameters;
        SqlDataSource2.Selecting += (s, a) => a.Cancel = a.Command.CommandText == "";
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
