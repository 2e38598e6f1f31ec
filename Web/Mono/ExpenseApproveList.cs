// Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
public partial class Expense_ExpenseApproveList
{
    protected override void OnInit(System.EventArgs e) { var c = SqlDataSource1.SelectParameters; base.OnInit(e); }
}
