<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="DownloadDocs" %>
<%-- Payslip, tax projection and Form 16 downloads; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <h3><asp:Label ID="lblTopHeader" runat="server" /><asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" /></h3>
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
        <asp:ListView ID="ListView1" runat="server" OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound" OnPagePropertiesChanged="ListView1_PagePropertiesChanged">
            <LayoutTemplate>
                <table class="dataList"><tr id="itemPlaceholder" runat="server" /></table>
                <div id="divPager" runat="server"><asp:DataPager ID="DataPager1" runat="server" PageSize="5"><Fields><asp:NumericPagerField /></Fields></asp:DataPager></div>
            </LayoutTemplate>
            <ItemTemplate>
                <tr>
                    <td><asp:Label ID="lblDocTitle" runat="server" Text='<%# (string)Eval("DocType") == "CTC" ? "CTC" : (string)Eval("DocType") == "F.B2" ? "Form 16 Part B Tax Format" : "Payslip" %>' /><asp:Label ID="lblReqType" runat="server" Text='<%# Eval("DocType") %>' Visible="false" /></td>
                    <td><asp:Label ID="lblPeriod" runat="server" Text='<%# Eval("Period") %>' /><asp:HyperLink ID="hlnkDwn" runat="server" Text='<%# Eval("DownloadLink") %>' /></td>
                </tr>
            </ItemTemplate>
        </asp:ListView>
        <asp:Label ID="lblMsg" runat="server" />
        <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        <asp:HiddenField ID="hdnCallFrm" runat="server" />
        <asp:HiddenField ID="hdnCompCode" runat="server" />
        <asp:HiddenField ID="hdnEmpPanNo" runat="server" />
    </div>
</asp:Content>
