// What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
// and a ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class Expense_ExpenseEmpList : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
    // Mono reads the data source's parameter collection from view state without creating it: it is created first.
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; base.OnInit(e); }
}
