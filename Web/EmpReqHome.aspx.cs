/*
 * Builds the employee request home page for one module, chosen by the encoded "cl" query value.
 * Page_Load first loads attendance and OT settings into hidden fields. It then decodes the module
 * key and calls GetLinks, which fills relative links, the header text, the icon class and the
 * default visibility. Page_Load prefixes those links with the session base URL and applies the
 * clock and fence settings last, so its visibility choices override GetLinks. The hidden fields
 * must be filled before GetLinks runs, because GetLinks reads several of them.
 */
using System;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;

public partial class Leave_EmpReqHome : System.Web.UI.Page
{

    #region Properties

    public string baseStr
    {
        // Convert.ToString on a missing session value gives an empty string, so every link then
        // starts at the site root, e.g. "" + "/Training/TrainingList.aspx".
        get { return Convert.ToString(Session["AppBaseUrl"]); }
    }

    /// <summary>
    /// Icon CSS class chosen per module in GetLinks; it is reset to empty on each call and stays
    /// empty for "attendance", which is not in the module chain.
    /// </summary>
    string mStyleClass = "";

    /// <summary>
    /// Status counts are parsed from the first row of dsCount when that dataset holds a table with
    /// at least one row; otherwise they keep the zero set at the start of GetLinks.
    /// </summary>
    int RecentCount = 0;
    int ApprovedCount = 0;
    int RejectedCount = 0;
    int LapsedCount = 0;

    DataSet dsCount = null;

    SpineWorkFlow.WorkFlowRules objWorkFlowRules = null;

    /// <summary>
    /// Created per request in Page_Load with the session's provider string; its flag properties are
    /// read only after GetAttenSett and getOTSetting have been called.
    /// </summary>
    HRUserSetup.PayslipUserSetUp objUserSetup = null;

    #endregion

    #region Event Handlers

