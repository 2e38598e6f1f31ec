// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class TravelDesk_TREntry
{
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource2.SelectParameters; base.OnInit(e); }
}

public partial class TravelDesk_TRList
{
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; base.OnInit(e); }
}

public partial class TravelDesk_EmpTRList
{
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; base.OnInit(e); }
}

public partial class TravelDesk_TourMaster
{
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; base.OnInit(e); }
}
