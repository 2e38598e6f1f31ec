/*
 * Renders the skill list of one employee as an HTML table on a page that uses the mobile theme. On
 * the first request, Page_Load sets the back link and calls CallFill. CallFill picks the employee
 * code, either the current employee or one decoded from the MgrDesk query value. It hands the data
 * source to EmpPersonalDetail, which sets up the query, then writes the rows as markup into
 * Literal1. Any exception is stored in GlobalFunctions.gException and the user is redirected to
 * the error page.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using SpineHREss;
using System.Text;
using System.Net.Mail;
using Microsoft.VisualBasic;
using SpineCommon;

public partial class skillsInfo : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
   
    private SpineHREss.EmpInfo objEmpinfo;
    /// <summary>
    /// Both fields are replaced on every CallFill run, so they keep no state between requests.
    /// </summary>
    EmpPersonalDetail obj = null;
    System.Web.UI.WebControls.SqlDataSource SqlDataSource1 = null;

    private void Page_PreInit(Object sender, EventArgs e)
    {
        // The theme can only be set in PreInit, before the controls are built.
        this.Page.Theme = General.MobileTheme; 
    }
    protected void Page_Load(object sender, EventArgs e)
    {

        // On postbacks the table is not rebuilt. Literal1 keeps its text only through view state.
        if (!(IsPostBack))
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
        }
    }
    private void CallFill()
    {

        try
        {
            obj = new EmpPersonalDetail(Convert.ToString(Session["Provider"]));
            SqlDataSource1 = new SqlDataSource();
            // A missing MgrDesk value becomes an empty string. If it decodes to empty, the current
            // employee's code is used. Otherwise the decoded value must parse as an Int32, or the
            // FormatException goes to the catch block.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, Convert.ToString(General.GetCurrentEmp()));
            else
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToString(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")))));
            // The data source is passed by reference so CallFill_SkillDetails can fill in its
            // select query and connection.
            obj.CallFill_SkillDetails(ref SqlDataSource1);
            // The cast assumes the data source returns a DataView, which is what DataSet mode
            // gives.
            DataView dd = (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);

            DataTable dtDirect = dd.ToTable();


            DataSet ds1 = new DataSet();

            ds1.Tables.Add(dtDirect);
            StringBuilder sb1 = new StringBuilder();

            if (ds1 != null)
            {
                if (ds1.Tables[0].Rows.Count > 0)
                {
                    sb1.Append(" <table class='table table-bordered'>");

                    sb1.Append("<thead>");

                    // Every column gets a header. Only columns named skill, experience or
                    // competency (matched without regard to case) get a cell in each row.
                    for (int i = 0; i < ds1.Tables[0].Columns.Count; i++)
                    {
                        sb1.Append("<th>");
                        sb1.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Columns[i].ColumnName));
                        sb1.Append("</th>");

                    }

                    sb1.Append("</thead>");

                    sb1.Append("<tbody>");

                    for (int j = 0; j < ds1.Tables[0].Rows.Count; j++)
                    {

                        sb1.Append("<tr>");

                        for (int h = 0; h < ds1.Tables[0].Columns.Count; h++)
                        {

                            if (Convert.ToString(ds1.Tables[0].Columns[h].ColumnName ?? "").ToLower() == "skill")
                            {
                                sb1.Append("<td>");
                                sb1.Append(HttpUtility.HtmlEncode(ds1.Tables[0].Rows[j]["Skill"].ToString()));
                                sb1.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[h].ColumnName ?? "").ToLower() == "experience")
                            {
                                sb1.Append("<td align='right'>");
                                // Conversion.Val reads the leading number and ignores what
                                // follows. For example, "3.5" gives "3.50", "2 yrs" gives "2.00",
                                // and text with no number gives "0.00".
                                sb1.Append(String.Format("{0:0.00}", Conversion.Val(Convert.ToString(ds1.Tables[0].Rows[j]["Experience"]))));
                                sb1.Append("</td>");
                            }
                            else if (Convert.ToString(ds1.Tables[0].Columns[h].ColumnName ?? "").ToLower() == "competency")
                            {
                                sb1.Append("<td>");
                                // Each single-letter code maps to a label. Any other code, or an
                                // empty value, leaves the cell empty.
                                if (ds1.Tables[0].Rows[j]["Competency"].ToString() == "E")
                                {
                                    sb1.Append("Excellent");
                                }
                                else if (ds1.Tables[0].Rows[j]["Competency"].ToString() == "V")
                                {
                                    sb1.Append("Very Good");
                                }
                                else if (ds1.Tables[0].Rows[j]["Competency"].ToString() == "G")
                                {
                                    sb1.Append("Good");
                                }
                                else if (ds1.Tables[0].Rows[j]["Competency"].ToString() == "B")
                                {
                                    sb1.Append("Basic");
                                }
                                else if (ds1.Tables[0].Rows[j]["Competency"].ToString() == "P")
                                {
                                    sb1.Append("Poor");
                                }
                                sb1.Append("</td>");

                            }

                        }
                        sb1.Append("</tr>");

                    }

                    sb1.Append("</tbody>");
                    sb1.Append("</table>");

                    Literal1.Text = sb1.ToString();

                }
                else
                {
                    // With no rows, the old markup is cleared and a message is shown instead.
                    Literal1.Text = "";
                    lblMsg.Text = "No details available";
                }
            }
        }
        catch (Exception e)
        {
            GlobalFunctions.gException = e;
            // This redirect ends the response. The exception object is kept in
            // GlobalFunctions.gException for the error page to read.
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
   
}
