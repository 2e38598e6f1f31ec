using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineExpense
{
    /// <summary>Expense claims (TravelExpenseMast); the approver lists are the piece in 048_SpineExpense/src/ExpenseEntry.cs.</summary>
    public partial class ExpenseEntry
    {
        readonly DBCommon objDB;
        readonly string mProvider;

        public ExpenseEntry(string provider)
        {
            objDB = new DBCommon(provider);
            mProvider = GlobalFunctions.ServerDecodeData(provider);
        }
    }
}
