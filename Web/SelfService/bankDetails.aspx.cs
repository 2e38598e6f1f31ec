/*
 * Shows an employee's bank details as an HTML table on a mobile self-service page. On the first
 * request, the page works out which employee to show: the signed-in employee, or the one whose
 * code arrives in the MgrDesk query value. It puts that code into a SqlDataSource, has
 * EmpPersonalDetail prepare the data source, runs the select and writes the rows into Literal1.
 * The header has a cell for every returned column, but body cells are written only for five known
 * column names. An empty result shows a message instead, and any exception sends the user to an
 * error page.
 */
using System;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;

public class bankDetails : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblMsg;

    //object reference of the class created in dbobjects
    SpineHREss.EmpPersonalDetail obj = null;
    /// <summary>
    /// Created fresh on each CallFill run, so no query state carries over between calls.
    /// </summary>
    SqlDataSource SqlDataSource1 = null;
    SpineHREss.EmpInfo objEmpinfo;

    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET accepts a Page.Theme assignment only during PreInit or earlier, which is why the
        // theme is set here and not in Page_Load.
        Page.Theme = General.MobileTheme;
    }
    /// <summary>
    /// page load event.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            // If AppBaseUrl is missing from the session, Convert.ToString yields an empty string,
            // so the link becomes "/EmpProf.aspx".
            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/EmpProf.aspx";

            CallFill();

        }
    }

    private void CallFill()
    {
        try
        {

            SqlDataSource1 = new SqlDataSource();
            obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(Session["Provider"]));
            // The ?? "" guards against a missing MgrDesk value, because Convert.ToString on a null
            // string returns null. An empty decoded result means the employee is viewing their own
            // details.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"]) ?? "") == "")
            {
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, General.GetCurrentEmp().ToString());
            }
            else
            {
                // The decoded MgrDesk value must parse as an integer; anything else throws, which
                // the catch below turns into the error-page redirect.
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"]) ?? "")).ToString());
            }

            // The employee-code parameter is added before this call, so it is already on the data
            // source when it is handed over by reference.
            obj.CallFill_BankDetail(ref SqlDataSource1);

            // The cast holds because a SqlDataSource in its default DataSet mode returns a
            // DataView from Select.
            DataView dvw = (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);

            DataTable dt1 = dvw.ToTable();

            DataSet ds1 = new DataSet();
            ds1.Tables.Add(dt1);

            StringBuilder strB = new StringBuilder();

            if (ds1 != null)
            {
                if (ds1.Tables[0].Rows.Count > 0)
                {
                    strB.Append(" <table class='table table-bordered'>");
                    strB.Append("<thead>");
                    for (int i = 0; i < ds1.Tables[0].Columns.Count; i++)
                    {
                        strB.Append("<th>");
                        // Column names are matched case-insensitively by lower-casing. "ifsccode"
                        // gets a fixed label, while other names only swap underscores for spaces,
                        // so "Account_No" becomes "Account No".
                        if (Convert.ToString(ds1.Tables[0].Columns[i].ColumnName ?? "").ToLower() == "ifsccode")
                        {
                            strB.Append("IFSC Code");
                        }
                        else
                        {
                            strB.Append(Convert.ToString(ds1.Tables[0].Columns[i].ColumnName ?? "").Replace("_", " "));
                        }
                        strB.Append("</th>");
                    }
                    strB.Append("</thead>");
                    strB.Append("<tbody>");
                    for (int p = 0; p < ds1.Tables[0].Rows.Count; p++)
                    {
                        strB.Append("<tr>");
                        for (int q = 0; q < ds1.Tables[0].Columns.Count; q++)
                        {
                            // Each column is tested against five known names, and only a matching
                            // column adds a cell. Every value is HTML-encoded before it goes into
                            // the markup.
                            if (Convert.ToString(ds1.Tables[0].Columns[q].ColumnName ?? "").ToLower() == "bank_name")
                            {
                                strB.Append("<td>");
                                strB.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[p]["Bank_Name"].ToString()));
                                strB.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[q].ColumnName ?? "").ToLower() == "account_type")
                            {
                                strB.Append("<td>");
                                strB.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[p]["Account_Type"].ToString()));
                                strB.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[q].ColumnName ?? "").ToLower() == "account_no")
                            {
                                strB.Append("<td>");
                                strB.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[p]["Account_No"].ToString()));
                                strB.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[q].ColumnName ?? "").ToLower() == "branch_name")
                            {
                                strB.Append("<td>");
                                strB.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[p]["Branch_Name"].ToString()));
                                strB.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[q].ColumnName ?? "").ToLower() == "ifsccode")
                            {
                                strB.Append("<td>");
                                strB.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[p]["IFSCCode"].ToString()));
                                strB.Append("</td>");
                            }
                        }
                        strB.Append("</tr>");
                    }
                    strB.Append("</tbody>");
                    strB.Append("</table>");
                    Literal1.Text = strB.ToString();
                }
                else
                {
                    // Clears any earlier table so only the message is shown.
                    Literal1.Text = "";
                    lblMsg.Text = "No details available";
                }
            }
        }
        catch (Exception ex)
        {
            // The exception is stored in a static field on GlobalFunctions before the redirect to
            // the error page.
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}
