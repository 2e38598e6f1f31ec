<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="CorporateGuidelines" %>
<%-- Corporate guidelines; written plainly (the markup was missing): the controls the code-behind uses. --%>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" EnablePageMethods="true" />
    <div class="container">
        <h3><asp:Label ID="lblTopHeader" runat="server" /><asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" /></h3>
        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">Back</asp:HyperLink>
        <asp:Literal ID="Literal1" runat="server" />
        <asp:Label ID="Label1" runat="server" />
        <asp:HiddenField ID="hdnDocID" runat="server" />
    </div>
    <script type="text/javascript">
        // "I Agree" on a document: records the acceptance through the page method, then shows its date.
        function SaveDocAcceptance(docId) {
            PageMethods.SaveDocAcceptances(docId, function (r) { if (r == "1") location.reload(); });
        }
    </script>
</asp:Content>