    protected void Page_Load(object sender, EventArgs e)
    {
        string strUrl = "";
        string applyLink = "";
        string recentLink = "";
        string approvedLink = "";
        string rejectedLink = "";
        string lapsedLink = "";
        string markInLink = "";
        string markOutLink = "";
        string fenceReq = "";
        string tourMasterLink = "";
        string trainingList = "";
        string submitExpLink = "";

        // The settings object must be loaded here, before GetLinks, because GetLinks reads
        // hdnNomenclatureOT, hdnNoConMarkInOut and the mark-in/out hidden fields.
        objUserSetup = new HRUserSetup.PayslipUserSetUp((Convert.ToString(Session["Provider"])));
        objUserSetup.GetAttenSett();

        objUserSetup.getOTSetting();
        // A null nomenclature becomes "", which GetLinks treats as blank and replaces with the
        // default "OT".
        hdnNomenclatureOT.Value = Convert.ToString(objUserSetup.NomenclatureOT ?? "");

        // These fields hold "Y" flags; every later check compares with "Y" exactly, so any other
        // value, including lower case "y", counts as off.
        hdnMarkin.Value = objUserSetup.AllowMarkInEmp;
        hdnMarkout.Value = objUserSetup.AllowMarkOutEmp;
        hdnMngMarkin.Value = objUserSetup.AllowMarkInMng;
        hdnMngMarkout.Value = objUserSetup.AllowMarkOutMng;
        hdnHrMarkin.Value = objUserSetup.AllowMarkInHr;
        hdnHrMarkout.Value = objUserSetup.AllowMarkOutHr;
        // Null fence settings become "", which fails the "Y" and "All" checks below and hides the
        // fence link.
        hdnAllowEmpfence.Value = Convert.ToString(objUserSetup.AllowEmpFenceNew ?? "");
        hdnNoConMarkInOut.Value = Convert.ToString(objUserSetup.NoConMarkInOut ?? "");
        hdnShowFenceFor.Value=Convert.ToString(objUserSetup.ShowFenceFor??"");

        // When "cl" is absent or blank, GetLinks is never called, so the anchors and header keep
        // their markup values and only the login check below runs.
        if (Convert.ToString(Request["cl"] ?? "").Trim() != "")
        {
            // The decoded key is compared case-sensitively in GetLinks: "ShortTime" uses mixed
            // case and the other keys are lower case, so a key in the wrong case matches no
            // module.
            strUrl = Convert.ToString(General.DecodeData(Request["cl"]) ?? "").Trim();
            
            // Every ref argument starts as "", so any link a module does not set stays empty and
            // its anchor is left untouched by the checks below.
            GetLinks(strUrl, ref applyLink, ref recentLink, ref approvedLink, ref rejectedLink, ref lapsedLink, ref markInLink, ref markOutLink, ref fenceReq, ref tourMasterLink, ref trainingList, ref submitExpLink);

            // Each link is applied only when it is non-empty; e.g. base "/app" and
            // "/Leave/EmpLeaveList.aspx?..." give "/app/Leave/EmpLeaveList.aspx?...".
            if (applyLink != "")
            { navApply.HRef = baseStr + applyLink; }
            if (recentLink != "")
            { navRecent.HRef = baseStr + recentLink; }
            if (approvedLink != "")
            { navApproved.HRef = baseStr + approvedLink; }
            if (rejectedLink != "")
            { navRejected.HRef = baseStr + rejectedLink; }
            if (lapsedLink != "")
            { navLapsed.HRef = baseStr + lapsedLink; }
            if (markInLink != "")
            { navMarkIn.HRef = baseStr + markInLink; }
            if (markOutLink != "")
            { navMarkOut.HRef = baseStr + markOutLink; }
            // The quick clock buttons reuse the same targets as the menu clock links.
            if (markInLink != "")
            { QuickMarkIn.HRef = baseStr + markInLink; }
            if (markOutLink != "")
            { QuickMarkOut.HRef = baseStr + markOutLink; }
            // The submit-expense block is shown only for the expense module, the only branch that
            // sets submitExpLink.
            if (strUrl == "expense")
            {
                divLnkSubmitExp.Style.Add("display", "block");
                
                if (submitExpLink != "")
                { navSubmitExp.HRef = baseStr + submitExpLink; }
                

            }
            // The fence link needs both the "Y" flag and the "All" audience; otherwise it is
            // hidden here even if the attendance branch in GetLinks made it visible.
            if (hdnAllowEmpfence.Value == "Y" && hdnShowFenceFor.Value=="All")
            {
                if (fenceReq != "")
                {
                    navFenceReq.HRef = baseStr + fenceReq;
                }
            }
            else
            {
                divLnkFenceReq.Visible = false;
            }
            if (tourMasterLink != "")
            {
                navTourMaster.HRef = baseStr + tourMasterLink;
            }
            if (trainingList != "")
            {
                navTrainingList.HRef = baseStr + trainingList;
            }

            // These checks run after GetLinks, so they override the attendance branch, which
            // always sets the clock divs visible.
            if (hdnMarkin.Value != "Y")
            {
                divLnkMarkIn.Visible = false;
                QuickMarkIn.Visible = false;
            }

            if (hdnMarkout.Value != "Y")
            {
                divLnkMarkOut.Visible = false;
                QuickMarkOut.Visible = false;
            }
        }

        // This runs last and hides every clock and fence block, which wins over all earlier
        // visibility choices; sessions without the "Y" flag lose the back-to-home block instead.
        if (Convert.ToString(Session["IsLoginReq"]).Trim() == "Y")
        {
            QuickBackToHome.HRef = baseStr + "/homepage.aspx";

            divLnkMarkIn.Visible = false;
            divLnkMarkOut.Visible = false;
            divClockList.Visible = false;
            divLnkFenceReq.Visible = false;
            divLnkMarkInManager.Visible = false;
            divLnkMarkOutManager.Visible = false;
            divClockListManager.Visible = false;
            divLnkMarkInHR.Visible = false;
            divLnkMarkOutHR.Visible = false;
            divClockListHR.Visible = false;
        }
        else
        {
            divBackToHome.Visible = false;
        }
    }

