// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class Atten_ShiftChangeRequestList : System.Web.SessionState.IRequiresSessionState
{
    // The generated class sets the ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }

    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class Atten_ShiftChangeApproveList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}
