<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="ContactInfoEdit.aspx.cs" Inherits="SelfService_ContactInfoEdit" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>

<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        
                <form class="form-horizontal">
                
                        <div class="titleLeaveList">
                            <h3>
                                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Edit Contact Info"></asp:Label>
                            
                            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
                        </div>
                        
                            <div class="backbutton padTop">
                                <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                                    Back
                                </asp:HyperLink>
                            </div>
                        
                    
                        <div class="table-responsive">
                            <asp:FormView ID="FormView1" runat="server">
                            </asp:FormView>
                            <br />
                            <br />
                            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
                            <asp:HiddenField ID="hdnBackPageMnu" runat="server" />
                            <asp:HiddenField ID="hdnRequest" runat="server" />
                            <asp:HiddenField ID="hdnempcode" runat="server" />
                            <asp:HiddenField ID="hdnAllowNoOfDigitforMobile" runat="server" />
                        </div>
                   
                </form>
           
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
            </div>
            <div class="hiddenFileds">
            </div>
        
    </div>
</asp:Content>
