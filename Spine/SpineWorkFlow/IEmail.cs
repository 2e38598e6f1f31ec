namespace SpineWorkFlow
{
    /// <summary>A workflow module whose applications are mailed to approvers (ExpenseEntry implements it; no caller names a member).</summary>
    public interface IEmail
    {
    }
}
