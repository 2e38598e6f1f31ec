<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="SelfService_EmpPersonalDetailsEdit" %>
<%-- Edit personal / tax eligibility / immigration / driving licence (?mod=); written plainly (the markup was missing): the controls the code-behind uses.
     The form's fields are built in code into FormView1. --%>
<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
    <script type="text/javascript">
        // The 80D parent options exclude each other (class onlyOneChk).
        function validateOneChk(el) {
            var box = $(el).is('input') ? el : $(el).find('input')[0];
            if (box.checked) $('.onlyOneChk input').not(box).prop('checked', false);
        }
    </script>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" EnablePartialRendering="false" />
    <h3><asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader"></asp:Label>
        <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader"></asp:Label></h3>
    <div class="backbutton padTop"><asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">Back</asp:HyperLink></div>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <div id="tdNote" runat="server" class="note"><asp:Label ID="lblNote" runat="server"></asp:Label></div>
            <div class="leaveBox">
                <asp:FormView ID="FormView1" runat="server"></asp:FormView>
                <div id="trAtchDoc" runat="server" visible="false" class="leaveRow">
                    <asp:Label ID="lblDoc" runat="server" Text="Document"></asp:Label>
                    <asp:FileUpload ID="FileUpload1" runat="server" />
                    <asp:Button ID="btnUploaddoc" runat="server" Text="Upload" CssClass="input1" OnClick="btnUploaddoc_Click" />
                    <asp:Button ID="btnCanceldoc" runat="server" Text="Cancel" CssClass="input1" OnClick="btnCanceldoc_Click" />
                </div>
                <div class="errorDivBlock"><asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label></div>
                <div class="leaveButton"><asp:Button ID="btnUpdate" runat="server" Text="Update" CssClass="input1 bgbutton" OnClick="btnUpdate_Click" /></div>
            </div>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
            <asp:HiddenField ID="hdnBackPageMnu" runat="server" />
            <asp:HiddenField ID="hdnRequest" runat="server" />
            <asp:HiddenField ID="hdnempcode" runat="server" />
            <asp:HiddenField ID="hdnAllowNoOfDigitforMobile" runat="server" />
            <asp:HiddenField ID="hdnFor" runat="server" />
            <asp:HiddenField ID="hdnFamMem" runat="server" />
            <asp:HiddenField ID="hdnAllowTaRegime" runat="server" />
            <asp:HiddenField ID="hdnDoc" runat="server" />
            <asp:HiddenField ID="hdnDoc_old" runat="server" />
        </ContentTemplate>
        <Triggers>
            <asp:PostBackTrigger ControlID="btnUploaddoc" />
            <asp:PostBackTrigger ControlID="btnUpdate" />
        </Triggers>
    </asp:UpdatePanel>
    <div class="errorDivBlock"><asp:Label ID="lblMsg" runat="server"></asp:Label></div>
</asp:Content>
