/*
 * Lists the current employee's expense vouchers for one status filter and shows a detail panel for
 * a single chosen voucher. The filter comes from the encoded "rp" request value and is kept in
 * hdnReqestFilter, where every handler reads it to pick header text, amount columns and CSS
 * classes. Page_Load rebinds ListView1 on every request, hides the detail panel and reads the
 * currency-conversion setting into hdnIsShowCurrency. SqlDataSource1_Selected1 stores the total
 * row count, which ListView1_DataBound uses to hide the pager. Selecting a row loads that
 * voucher's lines into ListView2, copies the row's already formatted labels into the panel and
 * hides the list; ListView2's handlers then format amounts and converted amounts.
 */
using System;
using System.Data;
using System.Web.UI.WebControls;
using Microsoft.VisualBasic;
using SpineExpense;
using HRUserSetup;


public partial class Expense_ExpenseEmpList : System.Web.UI.Page
{
    /// <summary>
    /// Created anew in FillExpenseList and in the selection handler, so no instance carries state
    /// from one request to the next.
    /// </summary>
    ExpenseEntry objExpenseEntry = null;
    HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    /// <summary>
    /// Folder passed to General.GetDownloadURL when building links for voucher and payment-bill
    /// documents in ListView2.
    /// </summary>
    string Claim_ExpenseVouch = "/ExpenseVouch/";

    private void Page_PreInit(object sender, EventArgs e)
    {
        // Themes can only be assigned during PreInit; ASP.NET throws if Page.Theme is set any
        // later.
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {

        // Only a non-blank "rp" overwrites the filter; on postbacks without it, the hidden field
        // keeps the value posted back from the previous render.
        if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
        {
            hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
        }

        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("expense");

        lblTopHeader.Text = "Expense ";
        // "In Process" gets a fixed heading; any other filter text comes from the request, so it
        // is HTML-encoded before it is shown.
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
        {
            lblHeader.Text = "Recent Applications";
        }
        else
        {
            lblHeader.Text = Server.HtmlEncode(Convert.ToString(hdnReqestFilter.Value + " Applications"));
        }

        // Binding runs before the lblMsg check below because ListView1_DataBound is what sets
        // lblMsg when there are no rows.
        FillExpenseList();

        if (lblMsg.Text.Trim() != "")
        {
            lblMsg.Attributes.Add("class", "DisMsg");
        }
        // Hidden on every load; the selection event runs after Page_Load and shows the panel again
        // only when a voucher is picked.
        divExpenseDetails.Visible = false;

        // Read after the list is bound, but the flag is used only by ListView2 handlers, which run
        // during the later selection event.
        objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        objUserSetUp.getTESettings();
        hdnIsShowCurrency.Value = objUserSetUp.ShowCurrConvTE;
    }

    private void FillExpenseList()
    {
        try
        {
            objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
            // SqlDataSource1 is passed by reference so ExpenseEntry can set up the query for the
            // current employee and filter, and ListView1 then binds to it.
            objExpenseEntry.ExpenseMasterView(ref SqlDataSource1, General.GetCurrentEmp(), Convert.ToString(hdnReqestFilter.Value ?? ""), true, "", "", "", "");
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            // Failures are shown in lblErrMsg and the page still renders.
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // The ListView needs rebinding after a page change so the new page's items are loaded.
        FillExpenseList();
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        System.Web.UI.HtmlControls.HtmlControl divPager;

        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
        }
        else
        {
            // Conversion.Val gives 0 for an empty or non-numeric count, so the pager is also
            // hidden when no count was stored; with 5 rows it is hidden, with 6 it stays.
            if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                divPager = null;
                // The pager sits in the layout template, so it is looked up on the ListView rather
                // than on an item.
                divPager = (System.Web.UI.HtmlControls.HtmlControl)ListView1.FindControl("divPager");
                if ((divPager != null))
                {
                    divPager.Visible = false;
                }
            }
        }
    }


    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblExpFromDate = null;
        Label lblExpToDate = null;
        Label lblTotAppAmt = null;
        Label lblGroupName = null;
        Label lblVouchNo = null;
        Literal lblNarrration = null;
        HiddenField hdnTotApproveAmt = null;
        HiddenField hdnTotDissallowAmt = null;
        HiddenField hdnAppDate = null;
        System.Web.UI.HtmlControls.HtmlControl divBox;
        Label lblTravelId;
        Label lblTravelReqId;

