<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="ViewPlannerReport" %>
<%-- The team planner; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content1" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
    <asp:Label ID="lblTopHeader" runat="server" /> <asp:Label ID="lblHeader" runat="server" />
    <asp:HyperLink ID="btnBack" runat="server" Text="Back" />
    <asp:Label ID="lblMsg" runat="server" /> <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red" />
    <asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
    <asp:Panel ID="pnlReportSelection" runat="server">
        <asp:DropDownList ID="cmbTeam" runat="server" AutoPostBack="true" DataTextField="TeamName" DataValueField="TeamId" OnDataBound="cmbTeam_DataBound" OnSelectedIndexChanged="cmbTeam_SelectedIndexChanged" />
        <asp:LinkButton ID="btnPrevMonth" runat="server" Text="&lt;" OnClick="btnPrevMonth_Click" />
        <asp:Label ID="lblMonth" runat="server" />
        <asp:LinkButton ID="btnNextMonth" runat="server" Text="&gt;" OnClick="btnNextMonth_Click" />
        <asp:HiddenField ID="hdnCurrentMonth" runat="server" /><asp:HiddenField ID="hdnCurrentDate" runat="server" />
        <table><tr>
            <td><asp:CheckBox ID="chkActlLeaves" runat="server" Text="Actual Leaves" Checked="true" AutoPostBack="true" OnCheckedChanged="chkActlLeaves_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkLeavesPlaned" runat="server" Text="Planned Leaves" Checked="true" AutoPostBack="true" OnCheckedChanged="chkLeavesPlaned_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkActualOD" runat="server" Text="Actual OD" Checked="true" AutoPostBack="true" OnCheckedChanged="chkActualOD_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkPlannedOD" runat="server" Text="Planned OD" Checked="true" AutoPostBack="true" OnCheckedChanged="chkPlannedOD_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkPaidHoliday" runat="server" Text="Paid Holiday" Checked="true" AutoPostBack="true" OnCheckedChanged="chkPaidHoliday_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkWeeklyOff" runat="server" Text="Weekly Off" Checked="true" AutoPostBack="true" OnCheckedChanged="chkWeeklyOff_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkCardPunch" runat="server" Text="Card Punch" AutoPostBack="true" OnCheckedChanged="chkCardPunch_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkTravelDesk" runat="server" Text="Travel Desk" Checked="true" AutoPostBack="true" OnCheckedChanged="chkTravelDesk_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkTraining" runat="server" Text="Training" Checked="true" AutoPostBack="true" OnCheckedChanged="chkTraining_CheckedChanged" /></td>
            <td><asp:CheckBox ID="chkABSMark" runat="server" Text="Absent" Checked="true" AutoPostBack="true" OnCheckedChanged="chkABSMark_CheckedChanged" /></td>
            <td id="divPendingTimeSheet" runat="server"><i class="fas fa-history"></i></td>
            <td id="spnPendingTimeSheet" runat="server"><asp:CheckBox ID="chkTimeSheet" runat="server" Text="Pending Timesheet" AutoPostBack="true" OnCheckedChanged="chkTimeSheet_CheckedChanged" /></td>
        </tr><tr id="trPendingExpense" runat="server">
            <td id="tdpendingExpicon" runat="server"><i class="fas fa-rupee-sign"></i></td>
            <td id="tdpendingExpchk" runat="server"><asp:CheckBox ID="chkExpense" runat="server" Text="Pending Expense" AutoPostBack="true" OnCheckedChanged="chkExpense_CheckedChanged" /></td>
        </tr></table>
    </asp:Panel>
    <asp:Literal ID="divContent" runat="server" />
    <asp:HiddenField ID="txtSelectedDT" runat="server" /><asp:HiddenField ID="hdnRequestDt" runat="server" /><asp:HiddenField ID="hdnEmpCode" runat="server" />
    <asp:HiddenField ID="hdnShowNewFeatureDashboardList" runat="server" /><asp:HiddenField ID="hdnHideIPAddrAndMachName" runat="server" />
    <asp:HiddenField ID="hdnShowEmpDtls" runat="server" /><asp:HiddenField ID="hdnShowSwipeDtls" runat="server" /><asp:HiddenField ID="hdnShowPendingTimeSheet" runat="server" />
    <asp:HiddenField ID="hdnShowPendingExpense" runat="server" /><asp:HiddenField ID="hdnSupervisor" runat="server" /><asp:HiddenField ID="hdnTotalEmpCount" runat="server" />
    </ContentTemplate></asp:UpdatePanel>
</asp:Content>
