// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
// The list's data source is set up on the first request only (its connection and query are not kept in view state): a postback that
// rebinds the list (selecting an application) sets it up again.
public partial class Leave_TeamMemberAppr
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }

    protected override void OnLoad(System.EventArgs e)
    {
        base.OnLoad(e);
        if (IsPostBack)
            new HRLeave.EmpLeaveApp().TeamMemberLeaveApplication(ref SqlDataSource1, System.Array.IndexOf(new[] { "In Process", "Approved", "Rejected", "Lapsed" }, hdnReqestFilter.Value) + 1, General.GetCurrentEmp(), "");
    }
}