        try
        {
            // DataItemIndex counts across the whole data source, so items 0, 2, 4… get the
            // alternate style.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divBox");
                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent ExpenseLstAlternateRow");
                }
            }

            lblVouchNo = (Label)e.Item.FindControl("lblVouchNo");
            hdnAppDate = (HiddenField)e.Item.FindControl("hdnAppDate");
            if (lblVouchNo != null && hdnAppDate != null)
            {

                if (Convert.ToString(hdnAppDate.Value ?? "").Trim() != string.Empty)
                {
                    // Shows the day on the first line and the short month with a two-digit year
                    // below it; unparseable text makes Convert.ToDateTime throw, and the catch
                    // leaves the rest of this item unformatted.
                    lblVouchNo.Text = Convert.ToDateTime(hdnAppDate.Value).ToString("dd ") + "<br/><span class='ExpMonthName'>" + Convert.ToDateTime(hdnAppDate.Value).ToString("MMM yy") + "</span>";
                }

            }

            lblExpFromDate = (Label)e.Item.FindControl("lblExpFromDate");
            lblExpToDate = (Label)e.Item.FindControl("lblExpToDate");
            if (lblExpFromDate != null)
            {
                if (lblExpFromDate.Text.Trim() != string.Empty)
                {
                    lblExpFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpFromDate.Text, 6);
                }
            }

            if (lblExpToDate != null)
            {
                if (lblExpToDate.Text.Trim() != string.Empty)
                {
                    lblExpToDate.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpToDate.Text, 6);
                }
            }

            lblTotAppAmt = (Label)e.Item.FindControl("lblTotAppAmt");
            hdnTotApproveAmt = (HiddenField)e.Item.FindControl("hdnTotApproveAmt");
            hdnTotDissallowAmt = (HiddenField)e.Item.FindControl("hdnTotDissallowAmt");
            if (lblTotAppAmt != null)
            {
                // With a row amount of 1200 and an approved total of 1000.5 this gives "Amount :
                // 1200.00 (1000.50)", the bracketed part styled as approved; Rejected shows the
                // disallowed total the same way.
                if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved")
                {
                    lblTotAppAmt.Text = "Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotAppAmt.Text));
                    lblTotAppAmt.Text = lblTotAppAmt.Text + " (<span class='ExpenseLstApproveAmt'>" + string.Format("{0:0.00}", Conversion.Val(hdnTotApproveAmt.Value)) + "</span>)";
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected")
                {
                    lblTotAppAmt.Text = "Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotAppAmt.Text));
                    lblTotAppAmt.Text = lblTotAppAmt.Text + " (<span class='ExpenseLstRejectedAmt'>" + string.Format("{0:0.00}", Conversion.Val(hdnTotDissallowAmt.Value)) + "</span>)";
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed")
                {
                    // Lapsed and every other filter show only the plain claimed amount.
                    lblTotAppAmt.Text = "Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotAppAmt.Text));
                }
                else
                {
                    lblTotAppAmt.Text = "Amount : " + string.Format("{0:0.00}", Conversion.Val(lblTotAppAmt.Text));
                }
            }

            lblGroupName = (Label)e.Item.FindControl("lblGroupName");
            if (lblGroupName != null)
            {
                // Blank values are left as-is so no bare "Project : " caption appears; the travel
                // and narration fields below follow the same rule.
                if (lblGroupName.Text.Trim() != "")
                {
                    lblGroupName.Text = "Project : " + Convert.ToString(lblGroupName.Text);
                }
            }

            lblTravelId = (Label)e.Item.FindControl("lblTravelReq");
            lblTravelReqId = (Label)e.Item.FindControl("lblTravelReqid");
            if (lblTravelId != null)
            {
                if (lblTravelId.Text.Trim() != "")
                {
                    // Joins the two travel-request labels with " - " behind one caption.
                    lblTravelId.Text = "Travel Req : " + Convert.ToString(lblTravelId.Text) + " - " + Convert.ToString(lblTravelReqId.Text);
                }
            }

            lblNarrration = (Literal)e.Item.FindControl("lblNarrration");
            if (lblNarrration != null)
            {
                if (lblNarrration.Text.Trim() != "")
                {
                    lblNarrration.Text = "Narration : " + Convert.ToString(lblNarrration.Text);
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }


    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows from the select is the full row count, not just the current page, and it is
        // stored before ListView1_DataBound reads it.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            DataTable dt = null;
            HiddenField hdnEmp_code = null;
            HiddenField hdnVouchNo = null;
            objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));

            // The items come from the rebinding in Page_Load, so SelectedIndex points into the
            // current page's rows.
            hdnEmp_code = (HiddenField)ListView1.Items[ListView1.SelectedIndex].FindControl("hdnEmp_code");
            hdnVouchNo = (HiddenField)ListView1.Items[ListView1.SelectedIndex].FindControl("hdnVouchNo");
            if (!(hdnEmp_code == null || hdnVouchNo == null))
            {
                objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));
                dt = objExpenseEntry.ExpenseEntryDetails(Convert.ToInt32(hdnVouchNo.Value), 2);
                ListView2.DataSource = dt;
                ListView2.DataBind();
                divExpenseDetails.Visible = true;
                SetStyletodivExpenseDetails();
                lblVouchNoD.Text = "Voucher No. : " + Convert.ToString(hdnVouchNo.Value);
                // These labels were already reformatted in ListView1_ItemDataBound, so the panel
                // reuses the display text, amount markup included.
                lblExpFromDateD.Text = "From date : </br>" + ((Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpFromDate")).Text;
                lblExpToDateD.Text = "To date : </br>" + ((Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblExpToDate")).Text;
                lblTotAppAmtD.Text = ((Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblTotAppAmt")).Text;
                lblGroupNameD.Text = ((Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblGroupName")).Text;
                lblNarrrationD.Text = ((Literal)ListView1.Items[ListView1.SelectedIndex].FindControl("lblNarrration")).Text;
                lblToD.Text = "&nbsp;&nbsp;To&nbsp;&nbsp;";

                lblTravelReq.Text = ((Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblTravelReq")).Text;

                // Travel type and city are taken from the first detail row only; an empty table
                // makes Rows[0] throw, which the catch reports.
                lblTravelTypeID.Text = Convert.ToString(dt.Rows[0]["TravelTypeID"]);
                // Conversion.Val turns non-numeric text into 0 before the integer conversion, so
                // the lookup receives 0 and does not throw here.
                objExpenseEntry.GetTravelTypeMasterDetails(Convert.ToInt32(Conversion.Val(lblTravelTypeID.Text)));
                lblTravelType.Text = objExpenseEntry.TravelType;
                lblCityID.Text = Convert.ToString(dt.Rows[0]["CityID"]);
                objExpenseEntry.GetExpenseCityMasterDetails(Convert.ToInt32(Conversion.Val(lblCityID.Text)));
                lblCity.Text = objExpenseEntry.ExpenseCityName;

                // Hiding the list leaves the detail panel as the only visible content.
                ListView1.Visible = false;

            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView2_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblExpenseDt = null;
        Label lblClaimedAmt = null;
        Label lblConvClaimedAmt = null;
        Label lblApproveAmt = null;
        Label lblConvApproveAmt = null;
        Label lblDisApproveAmt = null;
        Label lblConvDisApproveAmt = null;
        System.Web.UI.HtmlControls.HtmlControl divClaimedAmt;
        System.Web.UI.HtmlControls.HtmlControl divApproveAmt;
        System.Web.UI.HtmlControls.HtmlControl divDisApproveAmt;
        HyperLink lnkVouchDoc = null;
        HyperLink lnkPayBillDoc = null;

        try
        {

            lblExpenseDt = (Label)e.Item.FindControl("lblExpenseDt");
            if (lblExpenseDt != null)
            {
                if (lblExpenseDt.Text.Trim() != string.Empty)
                {
                    lblExpenseDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblExpenseDt.Text, 6);
                }
            }

            lblClaimedAmt = (Label)e.Item.FindControl("lblClaimedAmt");
            if (lblClaimedAmt != null)
            {
                // Amounts are rounded to two decimals first, so FillConvertedAmount multiplies the
                // formatted values.
                lblClaimedAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblClaimedAmt.Text));
            }

            lblApproveAmt = (Label)e.Item.FindControl("lblApproveAmt");
            if (lblApproveAmt.Text != null)
            {
                lblApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblApproveAmt.Text));
            }

            lblDisApproveAmt = (Label)e.Item.FindControl("lblDisApproveAmt");
            if (lblDisApproveAmt != null)
            {
                lblDisApproveAmt.Text = string.Format("{0:0.00}", Conversion.Val(lblDisApproveAmt.Text));

            }

            lblConvClaimedAmt = (Label)e.Item.FindControl("lblConvClaimedAmt");
            // Each converted label is given its matching amount label; FillConvertedAmount
            // multiplies the two values and writes the product into the converted label.
            FillConvertedAmount(lblClaimedAmt, lblConvClaimedAmt);

            lblConvApproveAmt = (Label)e.Item.FindControl("lblConvApproveAmt");
            FillConvertedAmount(lblApproveAmt, lblConvApproveAmt);

            lblConvDisApproveAmt = (Label)e.Item.FindControl("lblConvDisApproveAmt");
            FillConvertedAmount(lblDisApproveAmt, lblConvDisApproveAmt);

            divClaimedAmt = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divClaimedAmt");
            divApproveAmt = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divApproveAmt");
            divDisApproveAmt = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divDisApproveAmt");
            // All three amount blocks must be present; approve and disallow are hidden first, and
            // then at most one block is shown, chosen by the filter.
            if (divClaimedAmt != null && divApproveAmt != null && divDisApproveAmt != null)
            {
                divApproveAmt.Visible = false;
                divDisApproveAmt.Visible = false;
                if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
                {
                    divClaimedAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved")
                {
                    divApproveAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected")
                {
                    divDisApproveAmt.Visible = true;
                }
                else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed")
                {
                    divClaimedAmt.Visible = true;
                }
            }
            lnkVouchDoc = (HyperLink)e.Item.FindControl("lnkVouchDoc");
            // The link text holds the stored document name; a non-empty name becomes a download
            // URL under the voucher folder, opened in a new window, with a fixed caption.
            if (lnkVouchDoc.Text != "")
            {
                lnkVouchDoc.Target = "_blank";
                lnkVouchDoc.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, lnkVouchDoc.Text, "", "~/", true);
                lnkVouchDoc.Text = "View Document";
            }


            lnkPayBillDoc = (HyperLink)e.Item.FindControl("lnkPayBillDoc");
            // The payment bill follows the same rule as the voucher document.
            if (lnkPayBillDoc.Text != "")
            {
                lnkPayBillDoc.Target = "_blank";
                lnkPayBillDoc.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, lnkPayBillDoc.Text, "", "~/", true);
                lnkPayBillDoc.Text = "View Payment Bill";
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView2_DataBound(object sender, EventArgs e)
    {
        try
        {
            System.Web.UI.HtmlControls.HtmlControl divHeadClaimedAmt;
            System.Web.UI.HtmlControls.HtmlControl divHeadApproveAmt;
            Label lblClaimedAmtHeader;
            Label lblApproveAmt;

            // Headers live in the layout template, so they are looked up on ListView2 only when
            // there are rows; otherwise a message is shown.
            if (ListView2.Items.Count > 0)
            {
                divHeadClaimedAmt = null;
                divHeadApproveAmt = null;
                lblClaimedAmtHeader = null;
                lblApproveAmt = null;

                divHeadClaimedAmt = (System.Web.UI.HtmlControls.HtmlControl)ListView2.FindControl("divHeadClaimedAmt");
                divHeadApproveAmt = (System.Web.UI.HtmlControls.HtmlControl)ListView2.FindControl("divHeadApproveAmt");
                lblClaimedAmtHeader = (Label)ListView2.FindControl("lblClaimedAmtHeader");
                lblApproveAmt = (Label)ListView2.FindControl("lblApprovedAmtHeader");

                // The caption mentions the converted amount only when conversion is switched on,
                // matching the item cells.
                if (hdnIsShowCurrency.Value == "Y")
                {
                    lblClaimedAmtHeader.Text = "Claimed Amt/<br/>Conv.Claimed Amt";
                }

                if (divHeadClaimedAmt != null && divHeadApproveAmt != null)
                {
                    if (lblApproveAmt != null)
                    {
                        // The second amount column is labelled for Approved or Rejected and hidden
                        // for any other filter, matching the per-item amount blocks.
                        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved")
                        {
                            lblApproveAmt.Text = "Approved Amount";
                        }
                        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected")
                        {
                            lblApproveAmt.Text = "Rejected Amount";
                        }
                        else
                        {
                            divHeadApproveAmt.Visible = false;
                        }
                    }

                }

            }
            else
            {
                lblMsg.Text = "Data not found";
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }

    }

    private void SetStyletodivExpenseDetails()
    {
        // Each known filter adds its own status class next to the base class; any other value
        // leaves the panel's class attribute untouched.
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsInprocess");            
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsApproved"); 
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsRejected"); 
        }
        else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed")
        {
            divExpenseDetails.Attributes.Add("class", "ExpenseDetails ExpenseDetailsLapsed");            
        }
    }

    /// <summary>
    /// Multiplies the amount in the first label by the value held in the second and writes the
    /// product into the second, to two decimals.
    /// </summary>
    private void FillConvertedAmount(Label lblClaimedAmt, Label lblAmount)
    {
        double convertedAmount = 0;

        // Conversion runs only when the setting is "Y", the target label exists and its text is
        // not exactly "1"; for example 100.00 with 82.5 gives 8250.00.
        if (hdnIsShowCurrency.Value == "Y" && lblAmount != null && lblAmount.Text != "1")
        {
            convertedAmount = Conversion.Val(lblClaimedAmt.Text) * Conversion.Val(lblAmount.Text);
            lblAmount.Text = string.Format("{0:0.00}", Conversion.Val(convertedAmount));
        }
        else
        {
            // In every other case the converted label is hidden, so a value of "1" never shows a
            // copy of the original amount.
            lblAmount.Visible = false;
        }
    }
    




}
