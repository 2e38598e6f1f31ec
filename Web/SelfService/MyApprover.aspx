<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="SelfService_MyApprover" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
    <script language="javascript" type="text/javascript">
        //Added On 25042014
        function freezeHeader() {
            //Apply to header only
            var mainDiv = document.getElementById("ctl00_BodyContentPlaceHolder_pnlSummary");
            var winHeight = $(window).height();
            var okHeaderHt = winHeight - mainDiv.offsetTop - 50;

            mainDiv.style.maxHeight = okHeaderHt + "px";//Height of outer div
            mainDiv.style.overflow = "auto";
            mainDiv.style.overflowX = "hidden";

            var tbl = document.getElementById("ctl00_BodyContentPlaceHolder_GridView1");
            //Create a wrap around div
            var wrapDiv = document.createElement("div");
            wrapDiv.style.cssText = 'max-height:65%;position:sticky;position:-webkit-sticky;margin:0 auto;overflowY:visible;top:0px;z-index:50';

            tbl.parentNode.insertBefore(wrapDiv, tbl);
            wrapDiv.appendChild(tbl);

            //local variable
            var newThead = document.createElement("thead");
            var tbody = document.getElementsByTagName("tbody")[0];

            var row1 = document.getElementsByTagName("tr")[0];
            row1.style.cssText = "background:#EEEEEE;top:0;border-top-style:none;";
            newThead.appendChild(row1);
            tbl.insertBefore(newThead, tbody);
        }
    </script>
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>
        
        <div>
             <div class="leaveBox">
                <div class="leaveRow" runat="server">
                    <div class="leaveLabel">
                        <asp:Label ID="lblCalYear" runat="server" Text="Select Module"></asp:Label>
                    </div>
                    <div class="leaveInput h70">
                        <asp:DropDownList ID="drpModule" runat="server" DataTextField="WorkModule_Name" DataValueField="WorkModule_ID" Width="250px">
                            <asp:ListItem Text="All" Value="0" Selected="True"></asp:ListItem>
                        </asp:DropDownList>
                        <asp:Button ID="cmdDisplay" runat="server" data-disable="default" OnClientClick="validateData()" Text="Refresh" CssClass="btnRefresh" OnClick="cmdDisplay_Click" />
                    </div>
                </div>
            </div>
            <div>
                <div id="divPrintContent" runat="server" style="padding-bottom: 25px;">
               
                            <asp:Panel ID="pnlSummary" runat="server" ScrollBars="Auto" Width="100%">
                                <div class="container-table100">
                                    <div class="wrap-table100">
                                        <div class="table100 ver1 m-b-110">
                                            <asp:GridView ID="GridView1" runat="server" CellPadding="4"
                                                Style="border-right: #cccccc 1px solid; border-left: #cccccc 1px solid; border-top: #cccccc 1px solid; border-bottom: #cccccc 1px solid"
                                                Width="100%" AllowPaging="True" PageSize="10" ForeColor="Black" GridLines="Vertical"
                                                OnRowDataBound="GridView1_RowDataBound" OnPageIndexChanging="GridView1_PageIndexChanging">
                                                <FooterStyle BackColor="#BAD5ED" ForeColor="Black" Font-Bold="True" />
                                                <RowStyle CssClass="tablerow tblBorder" />
                                                <PagerStyle BackColor="White" CssClass="Cust-Pager" BorderColor="White" BorderStyle="None"
                                                    BorderWidth="0px" ForeColor="#000066" HorizontalAlign="Left" Wrap="True" />
                                                <HeaderStyle CssClass="SpineTDLight tblBorder" Font-Bold="True" ForeColor="Black"
                                                    Height="28px" BackColor="#EEEEEE" />
                                                <EditRowStyle BackColor="#999999" Height="28px" />
                                                <EmptyDataTemplate>
                                                        <asp:Label ID="lblErrorMsg" runat="server" ForeColor="Red">* No approver is 
                                                  assigned for you.Contact your administrator.</asp:Label>
                                                    </EmptyDataTemplate>
                                            </asp:GridView>
                                        </div>
                                    </div>
                                </div>
                            </asp:Panel>
                       
            </div>
            </div>
            <asp:HiddenField ID="hdnShowAllPrimaryApprover" runat="server" />
            <asp:HiddenField ID="hdnShowAllSecondaryApprover" runat="server" />
            <asp:SqlDataSource ID="SqlDataSource4" runat="server"></asp:SqlDataSource>

            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server" ForeColor="#006699" CssClass="clMsg"></asp:Label>
                <asp:Label ID="lblErrMsg" runat="server" CssClass="errorMsg"></asp:Label>
            </div>
         </div>
    </div>
</asp:Content>
