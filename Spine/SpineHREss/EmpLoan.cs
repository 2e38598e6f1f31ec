/*
 * Reads an employee's loans and one loan's ledger as DataSets for display, with columns renamed to
 * their captions. LoanLedger adds a totals row after the entries.
 */
using System.Data;
using SpineDBCommon.Interface;

namespace SpineHREss
{
    /// <summary>An employee's loans (LoanMast) and a loan's ledger (LoanLedger).</summary>
    public class EmpLoan
    {
        readonly string provider;
        public EmpLoan(string provider) { this.provider = provider; }

        public DataSet LoanSummary(int emp) => new DBCommon(provider).Table("SELECT LoanNo AS [Loan No], LoanName AS [Loan Name], LoanType AS [Loan Type], LoanDate AS [Date], LoanAmt AS [Loan Amt], BalAmt AS [Bal Amt], InstallAmt AS [Install Amt], InterestRate AS [Interest Rate] FROM LoanMast WHERE emp_code = @p0 ORDER BY LoanDate", emp).DataSet;

        /// <summary>The loan's entries in date order, then a total row (no date).</summary>
        public DataSet LoanLedger(int loanNo)
        {
            var db = new DBCommon(provider);
            var t = db.Table("SELECT TranDate AS [Date], DeductionType AS [Deduction Type], Narration, LoanGiven AS [Loan Given], InterestAdj AS [Interest Adjustment], Repaid, Balance, IntProvided AS [Int Provided], ClosingBal AS [Closing Bal] FROM LoanLedger WHERE LoanNo = @p0 ORDER BY TranDate", loanNo);
            // A separate aggregate query over the same loan; its single row gives the four column
            // totals.
            var s = db.Table("SELECT SUM(LoanGiven), SUM(InterestAdj), SUM(Repaid), SUM(IntProvided) FROM LoanLedger WHERE LoanNo = @p0", loanNo).Rows[0];
            // With no entries, no totals row is added.
            if (t.Rows.Count > 0)
                t.Rows.Add(null, null, null, s[0], s[1], s[2], null, s[3], t.Rows[t.Rows.Count - 1]["Closing Bal"]);
            return t.DataSet;
        }
    }
}
