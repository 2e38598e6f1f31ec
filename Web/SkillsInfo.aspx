<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true"
    Inherits="skillsInfo" CodeFile="skillsInfo.aspx.cs" %>

<%@ Register Assembly="Spine" Namespace="SpineCommon" TagPrefix="ajtb" %>
<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server"
    EnableViewState="true">
</asp:Content>
<asp:Content ID="Content2" EnableViewState="true" ContentPlaceHolderID="BodyContentPlaceHolder"
    runat="Server">
    <div id="sidebar-wrapper">
        <div class="sidebar-nav">
        </div>
    </div>
    <div id="page-content-wrapper">
        <div class="container-fluid">
            <div class="pad">
                <div class="content">
                    <div>
                        <h3>
                            <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Skills"></asp:Label>
                            
                            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
                    </div>
                    <div>
                        <div class="backbutton padTop">
                            <asp:HyperLink ID="btnBack" CssClass="backArrow" runat="server">
                                    Back
                                </asp:HyperLink>
                        </div>
                        
                       
                        <div class="paddingTop">
                            <asp:Literal ID="Literal1" runat="server"></asp:Literal>
                        </div>
                    </div>
                </div>
                </form>
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server" ForeColor="#006699"></asp:Label>
            </div>
            <div class="hiddenFileds">
            </div>
        </div>
    </div>
</asp:Content>
