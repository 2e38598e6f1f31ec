<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="SelfService_LeaveBalanceDetail" %>
<%-- Leave balance detail; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
    <script type="text/javascript">
        // "+" on a leave's top row shows or hides the rows tagged with its key.
        $(document).on('click', 'span[data-toggleValue]', function () {
            var key = $(this).attr('data-toggleValue');
            $('span[data-toggle="' + key + '"]').closest('tr').toggle();
            $(this).text($(this).text() == '+' ? '-' : '+');
        });
        $(function () { $('tr.lvDetails').hide(); });
    </script>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <h3><asp:Label ID="lblHeader" runat="server" /></h3>
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
        <div>
            Period <asp:DropDownList ID="drpPeriod" runat="server" CssClass="form-control" />
            Leave Type <asp:DropDownList ID="drpLeaveType" runat="server" CssClass="form-control" />
            <asp:CheckBox ID="chkGetReportFromArchiveData" runat="server" Text="Archive data" />
            <asp:Button ID="btnView" runat="server" Text="View" CssClass="bgbutton" OnClick="btnView_Click" />
        </div>
        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red" />
        <asp:Label ID="lblMsg" runat="server" ForeColor="#006699" />
        <asp:Panel ID="pnlSummary" runat="server" Visible="false">
            <asp:GridView ID="GridView1" runat="server" CssClass="mGrid" OnRowDataBound="GridView1_RowDataBound" OnDataBound="GridView1_DataBound" />
        </asp:Panel>
        <asp:HiddenField ID="hdnCallFrm" runat="server" />
        <asp:HiddenField ID="hdnSLHalfMode" runat="server" />
        <asp:HiddenField ID="hdnLeaveDesc" runat="server" />
        <asp:HiddenField ID="hdnShowUserLeaveType" runat="server" />
        <asp:HiddenField ID="hdnEmpCode" runat="server" />
        <asp:HiddenField ID="hdnAdditionalLeave" runat="server" />
        <asp:HiddenField ID="hdnLeaveType" runat="server" />
    </div>
</asp:Content>
