// The page's control fields (the designer piece of Leave_EmpReqHome): the controls the code-behind uses.
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class Leave_EmpReqHome
{
    protected Label lblHeader;
    protected HtmlGenericControl divLnkApply, divLnkSubmitExp, divLnkRecent, divLnkApproved, divLnkRejected, divLnkLapsed, divLnkTourMaster, divTrainingList,
        divLnkMarkIn, divLnkMarkOut, divClockList, divLnkFenceReq, divLnkMarkInManager, divLnkMarkOutManager, divClockListManager,
        divLnkMarkInHR, divLnkMarkOutHR, divClockListHR, divBackToHome;
    protected HtmlAnchor navApply, navSubmitExp, navRecent, navApproved, navRejected, navLapsed, navTourMaster, navTrainingList,
        navMarkIn, navMarkOut, navList, navFenceReq, navMarkInManager, navMarkOutManager, navListManager,
        navMarkInHR, navMarkOutHR, navListHR, QuickMarkIn, QuickMarkOut, QuickBackToHome;
    protected HiddenField hdnMarkin, hdnMarkout, hdnMngMarkin, hdnMngMarkout, hdnHrMarkin, hdnHrMarkout,
        hdnAllowEmpfence, hdnNoConMarkInOut, hdnShowFenceFor, hdnDomain, hdnNomenclatureOT;
}
