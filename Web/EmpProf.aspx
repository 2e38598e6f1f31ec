<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="EmpProf.aspx.cs" Inherits="EmpProf" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <div>
        <div>
            <div>
                <div>
                    <div>
                        <div class="card">
                            <div class="card-header">
                                <h5 id="h3header" runat="server" class="Cardhead" style="padding:2px">Self Service</h5>
                            </div>
                            <div class="card-body">
                                <div class="subLink" id="divsubLink" runat="server">
                                    <asp:Literal ID="Literal3" runat="server"></asp:Literal>
                                    <div>
                                        <div>
                                            <div>
                                                <div id="divLnkPayslip" runat="server" class="link">
                                                    <i class="iconMenuRoyalBlue payslip"></i><a id="navPayslip" runat="server" href="#">Download Payslip </a>
                                                </div>
                                                <div id="divLnkTax" runat="server" class="link">
                                                    <i class="iconMenuRoyalBlue tax"></i><a id="navTax" runat="server" href="#">Download
                                                Tax Projection </a>
                                                </div>
                                                 <div id="divLnkCTC" runat="server" class="link">
                                                    <i class="iconMenuRoyalBlue payslip"></i><a id="navCTC" runat="server" href="#">Download CTC </a>
                                                </div>
                                            </div>
                                        </div>
                                    </div>
                                </div>
                            </div>
                        </div>
                    </div>
                </div>
            </div>
        </div>
    </div>
</asp:Content>
