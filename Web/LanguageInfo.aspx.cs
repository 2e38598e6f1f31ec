/*
 * Shows one employee's language records as an HTML table on a page that uses the mobile theme. On
 * the first load it picks an employee code, either the current employee's or one decoded from the
 * MgrDesk query string. It adds that code as a parameter to a SqlDataSource that EmpPersonalDetail
 * prepares, runs the select and writes the table markup into Literal1. Single-letter fluency and
 * competency codes become words, and an empty result shows a message instead. Any exception inside
 * CallFill is stored in GlobalFunctions.gException, and the page then redirects to the error page.
 */
using System;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using SpineHREss;
using System.Web.SessionState;

public partial class LanguageInfo : System.Web.UI.Page, IRequiresSessionState
{
    #region VariableDeclaration
    /// <summary>
    /// Both fields are created fresh inside CallFill, and each request gets a new page instance, so
    /// nothing in them carries over between requests.
    /// </summary>
    EmpPersonalDetail obj = null;
    SqlDataSource SqlDataSource1 = null;
    #endregion
    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)this.Context.Profile; }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)this.Context.ApplicationInstance;
        }
    }

    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET only accepts a change to Page.Theme during PreInit and throws if it is set later
        // in the life cycle.
        this.Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        // The query runs only on the first request, so postbacks don't reload the data.
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            // If the AppBaseUrl session value is missing, the null concatenates as an empty string
            // and the link becomes "/EmpProf.aspx".
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
        }
    }

    void CallFill()
    {
        try
        {
            obj = new EmpPersonalDetail(Convert.ToString(HttpContext.Current.Session["Provider"]));
            SqlDataSource1 = new SqlDataSource();
            // An empty decoded MgrDesk value means the page shows the current employee; any other
            // value selects the employee whose code is decoded from it.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"])) == "")
            {
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, Convert.ToString(General.GetCurrentEmp()));
            }
            else
            {
                // Convert.ToInt32 throws if the decoded value isn't numeric, and the catch below
                // then redirects to the error page.
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToString(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"])))));
            }
            // The data source is passed by ref and already carries @emp_code, and the select below
            // runs with whatever this call configures on it.
            obj.CallFill_LangDetails(ref SqlDataSource1);
            // The cast depends on the data source being in its default DataSet mode, where Select
            // returns a DataView.
            DataView dv = (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);
            DataTable dt = dv.ToTable();
            DataSet myDS = new DataSet();
            myDS.Tables.Add(dt);

            StringBuilder sb = new StringBuilder();

            #region "Implementing datasource"
            if (myDS != null)
            {
                if (myDS.Tables[0].Rows.Count > 0)
                {

                    #region "Header Text"

                    sb.Append(" <table class='table table-bordered'>");
                    sb.Append("<thead>");
                    // Every column in the result gets a header cell, labelled with its raw column
                    // name.
                    for (int colIndex = 0; colIndex < myDS.Tables[0].Columns.Count; colIndex++)
                    {
                        sb.Append("<th>");
                        sb.Append(myDS.Tables[0].Columns[colIndex].ColumnName);
                        sb.Append("</th>");
                    }
                    sb.Append("</thead>");
                    #endregion

                    #region "Row values"	

                    sb.Append("<tbody>");
                    for (int rowIndex = 0; rowIndex < myDS.Tables[0].Rows.Count; rowIndex++)
                    {
                        sb.Append("<tr>");
                        for (int colIndex = 0; colIndex < myDS.Tables[0].Columns.Count; colIndex++)
                        {
                            // Columns are matched by lower-cased name, so "LANGUAGES" and
                            // "Languages" both select this branch.
                            if (Convert.ToString(myDS.Tables[0].Columns[colIndex].ColumnName).ToLower() == "languages")
                            {
                                sb.Append("<td>");
                                // HtmlEncode turns characters such as < in a language name into
                                // text, so they can't become markup.
                                sb.Append(HttpUtility.HtmlEncode(myDS.Tables[0].Rows[rowIndex]["Languages"].ToString()));
                                sb.Append("</td>");
                            }
                            else if (Convert.ToString(myDS.Tables[0].Columns[colIndex].ColumnName).ToLower() == "fluency")
                            {
                                sb.Append("<td>");
                                // A value of "R", "W" or "S" becomes a word, so "W" prints
                                // "Write". Any other value, including a lowercase "w" or a DBNull,
                                // which prints as "", leaves the cell empty.
                                if (myDS.Tables[0].Rows[rowIndex]["Fluency"].ToString() == "R")
                                {
                                    sb.Append("Read");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Fluency"].ToString() == "W")
                                {
                                    sb.Append("Write");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Fluency"].ToString() == "S")
                                {
                                    sb.Append("Speak");
                                }
                                sb.Append("</td>");
                            }
                            else if (Convert.ToString(myDS.Tables[0].Columns[colIndex].ColumnName).ToLower() == "competency")
                            {
                                sb.Append("<td>");
                                // The same mapping applies here: "V" prints "Very Good", and an
                                // unknown code gives an empty cell.
                                if (myDS.Tables[0].Rows[rowIndex]["Competency"].ToString() == "E")
                                {
                                    sb.Append("Excellent");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Competency"].ToString() == "V")
                                {
                                    sb.Append("Very Good");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Competency"].ToString() == "G")
                                {
                                    sb.Append("Good");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Competency"].ToString() == "B")
                                {
                                    sb.Append("Basic");
                                }
                                else if (myDS.Tables[0].Rows[rowIndex]["Competency"].ToString() == "P")
                                {
                                    sb.Append("Poor");
                                }
                                sb.Append("</td>");
                            }
                        }
                        sb.Append("</tr>");
                    }
                    sb.Append("</tbody>");
                    #endregion

                    sb.Append("</table>");
                    // A Literal writes its Text without encoding, so the built string renders as a
                    // table.
                    Literal1.Text = sb.ToString();
                }
                else
                {
                    // This clears any earlier table before the no-data message is shown.
                    Literal1.Text = "";
                    lblMsg.Text = "No details available";
                }
            }
            #endregion

        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}
