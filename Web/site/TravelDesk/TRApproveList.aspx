<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="TravelDesk_TRList" %>
<%-- Approver's travel request list; written plainly (the markup was missing): the controls the code-behind (006_part, TRApproveList.aspx.cs) uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3><asp:Label ID="lblTopHeader" CssClass="lblTopHeader" runat="server"></asp:Label></h3>
            <asp:Label ID="lblHeader" CssClass="lblHeader" runat="server"></asp:Label>
        </div>
        <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
        <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged"
            OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound" OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
            <LayoutTemplate>
                <div id="itemPlaceHolder" runat="server"></div>
                <div class="paginationBox" id="divPager" runat="server">
                    <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                        <Fields><asp:NumericPagerField ButtonCount="3" ButtonType="Link" /></Fields>
                    </asp:DataPager>
                </div>
            </LayoutTemplate>
            <ItemTemplate>
                <div class="boxContent" id="divBox" runat="server">
                    <img src="" id="imgEmpPhoto" alt="Profile Pic" runat="server" />
                    <asp:LinkButton ID="lnkSelect" runat="server" CommandName="Select"><%# Eval("emp_name") %> - <%# Eval("emp_t_code") %></asp:LinkButton>
                    <asp:CheckBox ID="chkItem" runat="server" />
                    <p><asp:Label ID="lblDesigName" runat="server"></asp:Label> <asp:Label ID="lbldept" runat="server"></asp:Label></p>
                    <p><asp:Label ID="lblFromDate" runat="server" Text='<%# Eval("FromDate") %>'></asp:Label> <asp:Label ID="lblToDate" runat="server" Text='<%# Eval("ToDate") %>'></asp:Label></p>
                    <p><asp:Label ID="lblTravelLocation" runat="server" Text='<%# Eval("TravelLocation") %>'></asp:Label></p>
                    <p><asp:Label ID="lblTravelPurpose" runat="server" Text='<%# Eval("TravelPurpose") %>'></asp:Label></p>
                    <p><asp:Label ID="lblTravelModeName" runat="server" Text='<%# Eval("TravelModeName") %>'></asp:Label></p>
                    <asp:HiddenField ID="hdnEmpid" runat="server" Value='<%# Eval("Emp_code") %>' />
                    <asp:HiddenField ID="hdnTravelReqId" runat="server" Value='<%# Eval("TravelReqId") %>' />
                </div>
            </ItemTemplate>
        </asp:ListView>
        <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        <asp:Panel ID="pnlEdit" runat="server">
            <asp:DropDownList ID="drpAppStatus" runat="server"></asp:DropDownList>
            <asp:TextBox ID="txtRemark" runat="server" TextMode="MultiLine" placeholder="Remark"></asp:TextBox>
            <asp:Button ID="btnSave" runat="server" Text="Save" OnClick="btnSave_Click" />
        </asp:Panel>
        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
        <asp:Label ID="lblMsg" runat="server" CssClass="noFound"></asp:Label>
        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
    </div>
</asp:Content>
