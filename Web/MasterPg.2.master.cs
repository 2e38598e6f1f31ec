using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineERP;
using SpineRecruit;
using SpineHREss;
using SpineUserSetup;
using SpineSecurity;
using SpineReward;
using SpineExpense;
using SpineAppraisal;
using SpinePayroll;
using SpineERP.Util;

public partial class MasterPg : System.Web.UI.MasterPage
{
    #region CONSTANTS
    /// <summary>
    /// These ADO.NET fields belong to each master page object, and ASP.NET creates a new one for
    /// every request, so their values are not carried from one request to the next.
    /// </summary>
    SqlCommand cmd;
    SqlDataReader dr;
    DataTable dt;
    SqlDataAdapter da;
    String qry, qry1;
    /// <summary>
    /// A new ClsLog is built along with every master page instance.
    /// </summary>
    ClsLog _Log = new ClsLog();

    #endregion

}
