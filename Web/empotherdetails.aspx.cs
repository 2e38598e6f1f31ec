/*
 * Shows one employee's organization, post and duration rows as an HTML table on a mobile-themed
 * page. On the first request, the page picks the employee code from the MgrDesk query value or the
 * current employee. It then has EmpPersonalDetail set up a SqlDataSource and runs its select. The
 * rows are written as markup into Literal1. Any exception is stored in GlobalFunctions and the
 * user is sent to the error page.
 */
using System;
using System.Data;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Web.Configuration;
using System.Data.SqlClient;

using SpineHREss;
using SpineCommon;

public partial class EmpOtherDetails : System.Web.UI.Page
{
    EmpPersonalDetail obj = null;
    SqlDataSource SqlDataSource1 = null;

    EmpInfo objEmpinfo;

    /// <summary>
    /// Themes can only be assigned during PreInit; setting Page.Theme in a later event throws.
    /// </summary>
    void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Data is loaded only on the first request, not on postbacks.
        if (!IsPostBack)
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

            // An empty decoded MgrDesk value means the page shows the signed-in employee;
            // otherwise the decoded value is parsed as the employee code and throws if it is not
            // an integer.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"]))=="")
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, Convert.ToString(General.GetCurrentEmp()));
            else
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToString(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"])))));

            // The source is passed by reference with its emp_code parameter already added, so the
            // parameter must exist before this call.
            obj.CallFill_Social(ref SqlDataSource1);

            // In the default DataSet mode, Select returns a DataView, which the cast depends on.
            DataView myview = (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);
            DataTable myTable = myview.ToTable();
            DataSet myds = new DataSet();
            myds.Tables.Add(myTable);


            StringBuilder sb = new StringBuilder();

            if (myds != null)
            {
                if (myds.Tables[0].Rows.Count > 0)
                {
                    int i;
                    //Header of Datatable
                    sb.Append(" <table class='table table-bordered'>");
                    sb.Append("<thead>");
                    // Every column gets a header, but the row loop below writes cells only for
                    // columns named organizations, post or duration, in any letter case.
                    for (i = 0; i < myds.Tables[0].Columns.Count; i++)
                    {
                        sb.Append("<th>");
                        sb.Append(myds.Tables[0].Columns[i].ColumnName);
                        sb.Append("</th>");
                    }
                    //End of Header 

                    sb.Append("</thead>");
                    sb.Append("<tbody>");


                    for (i = 0; i < myds.Tables[0].Rows.Count; i++)
                    {

                        //Rows of Datatable
                        sb.Append("<tr>");
                        int j;

                        for (j = 0; j < myds.Tables[0].Columns.Count; j++)
                        {
                            if (Convert.ToString(myds.Tables[0].Columns[j].ColumnName).ToLower() == "organizations")
                            {
                                sb.Append("<td>");
                                // Text values are HTML-encoded so markup stored in the data shows
                                // as plain text.
                                sb.Append(HttpUtility.HtmlEncode(myds.Tables[0].Rows[i]["Organizations"].ToString()));
                                sb.Append("</td>");

                            }
                            else if (Convert.ToString(myds.Tables[0].Columns[j].ColumnName).ToLower() == "post")
                            {
                                sb.Append("<td>");
                                sb.Append(HttpUtility.HtmlEncode(myds.Tables[0].Rows[i]["Post"].ToString()));
                                sb.Append("</td>");
                            }
                            else if (Convert.ToString(myds.Tables[0].Columns[j].ColumnName).ToLower() == "duration")
                            {
                                sb.Append("<td align='right'>");
                                // Val reads the leading number and yields 0 when there is none, so
                                // "3.14" renders as "3.1" and an empty value as "0.0".
                                sb.Append(String.Format("{0:0.0}", Microsoft.VisualBasic.Conversion.Val(Convert.ToString(myds.Tables[0].Rows[i]["Duration"]))));
                                sb.Append("</td>");
                            }
                        }
                        sb.Append("</tr>");
                    }

                    //End of Data rows 
                    sb.Append("</tbody>");
                    sb.Append("</table>");
                    Literal1.Text = sb.ToString();
                }
                else
                {
                    // With no rows, any earlier table is cleared and a message is shown instead.
                    Literal1.Text = "";
                    lblMsg.Text = "No details available";
                }

            }



        }
        catch (Exception ex)
        {
            // The exception is kept in a shared static field before the redirect.
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}