    /// <summary>
    /// Fills the ref link parameters for the module key, then sets the header, the icon class and
    /// the visibility. The attendance case is handled after the general clean-up so its clock links
    /// survive. It ends by registering a script that recolours the icons. An exception anywhere is
    /// caught and ignored, so the page shows whatever was set before it.
    /// </summary>
    private void GetLinks(string for_Module, ref string applyLink, ref string recentLink, ref string approvedLink, ref string rejectedLink, ref string lapsedLink, ref string markInLink, ref string markOutLink, ref string fenceReq, ref string tourMasterLink, ref string trainingList, ref string submitExpLink)
    {
        try
        {

            // The state is reset on each call so nothing from an earlier call leaks into the icon
            // class or the counts.
            mStyleClass = "";
            RecentCount = 0;
            ApprovedCount = 0;
            RejectedCount = 0;
            LapsedCount = 0;

            dsCount = null;

            // Manager, HR and fence blocks start hidden; only the attendance branch turns them
            // back on.
            divLnkFenceReq.Visible = false;
            divLnkMarkInHR.Visible = false;
            divLnkMarkOutHR.Visible = false;
            divClockListHR.Visible = false;
            divLnkMarkInManager.Visible = false;
            divLnkMarkOutManager.Visible = false;
            divClockListManager.Visible = false;

            // The default "OT" header text is replaced only when the configured nomenclature is
            // non-blank.
            string nomenclatureOT = "OT";

            if (for_Module == "leave")
            {
                // Every query value in these links is passed through General.EncodeData, the
                // counterpart of the DecodeData call Page_Load uses on "cl".
                applyLink = "/Leave/EmpLeaveApp.aspx?LeaveAppType=" + General.EncodeData("L") + "&trno=" + General.EncodeData("0") + "&ed=" + General.EncodeData("1");
                recentLink = "/Leave/EmpLeaveList.aspx?&rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Leave/EmpLeaveList.aspx?&rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/Leave/EmpLeaveList.aspx?&rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Leave/EmpLeaveList.aspx?&rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Leave";
                mStyleClass = "iconMenuDarkCyan";
            }
            else if (for_Module == "leavecancel")
            {
                applyLink = "/Leave/LeaveCancelList.aspx?rp=" + General.EncodeData("For Cancellation");
                recentLink = "/Leave/LeaveCancelList.aspx?&rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Leave/LeaveCancelList.aspx?&rp=" + General.EncodeData("Cancelled Approved Applications");
                rejectedLink = "/Leave/LeaveCancelList.aspx?&rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Leave/LeaveCancelList.aspx?&rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = " Leave Cancellation ";
                mStyleClass = "iconMenuDarkCyan";
            }
            else if (for_Module == "od")
            {
                // Outdoor duty and CO+ share the same apply page and type "O". CO+ differs by its
                // odtype value and by the "mdl" key on its list links; outdoor duty sends an empty
                // odtype.
                applyLink = "/Leave/EmpLeaveApp.aspx?LeaveAppType=" + General.EncodeData("O") + "&trno=" + General.EncodeData("0") + "&ed=" + General.EncodeData("1") + "&odtype=";
                recentLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Recent Applications")+ "&mdl=" + General.EncodeData("od");
                approvedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Approved Applications")+ "&mdl=" + General.EncodeData("od");
                rejectedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Rejected Applications")+ "&mdl=" + General.EncodeData("od");
                lapsedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Lapsed Applications")+ "&mdl=" + General.EncodeData("od");

                lblHeader.Text = "Outdoor Duty";
                mStyleClass = "iconMenuGreen";
            }
            else if (for_Module == "coplus")
            {
                applyLink = "/Leave/EmpLeaveApp.aspx?LeaveAppType=" + General.EncodeData("O") + "&trno=" + General.EncodeData("0") + "&ed=" + General.EncodeData("1") + "&odtype=" + General.EncodeData("CO+");
                recentLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Recent Applications")+ "&mdl=" + General.EncodeData("coplus");
                approvedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Approved Applications")+ "&mdl=" + General.EncodeData("coplus");
                rejectedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Rejected Applications")+ "&mdl=" + General.EncodeData("coplus");
                lapsedLink = "/Leave/EmpOdList.aspx?rp=" + General.EncodeData("Lapsed Applications")+ "&mdl=" + General.EncodeData("coplus");

                lblHeader.Text = "CO+";
                mStyleClass = "iconMenuLav";
            }
            else if (for_Module == "swipe")
            {
                // The session id is encoded into the apply and fence links.
                applyLink = "/Atten/AddSwipeRequest.aspx?trn=" + General.EncodeData("0") + "&si=" + General.EncodeData(Session.SessionID);
                recentLink = "/Atten/SwipeRequestList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Atten/SwipeRequestList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Atten/SwipeRequestList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Atten/SwipeRequestList.aspx?rp=" + General.EncodeData("Lapsed");

                markInLink = "/myloc.aspx?rp=" + General.EncodeData("in");
                markOutLink = "/myloc.aspx?rp=" + General.EncodeData("out");

                fenceReq = "/Atten/fenceApplicationReq.aspx?trn=" + General.EncodeData("0") + "&si=" + General.EncodeData(Session.SessionID);

                lblHeader.Text = "Swipe";
                mStyleClass = "iconMenuYellow";

                // The clock and fence links are built here, but their divs are hidden. Page_Load
                // still assigns their HRefs and the quick clock buttons.
                divLnkFenceReq.Visible = divLnkMarkIn.Visible = divLnkMarkOut.Visible = false;
            }
            else if (for_Module == "shiftchange")
            {
                applyLink = "/Atten/ShiftChangeRequest.aspx?cl=" + General.EncodeData("shiftchange") + "&reqfr=" + General.EncodeData("emp");
                recentLink = "/Atten/ShiftChangeRequestList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Atten/ShiftChangeRequestList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Atten/ShiftChangeRequestList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Atten/ShiftChangeRequestList.aspx?rp=" + General.EncodeData("Lapsed");

                lblHeader.Text = "Shift Change";
                mStyleClass = "iconMenuSC";
            }
            else if (for_Module == "training")
            {
                applyLink = "/Training/TrainingReq.aspx?reqno=" + General.EncodeData("0") + "&sr=" + General.EncodeData("user") + "&si=" + General.EncodeData(Session.SessionID) + "&ed=" + General.EncodeData("1");
                recentLink = "/Training/TrainingReqList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Training/TrainingReqList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Training/TrainingReqList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Training/TrainingReqList.aspx?rp=" + General.EncodeData("Lapsed");
                trainingList = "/Training/TrainingList.aspx";

                lblHeader.Text = "Training";
                mStyleClass = "iconMenuRed";
            }
            else if (for_Module == "timesheet")
            {
                // Timesheet reuses the four standard anchors with new captions. The lapsed slot is
                // hidden and emptied, so Page_Load leaves its HRef unchanged.
                navApply.InnerText = "Choose Week";
                applyLink = "/Atten/AddTimeSheet.aspx?cl=" + General.EncodeData("Add");
                navRecent.InnerText = "Add daily progress";
                recentLink = "/Atten/AddTimeSheetDailyDetails.aspx";
                navApproved.InnerText = "View details";
                approvedLink = "/Atten/TimeSheetDailyDetailsList.aspx";
                navRejected.InnerText = "Submit";
                rejectedLink = "/Atten/AddTimeSheet.aspx?cl=" + General.EncodeData("Submit");
                divLnkLapsed.Visible = false;
                navLapsed.InnerText = "";
                lapsedLink = "";

                lblHeader.Text = "Timesheet";
                mStyleClass = "iconMenuPurple";
            }
            else if (for_Module == "travel")
            {
                applyLink = "/TravelDesk/TREntry.aspx?cl=" + General.EncodeData("Add");
                recentLink = "/TravelDesk/TRList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/TravelDesk/TRList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/TravelDesk/TRList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/TravelDesk/TRList.aspx?rp=" + General.EncodeData("Lapsed");
                tourMasterLink = "/TravelDesk/TourMaster.aspx";

                lblHeader.Text = "Travel Request";
                mStyleClass = "iconMenuLightGreen";
            }
            else if (for_Module == "expense")
            {
                // Expense is the only module that sets submitExpLink, matching the expense-only
                // display check in Page_Load.
                navApply.InnerText = "Add Expense";
                applyLink = "/Expense/ExpenseEntry.aspx?cl=" + General.EncodeData("Add");
                submitExpLink = "/Expense/ExpenseEntry.aspx?cl=" + General.EncodeData("Submit");
                recentLink = "/Expense/ExpenseEmpList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Expense/ExpenseEmpList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Expense/ExpenseEmpList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Expense/ExpenseEmpList.aspx?rp=" + General.EncodeData("Lapsed");
                lblHeader.Text = "Expense";
                mStyleClass = "iconMenuDarkBrown";
            }
            else if (for_Module == "ShortTime")
            {
                navApply.InnerText = "Apply";
                applyLink = "/ShortTime/ShortTimeOffEntry.aspx?cl=" + General.EncodeData("Add") + "&reqfr=" + General.EncodeData("emp");
                recentLink = "/ShortTime/EmpShortTimeOffList.aspx?rp=" + General.EncodeData("In Process") ;
                approvedLink = "/ShortTime/EmpShortTimeOffList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/ShortTime/EmpShortTimeOffList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/ShortTime/EmpShortTimeOffList.aspx?rp=" + General.EncodeData("Lapsed");

                lblHeader.Text = "Short Time Off";
                mStyleClass = "iconMenuDarkBrown";
            }
            else if (for_Module == "ot")
            {
                // A blank hidden value keeps "OT"; otherwise the trimmed configured name becomes
                // the header.
                if (hdnNomenclatureOT.Value.Trim() == "")
                {
                    nomenclatureOT = "OT";
                }
                else
                {
                    nomenclatureOT = hdnNomenclatureOT.Value.Trim();
                }
                navApply.InnerText = "Apply";

                applyLink = "/Atten/OT/OTApply.aspx?cl=" + General.EncodeData("Add");
                recentLink = "/Atten/OT/OTEmpList.aspx?rp=" + General.EncodeData("In process") ;
                approvedLink = "/Atten/OT/OTEmpList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Atten/OT/OTEmpList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Atten/OT/OTEmpList.aspx?rp=" + General.EncodeData("Lapsed");
                lblHeader.Text = nomenclatureOT;
                mStyleClass = "iconMenuBlueOasis";
            }
            else if (for_Module == "")
            {
                // The empty key only re-clears links the caller already passed as empty, so the
                // page keeps its markup header and anchors.
                applyLink = "";
                recentLink = "";
                approvedLink = "";
                rejectedLink = "";
                lapsedLink = "";
                markInLink = "";
                markOutLink = "";
            }

            // Every module except swipe loses its clock links and captions here; attendance sets
            // them again below, so that block must stay after this one.
            if (for_Module != "swipe")
            {
                divLnkMarkIn.Visible = false;
                divLnkMarkOut.Visible = false;
                navMarkIn.InnerText = "";
                navMarkOut.InnerText = "";
                markInLink = "";
                markOutLink = "";
                QuickMarkIn.InnerText = "";
                QuickMarkOut.InnerText = "";
            }

            if (for_Module != "travel")
            {
                divLnkTourMaster.Visible = false;
            }

            // The training list stays hidden unless the module is training and the session flag is
            // exactly "YES".
            divTrainingList.Visible = false;

            if (for_Module == "training")
            {
                if (Convert.ToString(Session["IsMyTrainingList"]) == "YES")
                {
                    divTrainingList.Visible = true;
                }
            }

            // Trimming happens before the attendance block, so the links assigned there are not
            // trimmed.
            applyLink = applyLink.Trim();
            recentLink = recentLink.Trim();
            approvedLink = approvedLink.Trim();
            rejectedLink = rejectedLink.Trim();
            lapsedLink = lapsedLink.Trim();
            markInLink = markInLink.Trim();
            markOutLink = markOutLink.Trim();

            // Attendance is not in the module chain above, so the header is set here and
            // mStyleClass stays empty.
            if (for_Module == "attendance")
            {
                // The manager and HR list links below are given full HRefs here, while the
                // employee clock links are returned through ref parameters for Page_Load to
                // prefix.
                string baseStri = Convert.ToString(Session["AppBaseUrl"]);
                lblHeader.Text = "Attendance";
                markInLink = "/myloc.aspx?rp=" + General.EncodeData("in") + "&IsView=" + General.EncodeData("1");
                markOutLink = "/myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("1");
                // The list links use IsView "0" and the clock links IsView "1"; the manager and HR
                // variants add Req "HOD" or "HR".
                navList.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("0");
                fenceReq = "/Atten/fenceApplicationReq.aspx?trn=" + General.EncodeData("0") + "&si=" + General.EncodeData(Session.SessionID); 
                
                navMarkInManager.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("in") + "&IsView=" + General.EncodeData("1") + "&Req=" + General.EncodeData("HOD");
                navMarkOutManager.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("1") + "&Req=" + General.EncodeData("HOD");
                navListManager.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("out")+ "&IsView=" + General.EncodeData("0") + "&Req=" + General.EncodeData("HOD"); 
                navMarkInHR.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("in") + "&IsView=" + General.EncodeData("1") + "&Req=" + General.EncodeData("HR");
                navMarkOutHR.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("1") + "&Req=" + General.EncodeData("HR");
                navListHR.HRef = baseStri + "/myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("0") + "&Req=" + General.EncodeData("HR");
                navMarkIn.InnerText = "Clock In";
                navMarkOut.InnerText = "Clock Out";
                QuickMarkIn.InnerText = "Clock In";
                QuickMarkOut.InnerText = "Clock Out";
                navMarkInHR.InnerText = "Clocked In - HR";
                navMarkInManager.InnerText = "Clocked In - Manager";
                navMarkOutHR.InnerText = "Clocked Out - HR";
                navMarkOutManager.InnerText = "Clocked Out - Manager";
                QuickMarkIn.InnerText = "Clock In";
                QuickMarkOut.InnerText = "Clock Out";
                
                // The one-clock-state rule applies only when the setting is "Y"; otherwise both
                // clock links stay active.
                if (hdnNoConMarkInOut.Value == "Y")
                {
                    int returnStatus;
                    returnStatus = FillLocationList(false);//if false then emp is calling, if true then RM call
                    // FillLocationList returns the first row's InOutFlag: 1 disables clock-in, 2
                    // disables clock-out, and 0 or the failure value 3 leave both enabled.
                    if (returnStatus == 1)//Only Clock In
                    {
                        // Emptying the link stops Page_Load from replacing the HRef. The appended
                        // span follows the "Clocked In" caption because InnerText is set first.
                        markInLink = "";
                        navMarkIn.Disabled = true;
                        divLnkMarkIn.Style.Add("background", "#bbbbbb");
                        navMarkIn.InnerText = "Clocked In";
                        navMarkIn.InnerHtml += "<span class='ClockDisabled'>(Clock Out first to Clock In Again)</span>";
                        QuickMarkIn.Disabled = true;
                        QuickMarkIn.InnerText = "Clocked In";
                        QuickMarkIn.InnerHtml += "</br><span class='ClockDisabled'>(Clock Out first to Clock In Again)</span>";
                    }
                    else if (returnStatus == 2)//Only Clock Out
                    {
                        markOutLink = "";
                        navMarkOut.Disabled = true;
                        divLnkMarkOut.Style.Add("background", "#bbbbbb");
                        navMarkOut.InnerText = "Clocked Out";
                        navMarkOut.InnerHtml += "<span class='ClockDisabled'>(Clock In first to Clock Out)</span>";
                        QuickMarkOut.Disabled = true;
                        QuickMarkOut.InnerText = "Clocked Out";
                        QuickMarkOut.InnerHtml += "</br><span class='ClockDisabled'>(Clock In first to Clock Out)</span>";
                    }
                }

                // These are forced visible, but Page_Load can still hide the clock divs when the
                // employee "Y" flags are off.
                divLnkRecent.Visible = false;
                divLnkMarkIn.Visible = true;
                divLnkMarkOut.Visible = true;
                if (hdnMarkin.Value == "Y" || hdnMarkout.Value == "Y")
                {
                    // The clock list appears when either employee flag is "Y".
                    divClockList.Visible = true;
                }
                divLnkFenceReq.Visible = true;
                // HR clock links depend on General.IsHRUser("3,4") and on each HR flag separately.
                if (General.IsHRUser("3,4"))
                {
                    if (hdnHrMarkin.Value == "Y")
                    {
                        divLnkMarkInHR.Visible = true;
                    }
                    if (hdnHrMarkout.Value == "Y")
                    {
                        divLnkMarkOutHR.Visible = true;
                    }
                    if (hdnHrMarkin.Value == "Y" || hdnHrMarkout.Value == "Y")
                    {
                        divClockListHR.Visible = true;
                    }
                }
                
                // Manager clock links appear only when a row in the first table of the approver
                // dataset has ModuleID "ATTENDENCE", compared after ToUpper.
                SpineWorkFlow.WorkFlowRules obj = new SpineWorkFlow.WorkFlowRules((Convert.ToString(Session["Provider"])));
                DataSet dsWf = obj.IsApproverInWorkflowPrimary(General.GetCurrentEmp());
                bool isApporver = dsWf.Tables[0].AsEnumerable().Any(x => Convert.ToString(x["ModuleID"]).ToUpper() == "ATTENDENCE");
                if (isApporver)
                {
                    if (hdnMngMarkin.Value == "Y")
                    {
                        divLnkMarkInManager.Visible = true;
                    }
                    if (hdnMngMarkout.Value == "Y")
                    {
                        divLnkMarkOutManager.Visible = true;
                    }
                    if (hdnMngMarkin.Value == "Y" || hdnMngMarkout.Value == "Y")
                    {
                        divClockListManager.Visible = true;
                    }
                }

                // Attendance shows only clock, list and fence entries, so the four request-status
                // slots are hidden.
                divLnkApply.Visible = false;
                divLnkApproved.Visible = false;
                divLnkRejected.Visible = false;
                divLnkLapsed.Visible = false;
            }


            // The script strips the listed icon classes from every <i> element and then adds the
            // module's class; for attendance it adds an empty class name.
            StringBuilder jScript = new StringBuilder();
            jScript.Append(" $('I').removeClass('iconMenuBlue'); ");
            jScript.Append(" $('I').removeClass('iconMenuGreen'); ");
            jScript.Append(" $('I').removeClass('iconMenuLav'); ");
            jScript.Append(" $('I').removeClass('iconMenuYellow'); ");
            jScript.Append(" $('I').removeClass('iconMenuRed'); ");
            jScript.Append(" $('I').removeClass('iconMenuPurple'); ");
            jScript.Append(" $('I').removeClass('iconMenuLightGreen'); ");
            jScript.Append(" $('I').addClass('" + mStyleClass + "'); ");

            if (dsCount != null)
            {
                if (dsCount.Tables[0] != null)
                {
                    if (dsCount.Tables[0].Rows.Count > 0)
                    {
                        // Conversion.Val reads the leading number and gives 0 for text that does
                        // not start with one, e.g. "12 items" gives 12 and "" gives 0.
                        RecentCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["In Process"])));
                        ApprovedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Approved"])));
                        RejectedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Rejected"])));
                        LapsedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Lapsed"])));
                    }
                }
            }
                        
            // The fixed key "AddColorScript" registers one script per page type.
            ClientScript.RegisterStartupScript(this.GetType(), "AddColorScript", jScript.ToString(), true);
        }
        catch (Exception)
        {
            
        }
    }
    private void Page_PreInit(object sender, EventArgs e)
    {
        // The mobile theme is applied in PreInit, the stage where ASP.NET accepts a Page.Theme
        // change.
        this.Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Returns the InOutFlag of the first location-status row for the current employee, or for
    /// requests raised by them when isCallFromApr is true. Any exception, including an empty result
    /// where Rows[0] does not exist, returns 3, which the caller treats as leaving both clock links
    /// enabled.
    /// </summary>
    private Int32 FillLocationList(bool isCallFromApr)
    {

        StringBuilder sb = new StringBuilder();

        try
        {
            SpineAttendance.DailyAttendance d = new SpineAttendance.DailyAttendance((Convert.ToString(Session["Provider"])));
            SqlDataSource ds = new SqlDataSource();
            // The filter is an SQL fragment beginning with " AND " and holding the current
            // employee code; fillLocationStatusList receives it as text.
            if (!isCallFromApr)
                sb.Append(" AND LocationStatusList.emp_code=" + General.GetCurrentEmp());
            else
                sb.Append(" AND Attendence.ReqFrom=" + General.GetCurrentEmp());

            // The SqlDataSource is passed by ref so fillLocationStatusList can configure it before
            // SqlDSToDt selects from it.
            d.fillLocationStatusList(ref ds, sb.ToString(), "", "", false, 0);

            DataTable a = SqlDSToDt(ds);
            // Val turns the flag text into a number, so "2" gives 2 and an empty or non-numeric
            // value gives 0.
            int InOutFlag = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(a.Rows[0]["InOutFlag"])));
            return InOutFlag;
        }
        catch (Exception)
        {
            return 3;
        }
    }
    /// <summary>
    /// Runs the data source's Select with default arguments and copies the resulting DataView into
    /// a new DataTable. The cast throws if Select does not return a DataView, and
    /// FillLocationList's catch turns that into 3.
    /// </summary>
    private DataTable SqlDSToDt(SqlDataSource sqlds)
    {
        DataSourceSelectArguments dsSA = new DataSourceSelectArguments();
        DataView dv = (DataView)sqlds.Select(dsSA);
        DataTable dt = dv.ToTable();
        return dt;
    }
    #endregion

}
