// The ValidateRequestMode the generated classes set and Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class Training_TrainingReq
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
}

// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class Training_TrainingApproveList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}

public partial class Training_TrainingList
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
}

public partial class Training_TrainingReqList
{
    protected override void OnInit(System.EventArgs e)
    {
        var created = SqlDataSource1.SelectParameters;
        base.OnInit(e);
    }
}
