<%@ Page Title="" Language="C#" MasterPageFile="~/Candidate/MasterPage.master" AutoEventWireup="true" CodeFile="dashboard.aspx.cs" Inherits="dashboard" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="head" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">    
    <h1><span class="text-blue ml-5">WELCOME TO SPINE Candidate</span></h1>
    <div class="row mb-2" id="QuickLink" runat="server">
        <div class="col-sm-6">
            <h4 class="m-0 text-dark">Quick Link</h4>
        </div>
    </div>
</asp:Content>
