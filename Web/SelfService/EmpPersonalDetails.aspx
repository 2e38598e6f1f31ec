<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true"
    CodeFile="EmpPersonalDetails.aspx.cs" Inherits="EmpPersonalDetails" ViewStateEncryptionMode="Always"
    MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div>
        <div>
            <div>
                <form>
                <div>
                    <div>
                        <div>
                            <h3>
                            <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Personal Details"></asp:Label>
                            
                            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
                        </div>
                        <div>
                            <div class="backbutton padTop">
                                <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                                    Back
                                </asp:HyperLink>
                            </div>
                        </div>
                        <div>
                            <asp:Literal ID="Literal1" runat="server"></asp:Literal>
                        </div>
                        <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
                        <div class="leaveButton" style="text-align: center">
                            <asp:Button ID="btnPersonalInfoEdit" runat="server" CssClass="bgbutton" Text="Edit Personal Info"
                                Visible="false" Enabled="true" />
                        </div>
                    </div>
                </div>
                </form>
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
            </div>
            <div class="hiddenFileds">
            </div>
        </div>
    </div>
</asp:Content>
