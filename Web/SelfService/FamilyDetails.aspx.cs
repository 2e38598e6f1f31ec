/*
 * Builds an HTML table of one employee's family members and writes it into Literal1 on the first
 * load of the page. Page_Load sets the back link and calls CallFill. CallFill takes the employee
 * code either from General.GetCurrentEmp or from the decoded MgrDesk query value, and lets
 * obj.CallFill_Family configure SqlDataSource1. It then runs the select and keeps only the name,
 * relation and aadarno columns. An empty result shows a message instead, and any exception sends
 * the user to the error page.
 */
using System;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public class FamilyDetails : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblMsg;
    /// <summary>
    /// Created afresh on each CallFill call and null until then.
    /// </summary>
    SpineHREss.EmpPersonalDetail obj = null;
    SpineHREss.EmpInfo objPer = null;
    SqlDataSource SqlDataSource1 = null;
    void Page_PreInit(Object sender, EventArgs e)
    {
        // ASP.NET accepts a Page.Theme assignment only during PreInit; setting it later throws.
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        // Runs only on the initial request, so postbacks do not query or rebuild the table.
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/EmpProf.aspx";
            CallFill();
        }
    }
    protected void CallFill()
    {
        try
        {
            obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(Session["Provider"]));
            SqlDataSource1 = new SqlDataSource();
            // A missing MgrDesk parameter becomes an empty string here. When DecodeMgrDesk returns
            // empty, the signed-in employee's code is used; otherwise the code comes from
            // DecodeData of the same value.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, Convert.ToString(General.GetCurrentEmp()));
            }
            else
            {
                // Convert.ToInt32 throws on a non-numeric decoded value, and the catch turns that
                // into a redirect. Unlike the branch above, this Add overload sets no TypeCode.
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToString(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")))));
            }
            // Passed by ref so CallFill_Family can set up the select on this data source before
            // Select runs on the next line.
            obj.CallFill_Family(ref SqlDataSource1);
            System.Data.DataView dv = (System.Data.DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);
            System.Data.DataTable dt = dv.ToTable();
            System.Data.DataSet row = new System.Data.DataSet();
            row.Tables.Add(dt);
            StringBuilder strTable = new StringBuilder();
            if (row != null)
            {
                if (row.Tables[0].Rows.Count > 0)
                {
                    strTable.Append(" <table class='table table-bordered'>");
                    strTable.Append("<thead>");
                    // Header cells follow column order under the same name tests as the body loop,
                    // so each th lines up with its td, and any other column is skipped in both.
                    // Names are compared lowercased, so a column named "RELATION" matches and is
                    // shown as "RELATION".
                    for (var i = 0; i < row.Tables[0].Columns.Count; i++)
                    {
                        if ((Convert.ToString(row.Tables[0].Columns[i].ColumnName ?? "").ToLower() == "name") || (Convert.ToString(row.Tables[0].Columns[i].ColumnName ?? "").ToLower() == "relation"))
                        {
                            strTable.Append("<th>");
                            strTable.Append(row.Tables[0].Columns[i].ColumnName);
                            strTable.Append("</th>");
                        }
                        else if (Convert.ToString(row.Tables[0].Columns[i].ColumnName ?? "").ToLower() == "aadarno")
                        {
                            strTable.Append("<th>");
                            strTable.Append("Aadhaar No.");
                            strTable.Append("</th>");
                        }
                    }
                    strTable.Append("</thead>");
                    strTable.Append("<tbody>");
                    for (var i = 0; i < row.Tables[0].Rows.Count; i++)
                    {
                        strTable.Append("<tr>");
                        for (var j = 0; j < row.Tables[0].Columns.Count; j++)
                        {
                            if (Convert.ToString(row.Tables[0].Columns[j].ColumnName ?? "").ToLower() == "name")
                            {
                                strTable.Append("<td>");
                                // Values are HTML-encoded because the table is written as raw
                                // markup into the Literal.
                                strTable.Append(HttpUtility.HtmlEncode(Convert.ToString(row.Tables[0].Rows[i]["Name"])));
                                strTable.Append("</td>");
                            }
                            else if (Convert.ToString(row.Tables[0].Columns[j].ColumnName ?? "").ToLower() == "relation")
                            {
                                strTable.Append("<td>");
                                strTable.Append(HttpUtility.HtmlEncode(Convert.ToString(row.Tables[0].Rows[i]["Relation"])));
                                strTable.Append("</td>");
                            }
                            else if (Convert.ToString(row.Tables[0].Columns[j].ColumnName ?? "").ToLower() == "aadarno")
                            {
                                strTable.Append("<td>");
                                // The stored aadarno value goes through dCodePwd with the constant
                                // 27 before it is encoded.
                                strTable.Append(HttpUtility.HtmlEncode(SpineCommon.GlobalFunctions.dCodePwd(Convert.ToString(row.Tables[0].Rows[i]["Aadarno"]), 27)));
                                strTable.Append("</td>");
                            }
                        }
                        strTable.Append("</tr>");
                    }
                    strTable.Append("</tbody>");
                    strTable.Append("</table>");
                    Literal1.Text = strTable.ToString();
                }
                else
                {
                    // Clears any earlier table markup so only the message shows.
                    Literal1.Text = "";
                    lblMsg.Text = "No details available";
                }
            }
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}
