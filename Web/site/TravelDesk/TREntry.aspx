<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="TravelDesk_TREntry" %>
<%-- Travel request entry / view / approver action; written plainly (the markup was missing): the controls the code-behind (017_part) uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" CssClass="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" CssClass="lblHeader" runat="server"></asp:Label>
        </div>
        <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
        <div id="divTravelID" runat="server"><asp:Label ID="lblTravelID" runat="server"></asp:Label></div>
        <asp:Panel ID="pnlTravelDetails" runat="server">
            <p>Travel Group: <asp:Label ID="lblTravelGroup" runat="server"></asp:Label></p>
            <div id="divTourCode" runat="server">Tour <asp:DropDownList ID="ddlTourCode" runat="server"></asp:DropDownList></div>
            <p>Travel Category * <asp:DropDownList ID="drpTCategory" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpTCategory_SelectedIndexChanged"></asp:DropDownList></p>
            <p>Travel Mode * <asp:DropDownList ID="drpTMode" runat="server"></asp:DropDownList></p>
            <asp:RadioButtonList ID="rblJourneyMode" runat="server" RepeatDirection="Horizontal" AutoPostBack="true" OnSelectedIndexChanged="rblJourneyMode_SelectedIndexChanged">
                <asp:ListItem Value="1">One Way</asp:ListItem>
                <asp:ListItem Value="2" Selected="True">Round Trip</asp:ListItem>
            </asp:RadioButtonList>
            <p>Journey Start * <asp:TextBox ID="txtFromDt" runat="server" AutoPostBack="true" OnTextChanged="txtFromDt_TextChanged"></asp:TextBox>
                <asp:Label ID="lblFdays" runat="server"></asp:Label> <asp:TextBox ID="txtFromTime" runat="server"></asp:TextBox></p>
            <p>Journey End * <asp:TextBox ID="txtToDt" runat="server" AutoPostBack="true" OnTextChanged="txtToDt_TextChanged"></asp:TextBox>
                <asp:Label ID="lblTdays" runat="server"></asp:Label> <asp:TextBox ID="txtToTime" runat="server"></asp:TextBox></p>
            <p>Travel Type * <asp:DropDownList ID="ddlTravelType" runat="server"></asp:DropDownList></p>
            <p>From City * <asp:DropDownList ID="ddlFromCity" runat="server"></asp:DropDownList> To City * <asp:DropDownList ID="ddlCity" runat="server"></asp:DropDownList></p>
            <p><asp:Label ID="lblTLocation" runat="server" Text="Travel Location"></asp:Label> <asp:TextBox ID="txtTLocation" runat="server"></asp:TextBox></p>
            <p>Travel Purpose * <asp:TextBox ID="txtTPurpose" runat="server"></asp:TextBox></p>
            <div id="divTravelOptions" runat="server">
                <div id="divAcco" runat="server"><asp:CheckBox ID="chkIsAccReq" runat="server" Text="Accommodation" AutoPostBack="true" OnCheckedChanged="chkIsAccReq_CheckedChanged" />
                    <asp:DropDownList ID="drpTAccomodation" runat="server"></asp:DropDownList></div>
                <div id="divpickup" runat="server"><asp:CheckBox ID="chkIsPickReq" runat="server" Text="Pickup" /></div>
                <div id="divDrop" runat="server"><asp:CheckBox ID="chkIsDropReq" runat="server" Text="Drop" /></div>
                <div id="divAdinRs" runat="server"><asp:CheckBox ID="chkIsAdvanceReq" runat="server" Text="Advance" AutoPostBack="true" OnCheckedChanged="chkIsAdvanceReq_CheckedChanged" />
                    <div id="divtxtAdv" runat="server"><asp:Label ID="lblAmtRs" runat="server" Text="Amount"></asp:Label> <asp:TextBox ID="txtAdvanceRs" runat="server"></asp:TextBox></div></div>
                <div id="divAdinFor" runat="server"><asp:CheckBox ID="chkIsForeignCurrReq" runat="server" Text="Advance in foreign currency" AutoPostBack="true" OnCheckedChanged="chkIsForeignCurrReq_CheckedChanged" />
                    <asp:TextBox ID="txtAdvanceFC" runat="server"></asp:TextBox> <asp:TextBox ID="txtFCurrency" runat="server"></asp:TextBox></div>
            </div>
            <div id="divRptDt" runat="server">Report In <asp:TextBox ID="txtReportInDate" runat="server"></asp:TextBox> <asp:TextBox ID="txtReportInTime" runat="server"></asp:TextBox>
                Report Out <asp:TextBox ID="txtReportOutDate" runat="server"></asp:TextBox> <asp:TextBox ID="txtReportOutTime" runat="server"></asp:TextBox></div>
            <div id="divOD" runat="server">OD From <asp:TextBox ID="txtODFromDate" runat="server" AutoPostBack="true" OnTextChanged="txtODFromDate_TextChanged"></asp:TextBox>
                To <asp:TextBox ID="txtODToDate" runat="server"></asp:TextBox></div>
            <p>Remark <asp:TextBox ID="txtRemark" runat="server" TextMode="MultiLine"></asp:TextBox></p>
        </asp:Panel>
        <p>Attachment <asp:FileUpload ID="FileUploadAttachment" runat="server" /> <asp:HyperLink ID="lnkAttachment" runat="server">View</asp:HyperLink>
            <asp:ImageButton ID="imgDelFile" runat="server" AlternateText="Delete" ImageUrl="~/images/remove1.png" OnClick="imgDelFile_Click" /></p>
        <asp:Panel ID="pnlAprRemark" runat="server">
            <asp:DropDownList ID="cboStatus" runat="server"><asp:ListItem Value="A">Approve</asp:ListItem><asp:ListItem Value="R">Reject</asp:ListItem></asp:DropDownList>
            <asp:TextBox ID="txtAprRemark" runat="server" TextMode="MultiLine" placeholder="Remark"></asp:TextBox>
        </asp:Panel>
        <asp:Button ID="btnSave" runat="server" Text="Submit" OnClick="btnSave_Click" />
        <asp:Button ID="btnCancel" runat="server" Text="Cancel" OnClick="btnCancel_Click" />
        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
        <asp:Label ID="lblMsg" runat="server"></asp:Label>
        <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
        <asp:HiddenField ID="hdnDoNotAllowSameCity" runat="server" /><asp:HiddenField ID="hdnMakeTravelLocationOptional" runat="server" />
        <asp:HiddenField ID="hdnHideReportingDateTime" runat="server" /><asp:HiddenField ID="hdnShowTourOnTravelRequest" runat="server" />
        <asp:HiddenField ID="hdnAllowrequestUpto" runat="server" /><asp:HiddenField ID="hdnTravelReqID" runat="server" />
        <asp:HiddenField ID="hdnEmpTvlReqGrpID" runat="server" /><asp:HiddenField ID="hdnEmpcode" runat="server" />
        <asp:HiddenField ID="hdnCallFrom" runat="server" /><asp:HiddenField ID="hdnDateDiff" runat="server" />
        <asp:HiddenField ID="hdnUploadedFile" runat="server" />
    </div>
</asp:Content>
