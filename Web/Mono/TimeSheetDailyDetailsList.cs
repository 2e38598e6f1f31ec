// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
// Mono's SqlDataSource opens a connection for a select without a command, where .NET returns no data: the list binds before a week is chosen.
public partial class Atten_TimeSheetDailyDetailsList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        SqlDataSource1.Selecting += (s, a) => a.Cancel = SqlDataSource1.SelectCommand == "";
        base.OnInit(e);
    }
}
