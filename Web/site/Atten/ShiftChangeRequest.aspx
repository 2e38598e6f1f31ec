<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="Atten_ShiftChangeRequest" %>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container dashcontainer">
        <div class="dashBox">
            <div class="card-header">
                <h3 class="Cardhead">
                    <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader"></asp:Label>
                    <div class="backbutton padTop"><asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"></asp:HyperLink></div>
                </h3>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label>
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
                <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
            </div>
            <div class="card-body">
                <div class="labelLeave">Effective Date</div>
                <asp:TextBox ID="txtEffectiveDt" runat="server" placeholder="dd-MMM-yy" AutoPostBack="true" OnTextChanged="txtEffectiveDt_TextChanged"></asp:TextBox>
                <div class="labelLeave">Existing Shift</div>
                <asp:DropDownList ID="drpExistingShift" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpExistingShift_SelectedIndexChanged"></asp:DropDownList>
                <div><asp:Label ID="lblExistingShiftTime" runat="server"></asp:Label></div>
                <div class="labelLeave">New Shift</div>
                <asp:DropDownList ID="drpNewShift" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpNewShift_SelectedIndexChanged"></asp:DropDownList>
                <asp:DropDownList ID="drpShiftTimeDisp" runat="server"></asp:DropDownList>
                <div class="labelLeave">Remark</div>
                <asp:TextBox ID="txtEmpRemark" runat="server" TextMode="MultiLine" MaxLength="255"></asp:TextBox>
                <div class="buttonRow">
                    <asp:Button ID="btnSave" runat="server" CssClass="bgbutton" Text="Save" OnClick="btnSave_Click" />
                    <asp:Button ID="btnCancel" runat="server" CssClass="bgbutton" Text="Cancel" OnClick="btnCancel_Click" />
                </div>
            </div>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnEmpCode" runat="server" />
            <asp:HiddenField ID="hdnCallFrm" runat="server" />
            <asp:HiddenField ID="hdnMaxNoOfShiftChangeReq" runat="server" />
            <asp:HiddenField ID="hdnShiftFilterAsAttenGroupShift" runat="server" />
            <asp:HiddenField ID="hdnAllowPastDaysRequest" runat="server" />
            <asp:HiddenField ID="hdnEditMode" runat="server" />
            <asp:HiddenField ID="hdnTransNo" runat="server" />
            <asp:HiddenField ID="hdnExistingShift" runat="server" />
            <asp:HiddenField ID="hdnNoDetailMsgShow" runat="server" />
        </div>
    </div>
</asp:Content>
