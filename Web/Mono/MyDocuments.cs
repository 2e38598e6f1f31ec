// Where Mono's System.Web differs from .NET's.
public partial class SelfService_MyDocuments
{
    // Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    protected override void OnInit(System.EventArgs e)
    {
        var created = new[] { SqlDataSource1.SelectParameters, SqlDataSource2.SelectParameters };
        base.OnInit(e);
    }
}
