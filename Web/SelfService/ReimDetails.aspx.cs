/*
 * Shows an employee's reimbursement heads for a chosen period and, for a selected head, the
 * amounts used and the vouchers claimed. On first load the period list is filled from the ReimMast
 * instance. getReimData turns the chosen period text back into from and to values, sets them with
 * the employee on that instance and passes it SqlDataSource1. Selecting a GridView1 row does the
 * same parse, then passes SqlDataSource2 and SqlDataSource3 for that head. The employee is the
 * current one, or the decoded number when the MgrDesk query value decodes to non-empty text. The
 * RowDataBound handlers reword headers and show amounts with two decimals.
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

public partial class SelfService_ReimDetails : System.Web.UI.Page
{
    /// <summary>
    /// Cell positions in GridView1 rows. They must match the column order of the bound source,
    /// because the selection and RowDataBound handlers read and hide cells by these numbers.
    /// </summary>
    const int gv1View = 0;
    const int gv1PaymentHead = 1;
    const int gv1Col_Code = 2;
    const int gv1OpBal = 3;
    const int gv1Yr_amt = 4;
    const int gv1Used_amount = 5;
    const int gv1Bal_amount = 6;
    const int gv1Available_bal = 7;
    const int gv1Exempted_Amt = 8;
    const int gv1Increment_colcode = 9;
    const int gv1AvailableAmt = 10;
    /// <summary>
    /// Built again in Page_Load on every request, postbacks included, so the control event
    /// handlers, which run after Page_Load, find it set.
    /// </summary>
    SpineHREss.ReimMast obj;


    protected void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // A missing Provider session value becomes an empty string rather than null.
        obj = new SpineHREss.ReimMast(Convert.ToString(Session["Provider"] ?? ""));
        lblErrMsg.Text = "";
        if(IsPostBack == false)
        {
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/QuickInfo.aspx";
            // When the access check returns 0, the rest of first-load setup is skipped. The period
            // list then stays empty, so getReimData later binds nothing.
            if (General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query) == 0)
                return;
            lblTopHeader.Text = "Reimbursement";
            lblHeader.Text = "Details";
            General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query);

            General.GetCurrentEmp();
            FillCombo();
        }

    }
    
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        // The message appears only on postbacks, so a first load with no rows shows nothing.
        if (GridView1.Rows.Count == 0)
        {
            if (IsPostBack == true)
            {
                lblErrMsg.Text = "No details available";
            }
        }
    }

        
       
    /// <summary>
    /// Formats GridView3 in place. Every data row gets a date in the first cell, which is
    /// left-aligned at 20% width. The second cell becomes a right-aligned two-decimal amount, and
    /// the header captions are then replaced.
    /// </summary>
    void FormatVoucherAmtGrid()
    {
        int rowCounter, cellCounter;
        if (GridView3.Rows.Count > 0)
        {
            for (rowCounter = 0; rowCounter < GridView3.Rows.Count; rowCounter++)
            {
                // The cell count is taken from the first row and used for every row.
                for (cellCounter = 0; cellCounter < GridView3.Rows[0].Cells.Count; cellCounter++)
                {
                    if (cellCounter == 0)
                    {
                        GridView3.Rows[rowCounter].Cells[cellCounter].Width = new Unit(20, UnitType.Percentage);
                        GridView3.Rows[rowCounter].Cells[cellCounter].HorizontalAlign = HorizontalAlign.Left;
                        GridView3.Rows[rowCounter].Cells[cellCounter].Text = SpineCommon.GlobalFunctions.FormatDate(GridView3.Rows[rowCounter].Cells[cellCounter].Text, 6);
                    }


                    if (cellCounter == 1)
                    {
                        GridView3.Rows[rowCounter].Cells[cellCounter].Width = new Unit(20, UnitType.Percentage);
                        GridView3.Rows[rowCounter].Cells[cellCounter].HorizontalAlign = HorizontalAlign.Right;
                        // For example, a cell holding "250" becomes "250.00".
                        GridView3.Rows[rowCounter].Cells[cellCounter].Text = String.Format("{0:0.00}", Convert.ToSingle(GridView3.Rows[rowCounter].Cells[cellCounter].Text));
                        GridView3.HeaderRow.Cells[cellCounter].HorizontalAlign = HorizontalAlign.Right;
                    }

                   

                }

            }
           
            
           
            // Captions are set only when rows exist, and they need at least three header cells.
            GridView3.HeaderRow.Cells[0].Text = "Date";
            GridView3.HeaderRow.Cells[1].Text = "Amount(Rs.)";
            GridView3.HeaderRow.Cells[2].Text = "Narration";
            GridView3.HeaderRow.Cells[0].HorizontalAlign = HorizontalAlign.Left;
            GridView3.HeaderRow.Cells[2].HorizontalAlign = HorizontalAlign.Left;
        }
    }
    /// <summary>
    /// Loads the used amounts and vouchers for the clicked head over the chosen period, then
    /// rebinds the heads grid and runs a client script.
    /// </summary>
    protected void GridView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        string frMN;
        string toMN;
        string PayHead = "";
        string IncrementCode = "";
        string[] valDepArr;
        string[] separator = new string[] { " , ", " - " };

        // A period text of the form "Month , Year - Month , Year" splits into four parts: from
        // month name, from year, to month name, to year.
        valDepArr = drpPeriod.Text.Split(separator, StringSplitOptions.RemoveEmptyEntries);

        // The text is built as year followed by the value ReturnMonthID gives for the month name,
        // and is converted to a number only below.
        frMN = valDepArr[1] + General.ReturnMonthID (valDepArr[0]);
        toMN = valDepArr[3] + General.ReturnMonthID(valDepArr[2]);

        // A MgrDesk value that decodes to empty text means the current employee. Otherwise the
        // same query value is decoded again to get the employee number.
        if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
        {
            obj.EmpCode =  General.GetCurrentEmp();
        }
        else{
        obj.EmpCode = Convert.ToInt32(General.DecodeData (Convert.ToString(Request.QueryString["MgrDesk"] ?? "")));
        }
        
        obj.FromYear = Convert.ToInt32(frMN);
        obj.ToYear = Convert.ToInt32(toMN);
        // A GridView cell whose value was empty or null renders as "&nbsp;", so that text counts
        // as no value.
        if (GridView1.SelectedRow.Cells[gv1PaymentHead].Text != "&nbsp;")
        {
            PayHead = GridView1.SelectedRow.Cells[gv1PaymentHead].Text;
        }
        if (GridView1.SelectedRow.Cells[gv1Increment_colcode].Text != "&nbsp;")
        {
            IncrementCode = GridView1.SelectedRow.Cells[gv1Increment_colcode].Text;
        }
        // Without a head, neither query runs, and SqlDataSource2 and SqlDataSource3 keep whatever
        // they already had.
        if (PayHead != "")
        {
            obj.ReimUsed(PayHead, IncrementCode, ref SqlDataSource2);
        }

        // The first of the from month is built as month/01/year text and passed through FormatDate
        // with format 6 before conversion.
        obj.TransFromDate = Convert.ToDateTime(SpineCommon.GlobalFunctions.FormatDate(General.ReturnMonthID(valDepArr[0]) + "/01/" + valDepArr[1], 6));
        // The end of the range is the last date of the to month, so the whole final month is
        // included.
        obj.TransToDate = SpineCommon.GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(General.ReturnMonthID(valDepArr[2])), Convert.ToInt32(valDepArr[3]));

        if (PayHead != "")
        {
            obj.ReimVouchEntry(PayHead, ref SqlDataSource3);
        }

        // The heads' grid is bound again with the selection: its source gets its command here too.
        getReimData();
        // Registers a call to the page's client-side MyFunction. The fixed key lets it be
        // registered only once per request.
        ScriptManager.RegisterStartupScript(this.Page, this.GetType(), "CallMyFunction", "javascript:MyFunction(); ", true);
    }

    protected void GridView3_DataBound(object sender, EventArgs e)
    {
        // The caption appears only when voucher rows exist.
        if (GridView3.Rows.Count > 0)
        {
            lblVouch.Text = "Voucher Amount";
            lblVouch.Visible = true;
        }
        else
        {
            lblVouch.Text = "";
            lblVouch.Visible = false;
        }
    }
    protected void GridView2_DataBound(object sender, EventArgs e)
    {
        // The caption appears only when used-amount rows exist.
        if (GridView2.Rows.Count > 0)
        {
            lblUsedAmount.Text = "Reimbursement Used Amount";
            lblUsedAmount.Visible = true;

        }
        else
        {
            lblUsedAmount.Text = "";
            lblUsedAmount.Visible = false;
        }
    }
    /// <summary>
    /// Rebinds the heads for the new period and resets the DataSource of the two detail grids.
    /// </summary>
    protected void drpPeriod_SelectedIndexChanged(object sender, EventArgs e)
    {
        getReimData();
        GridView2.DataSource = null;
        GridView3.DataSource = null;
    }
    /// <summary>
    /// Fills drpPeriod with one text item per period row for the current or MgrDesk employee. The
    /// texts use the same separators that getReimData later splits on.
    /// </summary>
    void FillCombo()
    {
        string strdrp = "";
        try
        {
            DataSet ds;
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                ds = obj.GetReimPeriod(General.GetCurrentEmp());

            }
            else
            {
                ds = obj.GetReimPeriod(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
            
            }

            // The list is cleared first, so refilling never duplicates items.
            drpPeriod.Items.Clear();
            
            foreach(DataRow dr in ds.Tables[0].Rows)
                {
                    // Rows whose first value is 0 are skipped.
                    if (Convert.ToInt32(dr[0]) != 0)
                    {
                        // The first four characters are read as the year and the next two as the
                        // month number. For example, month "07" gives "July , " followed by the
                        // year. The second column is handled the same way after " - ".
                        strdrp = Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToInt32(Convert.ToString(dr[0]).Substring(4, 2)), false) + " , " + Convert.ToString(dr[0]).Substring(0, 4);
                        strdrp = strdrp + " - " + Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToInt32(Convert.ToString(dr[1]).Substring(4, 2)), false) + " , " + Convert.ToString(dr[1]).Substring(0, 4);

                        drpPeriod.Items.Add(strdrp);
                    }
                        
                }
               
           


            

        }
        catch (Exception ex)
        {
            // Any failure, such as a value shorter than six characters, shows the message. Items
            // added before the failure stay in the list.
            string strerr = ex.Message;
            lblErrMsg.Text = "* Something Went Wrong, Unable to display For Period(s), Please Contact administrator";
        }
    }

    void getReimData()
    {
        string frMN;
        string toMN;
        string[] valDepArr;
        string[] separator = new string[] { " , ", " - " };
        try
        {   
             // An empty selection, as when no periods were listed, binds nothing and raises no
             // message.
             if(drpPeriod.Text!="")
            {
            valDepArr = drpPeriod.Text.Split(separator, StringSplitOptions.RemoveEmptyEntries);
            frMN = valDepArr[1] + General.ReturnMonthID (valDepArr[0]);
            toMN = valDepArr[3] + General.ReturnMonthID (valDepArr[2]);

            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
              {
                obj.EmpCode = General.GetCurrentEmp();
              }
            else
            {
                obj.EmpCode = Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")));
            }

            
            obj.FromYear = Convert.ToInt32(frMN);
            obj.ToYear = Convert.ToInt32(toMN);
           
            // GetReimDetails receives SqlDataSource1 by reference, along with the employee and
            // period set above.
            obj.GetReimDetails(ref SqlDataSource1);
        }
        }
        catch (Exception ex)
        {
            string strerr = ex.Message;
            lblErrMsg.Text = "* Something Went Wrong, Unable to display For Period(s), Please Contact administrator";
        }
    }
    protected void btnRefresh_Click(object sender, EventArgs e)
    {
        getReimData();
        GridView2.DataSource = null;
        GridView3.DataSource = null;
    }

    /// <summary>
    /// Collapses the amount columns into one cell per row. Header and data cells are hidden in the
    /// same positions, so the columns stay aligned.
    /// </summary>
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[gv1View].Text = "View";
            e.Row.Cells[gv1PaymentHead].Text = "Payment Head";
            // The header cells hidden here match those hidden in data rows below. Hiding only one
            // side would shift captions against values.
            e.Row.Cells[gv1Col_Code].Visible   =false;
            e.Row.Cells[gv1OpBal].Text = "Amount";
            e.Row.Cells[gv1Yr_amt].Visible= false ;
            e.Row.Cells[gv1Used_amount].Visible  = false;
            e.Row.Cells[gv1Bal_amount].Visible  = false;
            e.Row.Cells[gv1Available_bal].Visible  = false;
            e.Row.Cells[gv1Exempted_Amt].Visible  = false;
            e.Row.Cells[gv1Increment_colcode].Visible  = false;
            e.Row.Cells[gv1AvailableAmt].Visible  = false;
                
        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            string opBal;
            string yrAmt;
            string usedAmount;
            string balAmount;
            string availableBal;
            string exemptedAmt;

            // Empty cells show "0.00". Others are shown with two decimals, for example "1500"
            // becomes "1500.00".
            opBal = e.Row.Cells[gv1OpBal].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1OpBal].Text));
            yrAmt = e.Row.Cells[gv1Yr_amt].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1Yr_amt].Text));
            usedAmount = e.Row.Cells[gv1Used_amount].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1Used_amount].Text));
            balAmount = e.Row.Cells[gv1Bal_amount].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1Bal_amount].Text));
            availableBal = e.Row.Cells[gv1Available_bal].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1Available_bal].Text));
            exemptedAmt = e.Row.Cells[gv1Exempted_Amt].Text == "&nbsp;" ? "0.00" : String.Format("{0:0.00}", Convert.ToDouble(e.Row.Cells[gv1Exempted_Amt].Text));

            e.Row.Cells[gv1PaymentHead].Attributes.Add("style", "white-space: pre-wrap;");
            // Six labelled lines are laid out as a small HTML table inside the Amount cell. The
            // values are inserted as text, so the cell renders the markup.
            string strCellText = "<table><tr><td>Opening Balance</td><td>:</td><td style='text-align:right'>" + opBal + "</td></tr><tr><td>Current Yr.</td><td>:</td><td style='text-align:right'>" + yrAmt + "</td></tr><tr><td>Already Paid</td><td>:</td><td style='text-align:right'>" + usedAmount + "</td></tr><tr><td>Balance</td><td>:</td><td style='text-align:right'>" + balAmount + "</td></tr><tr><td>Available For Claim</td><td>:</td><td style='text-align:right'>" + availableBal + "</td></tr><tr><td>Already Claimed (Exempt)</td><td>:</td><td style='text-align:right'>" + exemptedAmt + "</td></tr></table>";
            e.Row.Cells[gv1OpBal].Text = strCellText;

            e.Row.Cells[gv1Col_Code].Visible = false;
            e.Row.Cells[gv1Yr_amt].Visible = false;
            e.Row.Cells[gv1Used_amount].Visible = false;
            e.Row.Cells[gv1Bal_amount].Visible = false;
            e.Row.Cells[gv1Available_bal].Visible = false;
            e.Row.Cells[gv1Exempted_Amt].Visible = false;
            e.Row.Cells[gv1Increment_colcode].Visible = false;
            e.Row.Cells[gv1AvailableAmt].Visible = false;
          

        }
    }
    protected void GridView2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        // Rows with index -1, such as the header, get captions. Data rows have an index of 0 or
        // more.
        if (e.Row.RowIndex == -1)
        {
          for (int i = 0; i < e.Row.Cells.Count; i++)
            {

                
                // Columns are matched by their lowercased source name. A name not listed keeps its
                // caption and width.
                switch (e.Row.Cells[i].Text.ToLower())
                {
                    case "paidmonth":
                        e.Row.Cells[i].Text = "Month";
                        // The three widths are 76, 12 and 12, which add up to 100%.
                        e.Row.Cells[i].Width = new Unit(76, UnitType.Percentage);
                        break;
                    case "usedamt":
                        e.Row.Cells[i].Text = "Used Amt.";
                        e.Row.Cells[i].Width = new Unit(12, UnitType.Percentage);
                        break;
                    case "mnthlyinc":
                        e.Row.Cells[i].Text = "Monthly Inc.";
                        e.Row.Cells[i].Width = new Unit(12, UnitType.Percentage);
                        break;
                }
            }
        }
        else
        {
            if (e.Row.RowIndex > -1)
            {
                if (e.Row.Cells[1].Text == "&nbsp;")
                {
                    e.Row.Cells[1].Text = "0.00";
                }
                // Val reads the leading number of the text, so non-numeric text gives "0.00"
                // instead of an exception.
                e.Row.Cells[1].Text = String.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(e.Row.Cells[1].Text));
                e.Row.Cells[1].HorizontalAlign = HorizontalAlign.Right;
                // A third amount column is formatted only when the row has more than two cells.
                if (e.Row.Cells.Count > 2)
                {
                    if (e.Row.Cells[2].Text == "&nbsp;")
                    {
                        e.Row.Cells[2].Text = "0.00";
                    }
                    e.Row.Cells[2].Text = String.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(e.Row.Cells[2].Text));
                    e.Row.Cells[2].HorizontalAlign = HorizontalAlign.Right;
                }
            }
        }

    }
    /// <summary>
    /// Renames the voucher headers and formats each row's date and amount. The widths of 20, 20 and
    /// 60 add up to 100%.
    /// </summary>
    protected void GridView3_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowIndex == -1)
        {
            for (int i = 0; i < e.Row.Cells.Count; i++)
            {
                switch (e.Row.Cells[i].Text.ToLower())
                {
                    case "voucher_date":
                        e.Row.Cells[i].Text = "Date";
                        e.Row.Cells[i].Width = new Unit(20, UnitType.Percentage);
                        break;
                    case "claimed_amt":
                        e.Row.Cells[i].Text = "Amount";
                        e.Row.Cells[i].Width = new Unit(20, UnitType.Percentage);
                        break;
                    case "remark":
                        e.Row.Cells[i].Text = "Narration";
                        e.Row.Cells[i].Width = new Unit(60, UnitType.Percentage);
                        break;
                }
            }
        }
        else
        {
            if (e.Row.RowIndex > -1)
            {
                // An empty date is left as it is rather than passed to FormatDate.
                if (e.Row.Cells[0].Text != "&nbsp;")
                {
                    e.Row.Cells[0].Text = SpineCommon.GlobalFunctions.FormatDate(e.Row.Cells[0].Text, 6);
                }
                // The amount is shown with two decimals through Val and is left-aligned, unlike
                // the right-aligned amounts in GridView2.
                e.Row.Cells[1].Text = String.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(e.Row.Cells[1].Text));
                e.Row.Cells[1].HorizontalAlign = HorizontalAlign.Left;
            }
        }
    }
}
