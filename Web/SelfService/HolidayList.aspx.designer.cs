// The page's control fields (the designer piece of SelfService_HolidayList): the controls the code-behind uses.
using System.Web.UI.WebControls;

public partial class SelfService_HolidayList
{
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Panel pnlHolidayPassed;
    protected GridView GridView1;
    protected SqlDataSource SqlDataSource1;
    protected Label lblMsg;
    protected Label lblErrMsg;
}
