/*
 * Shows an employee's loans in GridView1 and, when a row is selected, that loan's ledger in
 * GridView2. Page_Load rebuilds the EmpLoan object on every request and binds the summary only on
 * the first load. The summary is bound only if the page-access check passes, for the current
 * employee or for an employee id decoded from the MgrDesk query value. Each grid's RowDataBound
 * handler reads cells by the index constants, folds several columns into two HTML tables in
 * visible cells and hides the rest. The DataBound handlers then set the empty-grid message and the
 * lblVouch label.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;


using SpineHREss;
using SpineCommon;

public partial class SelfService_LoanReport : System.Web.UI.Page
{
    /// <summary>
    /// Cell indexes within GridView1 rows, read and hidden by GridView1_RowDataBound; they must
    /// match the grid's column order, and index 0 is left untouched.
    /// </summary>
    const int gv1LoanNo = 1;
    const int gv1LoanName = 2;
    const int gv1LoanType = 3;
    const int gv1Date = 4;
    const int gv1LoanAmt = 5;
    const int gv1BalAmt = 6;
    const int gv1InstallAmt = 7;
    const int gv1InterestRate = 8;

    /// <summary>
    /// Cell indexes within GridView2 rows, starting at 0; GridView2_RowDataBound reads and hides
    /// cells by these, so they must follow the ledger's column order.
    /// </summary>
    const int gvDate = 0;
    const int gvDeduction_Type = 1;
    const int gvNarration = 2;
    const int gvLoan_Given = 3;
    const int gvInterest_Adjustment = 4;
    const int gvRepaid = 5;
    const int gvBalance = 6;
    const int gvInt_Provided = 7;
    const int gvClosing_Bal = 8;

    /// <summary>
    /// Set in Page_Load on every request, postbacks included, so it exists when
    /// GridView1_SelectedIndexChanged runs later in the same request.
    /// </summary>
    private EmpLoan obj;
    /// <summary>
    /// Holds whichever data set was bound last in this request; nothing reads it after binding.
    /// </summary>
    private DataSet ds;

    private void Page_PreInit(object sender, EventArgs e)
    {
        // The theme can only be assigned in PreInit; ASP.NET throws if Page.Theme is set later in
        // the lifecycle.
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        obj = new EmpLoan(Convert.ToString(Session["Provider"]));

        // Clears any earlier message on each request; GridView1_DataBound sets it again when a
        // bind yields no rows.
        lblErrMsg.Text = "";

        // Binding happens only on the first load; on postbacks such as a row selection the summary
        // grid is not rebound here.
        if (!IsPostBack)
        {

            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/QuickInfo.aspx";

            // A return of zero is treated as no access, and the header and the grid are then left
            // unbound.
            if (General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query) != 0)
            {
                lblHeader.Text = "Loan Details";

                int iMenuId = General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query);
                // A missing MgrDesk value becomes "" before decoding; an empty decoded result
                // means the current employee. Otherwise the decoded value must be an integer
                // employee id, or Convert.ToInt32 throws.
                if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
                {
                    ds = obj.LoanSummary(General.GetCurrentEmp());
                }
                else
                {
                    ds = obj.LoanSummary(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
                }
                this.GridView1.DataSource = ds;
                this.GridView1.DataBind();

            }

        }
    }
    /// <summary>
    /// Looks up the "Loan No" value in DataKeys for the selected row's index, so the grid's data
    /// keys must include that field. The ledger for that loan is then bound to GridView2.
    /// </summary>
    protected void GridView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        ds = obj.LoanLedger(Convert.ToInt32(GridView1.DataKeys[GridView1.SelectedRow.RowIndex].Values["Loan No"]));
        this.GridView2.DataSource = ds;
        this.GridView2.DataBind();
    }
    /// <summary>
    /// Runs after GridView1 binds; with zero rows the user sees "No details available" instead of
    /// an empty grid.
    /// </summary>
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        if (GridView1.Rows.Count == 0)
        {
            lblErrMsg.Text = "No details available";
        }
        else
        {
            lblErrMsg.Text = "";
        }
    }
    /// <summary>
    /// lblVouch is only ever made visible here. A later bind with no rows leaves it in whatever
    /// state it had.
    /// </summary>
    protected void GridView2_DataBound(object sender, EventArgs e)
    {
        if (GridView2.Rows.Count > 0)
        {
            lblVouch.Visible = true;
        }
    }
    private void FormatSummary()
    {
        int i = 0;
        int j = 0;
        if (GridView1.HeaderRow.Cells.Count > 0)
        {
            for (i = 0; i < GridView1.Rows.Count; i++)
            {
                for (j = 0; j < GridView1.HeaderRow.Cells.Count; j++)
                {
                    if (j == 4 && GridView1.Rows[i].Cells[j].Text != "&nbsp;")
                    {
                        GridView1.Rows[i].Cells[j].HorizontalAlign = HorizontalAlign.Left;
                        GridView1.Rows[i].Cells[j].Text = SpineCommon.GlobalFunctions.FormatDate(GridView1.Rows[i].Cells[j].Text, 6);
                    }
                    else if (j > 4 && GridView1.Rows[i].Cells[j].Text != "&nbsp;")
                    {
                        GridView1.Rows[i].Cells[j].HorizontalAlign = HorizontalAlign.Right;
                        GridView1.Rows[i].Cells[j].Text = String.Format("{0:0.00}", Convert.ToDouble(GridView1.Rows[i].Cells[j].Text));
                        GridView1.HeaderRow.Cells[j].Style.Add("text-align", "right");
                    }
                }
            }
        }
    }
    private void FormatLedger()
    {
        int i = 0;
        int j = 0;
        if (GridView2.HeaderRow.Cells.Count > 0)
        {
            lblVouch.Visible = true;
            for (i = 0; i < GridView2.Rows.Count; i++)
            {
                for (j = 0; j < GridView2.HeaderRow.Cells.Count; j++)
                {
                    if (j == 0 && GridView2.Rows[i].Cells[j].Text != "&nbsp;")
                    {
                        GridView2.Rows[i].Cells[j].HorizontalAlign = HorizontalAlign.Left;
                        GridView2.Rows[i].Cells[j].Text = SpineCommon.GlobalFunctions.FormatDate(GridView2.Rows[i].Cells[j].Text, 6);
                    }
                    else if (j > 2 && GridView2.Rows[i].Cells[j].Text != "&nbsp;")
                    {
                        GridView2.Rows[i].Cells[j].HorizontalAlign = HorizontalAlign.Right;
                        GridView2.Rows[i].Cells[j].Text = String.Format("{0:0.00}", Convert.ToDouble(GridView2.Rows[i].Cells[j].Text));
                    }
                }
            }
        }
    }


    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        string sLoanAmt, sBalantAmt, sInstAmt, sIntRate;

        if (e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[gv1LoanNo].Text = "Loan No/Name";
            e.Row.Cells[gv1LoanName].Visible = false;
            e.Row.Cells[gv1Date].Visible = false;
            e.Row.Cells[gv1BalAmt].Visible = false;
            e.Row.Cells[gv1InstallAmt].Visible = false;
            e.Row.Cells[gv1InterestRate].Visible = false;
            e.Row.Cells[gv1LoanType].Visible = false;
        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            sLoanAmt = e.Row.Cells[gv1LoanAmt].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1LoanAmt].Text));
            sBalantAmt = e.Row.Cells[gv1BalAmt].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1BalAmt].Text));
            sInstAmt = e.Row.Cells[gv1InstallAmt].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1InstallAmt].Text));
            sIntRate = e.Row.Cells[gv1InterestRate].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1InterestRate].Text));

            // Reads the Loan No cell before it is overwritten on the next statements. The name,
            // type and date cells are shown only inside this table, and the date goes through
            // FormatDate with style 6.
            string strTable = "<table><tr><td>Loan No</td><td>:</td><td>" + e.Row.Cells[gv1LoanNo].Text + "</td></tr>" +
                            "<tr><td>Loan Name</td><td>:</td><td style='white-space: pre-wrap;'>" + e.Row.Cells[gv1LoanName].Text + "</td></tr>" +
                            "<tr><td>Loan Type</td><td>:</td><td>" + e.Row.Cells[gv1LoanType].Text + "</td></tr>" +
                            "<tr><td>Date</td><td>:</td><td>" + SpineCommon.GlobalFunctions.FormatDate(e.Row.Cells[gv1Date].Text, 6) + "</td></tr>" +
                            "</table>";

            e.Row.Cells[gv1LoanNo].Text = strTable;

            string strTable2 = "<table><tr><td>Loan Amt</td><td>:</td><td style='text-align:right'>" + sLoanAmt + "</td></tr>" +
                            "<tr><td>Bal. Amt</td><td>:</td><td style='text-align:right'>" + sBalantAmt + "</td></tr>" +
                            "<tr><td>Install Amt</td><td>:</td><td style='text-align:right'>" + sInstAmt + "</td></tr>" +
                            "<tr><td>Interest Rate</td><td>:</td><td style='text-align:right'>" + sIntRate + "</td></tr>" +
                            "</table>";

            // sLoanAmt was read from this cell earlier, so overwriting it now loses nothing. The
            // other three amounts appear only in this table.
            e.Row.Cells[gv1LoanAmt].Text = strTable2;

            // Data cells are hidden the same way as the header cells so each row keeps the
            // header's column layout.
            e.Row.Cells[gv1LoanName].Visible = false;
            e.Row.Cells[gv1Date].Visible = false;
            e.Row.Cells[gv1BalAmt].Visible = false;
            e.Row.Cells[gv1InstallAmt].Visible = false;
            e.Row.Cells[gv1InterestRate].Visible = false;
            e.Row.Cells[gv1LoanType].Visible = false;
        }
    }
    /// <summary>
    /// Formats each ledger row into a date/description table in the first cell and an amounts table
    /// in the Loan Given cell. A row with no date but any nonzero amount is labelled Total.
    /// </summary>
    protected void GridView2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        string sLoanAmt, sInterestAmt, sLoanRepaid, sBalAmt, sIntProvided, sClosingBal;

        if (e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[gvDate].Text = "Loan Details";

            e.Row.Cells[gvDeduction_Type].Visible = false;
            e.Row.Cells[gvNarration].Visible = false;

            e.Row.Cells[gvLoan_Given].Text = "Amount";
            e.Row.Cells[gvInterest_Adjustment].Visible = false;
            e.Row.Cells[gvRepaid].Visible = false;
            e.Row.Cells[gvBalance].Visible = false;
            e.Row.Cells[gvInt_Provided].Visible = false;
            e.Row.Cells[gvClosing_Bal].Visible = false;

        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            // As in the summary grid, an "&nbsp;" cell becomes "0.00", and "250.5" becomes
            // "250.50".
            sLoanAmt = e.Row.Cells[gvLoan_Given].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvLoan_Given].Text));
            sInterestAmt = e.Row.Cells[gvInterest_Adjustment].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvInterest_Adjustment].Text));
            sLoanRepaid = e.Row.Cells[gvRepaid].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvRepaid].Text));
            sBalAmt = e.Row.Cells[gvBalance].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvBalance].Text));
            sIntProvided = e.Row.Cells[gvInt_Provided].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvInt_Provided].Text));
            sClosingBal = e.Row.Cells[gvClosing_Bal].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gvClosing_Bal].Text));

            string strTable = ""; string strTable2 = "";

            // When the date cell is "&nbsp;", strTable stays "" and the date cell is blanked. That
            // empty text is what the Total check further down relies on.
            if (e.Row.Cells[gvDate].Text != "&nbsp;" || e.Row.Cells[gvDate].Text != "&nbsp;" || e.Row.Cells[gvDate].Text != "&nbsp;")
            {
                strTable = "<table><tr><td>Date</td><td>:</td><td>" + SpineCommon.GlobalFunctions.FormatDate(e.Row.Cells[gvDate].Text, 6);
                strTable = strTable + "</td></tr><tr><td>Deduction Type</td><td>:</td><td style='white-space: pre-wrap;'>" + e.Row.Cells[gvDeduction_Type].Text + "</td></tr><tr><td>Narration</td><td>:</td><td style='white-space: pre-wrap;'>" + e.Row.Cells[gvNarration].Text + "</td></tr>" +
                            "</table>";
            }
            e.Row.Cells[gvDate].Text = strTable;

            // If all six amounts format to "0.00" (all empty, for example), strTable2 stays "" and
            // the Loan Given cell is left empty.
            if (sLoanAmt != "0.00" || sInterestAmt != "0.00" || sLoanRepaid != "0.00" || sBalAmt != "0.00" || sIntProvided != "0.00" || sClosingBal != "0.00")
            {
                strTable2 = "<table><tr><td>Loan Given</td><td>:</td><td style='text-align:right'>" + sLoanAmt + "</td></tr>" +
                            "<tr><td>Interest Adj.</td><td>:</td><td style='text-align:right'>" + sInterestAmt + "</td></tr>" +
                            "<tr><td>Repaid</td><td>:</td><td style='text-align:right'>" + sLoanRepaid + "</td></tr>" +
                            "<tr><td>Balance</td><td>:</td><td style='text-align:right'>" + sBalAmt + "</td></tr>" +
                            "<tr><td>Int. Provided</td><td>:</td><td style='text-align:right'>" + sIntProvided + "</td></tr>" +
                            "<tr><td style='font-weight: bold;'>Closing Bal.</td><td>:</td><td style='text-align:right;font-weight: bold;'>" + sClosingBal + "</td></tr>" +
                            "</table>";
                // Only rows with some nonzero amount reach this check, so a row with neither a
                // date nor any amount stays blank.
                if (e.Row.Cells[gvDate].Text == "")
                    {
                        e.Row.Cells[gvDate].Text = "<span  style='font-weight: bold;'>Total</span>";
                    }
            }

            // The amounts table replaces Loan Given, which the header renamed to "Amount".
            e.Row.Cells[gvLoan_Given].Text = strTable2;
            // The Closing Bal cell keeps only the formatted number, and the lines below hide it
            // along with the other source columns.
            e.Row.Cells[gvClosing_Bal].Text = sClosingBal;


            // Hides the same cells as the header branch so data cells align with the header's
            // visible columns.
            e.Row.Cells[gvDeduction_Type].Visible = false;
            e.Row.Cells[gvNarration].Visible = false;
            
            e.Row.Cells[gvInterest_Adjustment].Visible = false;
            e.Row.Cells[gvRepaid].Visible = false;
            e.Row.Cells[gvBalance].Visible = false;
            e.Row.Cells[gvInt_Provided].Visible = false;
            e.Row.Cells[gvClosing_Bal].Visible = false;
        }
    }
}
