/*
 * Lists employee short-time-off records in a ListView bound to SqlDataSource1, and sends the user
 * to the login page when no company ID is in session. On first load it sets a payroll start date,
 * stores the pagination filter in a hidden field and binds the list. After the query runs, the
 * Selected handler either shows a no-records message or saves the row count, which DataBound then
 * shows in a label.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using SpineExpense.App_code;
using SpineExpense.App_Code.General;
using Resources;
using SBSDALLib;
public partial class ShortTime_EmpShortTimeOffList : System.Web.UI.Page, IDisposable
{
    #region Event Handlers

    protected void Page_Load(object sender, EventArgs e)
    {
        if (Session["CompID"] == null)
        {
            Response.Redirect(BaseUrl + "Login.aspx");
        }
        if (!IsPostBack)
        {
            dtStDt = ObjGeneral.setPayrollStDate(Convert.ToDateTime(SystemDate));

            // Hidden field used to hold pagination filter
            hdnReqestFilter.Value = ObjGeneral.GetPaginationData();

            ListView1.DataSourceID = "SqlDataSource1";
            ListView1.DataBind();
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // With zero rows the list is hidden and the count field is left unchanged.
        if (Convert.ToInt32(e.AffectedRows) == 0)
        {            
            lblErrMsg.Text =  ObjGeneral.FormatErrorMsg("error", ObjGeneral.GetErrorMsgInfo("2002", "WC", "norecordsfound"));
            lblErrMsg.Visible = true;
            ListView1.Visible = false;
        }
        else
        {
            hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
        }       
    }
    #endregion

    #region Pagination
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // An empty count field means no count was saved, so the label keeps its text.
        if (Convert.ToString(hdnTotalRecordCount.Value) != "")
            lblMsg.Text = Convert.ToString(hdnTotalRecordCount.Value) + " " + ResourceTypeConvertor.ToString(Resources.ResWC_LV_NO_RECORDFOUND, LangID);
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // The list is cleared and rebound here only when hdnCallFrom holds "APPLY".
        if (Convert.ToString(hdnCallFrom.Value) == "APPLY")
        {
            lblMsg.Text = "";
            lblErrMsg.Text = "";
            ListView1.DataSourceID = "SqlDataSource1";
            ListView1.DataBind();
        }
    }
    #endregion

    # region ListView_ItemDataBound
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
    }
    #endregion
}
