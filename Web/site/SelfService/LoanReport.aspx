<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="SelfService_LoanReport" %>
<%-- The employee's loans and a loan's ledger; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <h3><asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label></h3>
    <div class="backbutton padTop">
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
    </div>
    <asp:GridView ID="GridView1" runat="server" CssClass="table" DataKeyNames="Loan No" AutoGenerateSelectButton="true"
        OnSelectedIndexChanged="GridView1_SelectedIndexChanged" OnDataBound="GridView1_DataBound" OnRowDataBound="GridView1_RowDataBound"></asp:GridView>
    <asp:Label ID="lblVouch" runat="server" Text="Loan Ledger" Visible="false"></asp:Label>
    <asp:GridView ID="GridView2" runat="server" CssClass="table" OnDataBound="GridView2_DataBound" OnRowDataBound="GridView2_RowDataBound"></asp:GridView>
    <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
</asp:Content>
