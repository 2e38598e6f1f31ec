<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="homepage" %>
<%@ Register TagPrefix="spine" Namespace="ASP" Assembly="Web" %>
<%-- The home page; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content1" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" EnablePageMethods="true" />
    <asp:Literal ID="Literal1" runat="server" />
    <div id="dvSelfService" runat="server"><asp:LinkButton ID="lnkSelfService" runat="server" PostBackUrl="~/EmpProf.aspx">Self Service</asp:LinkButton></div>
    <div id="dvViewPlannerReport" runat="server"><asp:LinkButton ID="lnkViewPlannerReport" runat="server" PostBackUrl="~/ViewPlannerReport.aspx">View Planner</asp:LinkButton></div>
    <div id="divMyAttendance" runat="server"><asp:LinkButton ID="lnkMyAttendance" runat="server" PostBackUrl="~/EmpReqHome.aspx?cl=YXR0ZW5kYW5jZQ">My Attendance</asp:LinkButton></div>
    <div id="dvQuickInfo" runat="server"><a href="QuickInfo.aspx">Quick Info</a></div>
    <div id="dvApproval" runat="server">
        <h3>Approvals <span id="totalNotiCount" runat="server"></span></h3>
        <asp:Literal ID="Literal2" runat="server" />
        <ul>
            <li>Leave <span id="LeaveCount"></span></li>
            <li>OD <span id="ODCount"></span></li>
            <li>CO+ <span id="COPlusCount"></span></li>
            <li>Training <span id="TrainingCount"></span></li>
            <li>Swipe <span id="SwipeCount"></span></li>
            <li>Mobile In/Out <span id="MobileSwipeCount"></span></li>
            <li>Expense <span id="ExpenseCount"></span></li>
            <li>Travel Desk <span id="TravelDeskCount"></span></li>
            <li>Short Time Off <span id="ShortTimeOffCount"></span></li>
            <li>Shift Change <span id="ShiftApproveCount"></span></li>
            <li>OT <span id="OTCount"></span></li>
            <li>Substitute <span id="SubstituteCount"></span></li>
        </ul>
    </div>
    <div id="dvCorporateGuidelines" runat="server">
        <asp:Label ID="lblCGTitle" runat="server" Text="Corporate Guidelines" />
        <asp:LinkButton ID="lnkCorporateGuidelines" runat="server" PostBackUrl="~/CorporateGuidelines.aspx">View</asp:LinkButton>
    </div>
    <div id="divPendingList"></div>
    <div id="divAlerts"></div>
    <div id="divHomeWidgets"></div>
    <script src="homepage.js" type="text/javascript"></script>
    <spine:usercontrols_spinepoll_ascx ID="spnPoll" runat="server" />
    <div id="divEmpMoodMeter" runat="server"></div>
    <asp:HiddenField ID="hdnShowMoodMeter" runat="server" />
    <asp:HiddenField ID="hdnIsMoodAdded" runat="server" />
    <asp:HiddenField ID="hdnOpenSS" runat="server" />
    <asp:HiddenField ID="hdnIsMobileMarkInOut" runat="server" />
    <asp:HiddenField ID="hdnDomain" runat="server" />
    <asp:HiddenField ID="hdnBDTitle" runat="server" />
    <asp:HiddenField ID="hdnWATitle" runat="server" />
    <asp:HiddenField ID="hdnMCTitle" runat="server" />
    <script type="text/javascript">
        // The mood meter's Apply button: saves the chosen mood through the page method, then shows it.
        function SaveEmpMoodVal() {
            var o = document.querySelector("input[name='options']:checked");
            if (o) PageMethods.SaveEmpMood(["Worst", "Bad", "Average", "Happy", "Excellent"][o.value - 1], function (r) { if (r == "1") location.reload(); });
        }
        if (document.getElementById("<%= hdnShowMoodMeter.ClientID %>").value != "Y") document.getElementById("<%= divEmpMoodMeter.ClientID %>").style.display = "none";
        if (document.getElementById("<%= hdnOpenSS.ClientID %>").value == "1") location.href = "EmpProf.aspx";
    </script>
</asp:Content>
