<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="EmployeeInfo.aspx.cs" Inherits="EmployeeInfo" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="HeadContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="BodyContent" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div>
        <div>
            <div>
                <form>
                <div class="row">
                    <div>
                        <div>
                            <h3>
                            <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text="Profile"></asp:Label>
                            
                            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
                        </div>
                        <div>
                            <div class="backbutton padTop">
                                <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                                    Back
                                </asp:HyperLink>
                            </div>
                        </div>
                    </div>
                </div>
                <div class="row">
                    <div class="col-md-4">
                        <img id="Image1" runat="server" class="rounded-circle" style="height: 158px; width: 150px;" alt="Emp Photo" />
                    </div>
                    <div class="col-md-6 infoPadTop10 infoPadTop25">
                        <h5>
                            <asp:Label ID="lblEmpName" runat="server"></asp:Label>
                        </h5>
                        <h6>
                            <asp:Label ID="lblEmpDesig" runat="server"></asp:Label>
                        </h6>
                    </div>
                </div>
                <div class="row">
                    <div>
                        <div>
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
