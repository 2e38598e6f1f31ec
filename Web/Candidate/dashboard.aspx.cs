/*
 * Holds the dashboard page's string builder and report object, both initially null.
 */
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

using SpineRecruitment;
using System.Text;

public partial class dashboard : Page
{
    StringBuilder sb = null;
    DashBoardReport objDashboard = null;
}
