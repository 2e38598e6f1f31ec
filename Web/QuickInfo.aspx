<%@ Page Title="" Language="C#" AutoEventWireup="true" CodeFile="QuickInfo.aspx.cs"
    MasterPageFile="~/MasterPg.master" Inherits="QuickInfo" ValidateRequest="false" 
    ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true"%>
<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
    <style>
        .col-md-12 .card {
    background-color: #fff!important;
    height: 350px;
    }
        </style>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <div>
        <div>
            <div class="container-fluid">
                <div class="row row-xl-12">
                    <div class="col-md-12">
                        <div class="card">
                            <div class="card-header">
                                <h5 class="Cardhead" id="h3header" runat="server" style="padding:2px">Quick Info</h5>
                            </div>
                            <div class="card-body">
                                <div class="subLink" id="divsubLink" runat="server">
                                    <asp:Literal ID="ltlMenu" runat="server"></asp:Literal>
                                </div>
                            </div>
                        </div>
                    </div>
                </div>
            </div>
        </div>
    </div>
</asp:Content>
