<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="Atten_MobileIOApproval" %>
<%-- Approve mobile in/out; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content1" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:Label ID="lblTopHeader" runat="server" /> <asp:Label ID="lblHeader" runat="server" />
    <asp:HyperLink ID="btnBack" runat="server" Text="Back" />
    <asp:HiddenField ID="hdnFrmDate" runat="server" /><asp:HiddenField ID="hdnToDate" runat="server" /><asp:HiddenField ID="hdnCallfrom" runat="server" />
    <asp:HiddenField ID="hdnSaveEmpImgMobile" runat="server" /><asp:HiddenField ID="hdnShowCovid" runat="server" /><asp:HiddenField ID="hdnSaveEmpHDImg" runat="server" />
    <asp:MultiView ID="MultiView1" runat="server">
        <asp:View ID="View1" runat="server">
            <asp:Panel ID="pnlList" runat="server">
                <asp:TextBox ID="txtSearch" runat="server" placeholder="Search" />
                <asp:Repeater ID="Repeater1" runat="server" OnItemCommand="Repeater1_ItemCommand" OnItemDataBound="Repeater1_ItemDataBound">
                    <ItemTemplate>
                        <div class="leaveRow">
                            <asp:CheckBox ID="chkItem" runat="server" />
                            <asp:HiddenField ID="hdnSrNo" runat="server" Value='<%# Eval("SrNo") %>' />
                            <asp:HiddenField ID="hdnDt" runat="server" Value='<%# Eval("EntryDate") %>' />
                            <asp:HiddenField ID="hdnEmpCode" runat="server" Value='<%# Eval("Emp_code") %>' />
                            <asp:LinkButton ID="lnkDetails" runat="server" CommandName="details">
                                <asp:Label ID="lblIO" runat="server" Text='<%# Eval("OriIn_Out") %>' />
                                <asp:Label ID="lblEmpName" runat="server" Text='<%# Eval("emp_name") %>' /> - <asp:Label ID="lblEmpCode" runat="server" Text='<%# Eval("emp_t_code") %>' />
                                <asp:Label ID="lbldT" runat="server" />
                            </asp:LinkButton>
                        </div>
                    </ItemTemplate>
                </asp:Repeater>
                <asp:DropDownList ID="ddlActionBot" runat="server"><asp:ListItem Value="A">Approve</asp:ListItem><asp:ListItem Value="R">Reject</asp:ListItem></asp:DropDownList>
                <asp:TextBox ID="txtRemarkBottom" runat="server" TextMode="MultiLine" />
                <asp:Button ID="btnSave" runat="server" Text="Submit" OnClick="btnSave_Click" />
            </asp:Panel>
        </asp:View>
        <asp:View ID="View2" runat="server">
            <asp:Label ID="lblEmpName_code" runat="server" /> <asp:Label ID="lblShiftdtl" runat="server" /> <asp:Label ID="lblDept" runat="server" />
            <asp:Label ID="lblDt" runat="server" /> <asp:Label ID="lblIO" runat="server" /> <asp:Label ID="lblRemark" runat="server" />
            <asp:Label ID="imgEmpPhoto" runat="server" />
            <asp:Panel ID="pnlCovid" runat="server"><asp:Label ID="lblZone" runat="server" /> <asp:Label ID="lblTemp" runat="server" /></asp:Panel>
            <asp:Button ID="btnBack1" runat="server" Text="Back" OnClick="btnBack1_Click" />
        </asp:View>
    </asp:MultiView>
    <asp:Label ID="lblErrMsg" runat="server" CssClass="warning" />
</asp:Content>
