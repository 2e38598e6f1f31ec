<%@ Page Language="C#" AutoEventWireup="true" MasterPageFile="~/MasterPg.master" Title="" ViewStateEncryptionMode="Always"
    MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled"
    CodeFile="empotherdetails.aspx.cs" Inherits="EmpOtherDetails" %>

<% @ Import Namespace="System.IO" %>
<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <div data-role="page" id="Page1" data-theme="b">
        <div data-role="main" class="ui-content border">
            <div class="center">
                <form id="Form1">
                <div class="topHead">
                    <div>
                        <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" 
                            Text="Social Details" ></asp:Label>
                      
                        <asp:Label ID="lblHeader" CssClass="lblHeader" runat="server" Text=""></asp:Label></h3>
                    </div>
                    <div>
                        <div class="backbutton padTop">
                            <asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">
                                    Back
                                </asp:HyperLink>
                        </div>
                        <div class="displayList">
                          <asp:Literal ID="Literal1" runat="server"></asp:Literal>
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
