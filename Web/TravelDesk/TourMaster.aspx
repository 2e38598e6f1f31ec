<%@ Page Title="" Language="C#" AutoEventWireup="true" MasterPageFile="~/MasterPg.master" CodeFile="TourMaster.aspx.cs" Inherits="TravelDesk_TourMaster" ValidateRequest="false" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" %>


<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
    <script type="text/javascript">
        function ValidateFunction() {
            if (document.getElementById('<%=txtFromDt.ClientID%>').value == "") {
                alert("Please enter 'From Date'");
                document.getElementById('<%=txtFromDt.ClientID%>').focus();
                return false;
            }
            if (document.getElementById('<%=txtToDt.ClientID%>').value == "") {
                alert("Please enter 'To Date'");
                document.getElementById('<%=txtToDt.ClientID%>').focus();
                return false;
            }

        }

        function chkSelection() {
            return confirm("Are you sure you want to delete selected record(s)?");
        }
        </script>
</asp:Content>

<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
    <div class="container">
        <div class="leaveBox">
            <div class="titleLeaveList">
                <h3>
                    <asp:Label ID="lblTopHeader" runat="server"
                        class="lblTopHeader">Tour Master</asp:Label>
                </h3>
                <asp:Label ID="lblHeader" runat="server"
                    class="lblHeader" Text=""></asp:Label>
            </div>
            <div class="backbutton padTop">
                <asp:HyperLink ID="btnBack" class="backArrow" runat="server">
                Back
                </asp:HyperLink>
            </div>
            
        </div>

        <asp:Panel ID="pnlListEntry" runat="server">
            <div class="leaveBox">
                <div class="leaveRow" id="divTourCode" runat="server">
                    <div class="leaveLabel">
                        <asp:Label ID="lblTourCodeCaption" runat="server"></asp:Label>
                    </div>
                </div>

                <div class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="leaveLabel">
                            <asp:Label ID="lblFrom" runat="server" Text="From Date *"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtFromDt" runat="server" CssClass="input1 frmDate" MaxLength="9" placeholder="From Date"></asp:TextBox>
                        </div>

                    </div>
                    <div class="panelBlock">
                        <div class="leaveLabel">
                            <asp:Label ID="Label7" runat="server" Text="To Date *"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtToDt" runat="server" MaxLength="9" CssClass="input1 toDate" placeholder="To Date"></asp:TextBox>
                        </div>
                    </div>
                </div>

                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label ID="Label13" runat="server" Text="Remark"></asp:Label>
                    </div>
                    <asp:TextBox ID="txtRemark" runat="server" CssClass="countRemarks" placeholder="Remark" TextMode="MultiLine"></asp:TextBox>
                    <p class="loginLabel" id="leftChar">
                    </p>
                </div>

                <div class="leaveRow">
                    <div class="leaveLabel">
                        <asp:Label ID="lblIsCompleted" runat="server" Text="Is Completed *"></asp:Label>
                    </div>
                    <div class="leaveInput">
                        <asp:DropDownList ID="ddlIsCompleted" runat="server">
                            <asp:ListItem Value="0">No</asp:ListItem>
                            <asp:ListItem Value="1">Yes</asp:ListItem>
                        </asp:DropDownList>
                    </div>
                </div>

                <div class="leaveButton">
                    <asp:Button ID="btnSave" runat="server" Text="Save" CssClass="input1 bgbutton" ValidationGroup="groupSave"
                        OnClientClick="return ValidateFunction();" OnClick="btnSave_Click" />
                    <asp:Button ID="btnCancel" runat="server" Text="Cancel" CssClass="input1 button" OnClick="btnCancel_Click" />
                </div>
            </div>
        </asp:Panel>


        <asp:Panel ID="pnlListView" Enabled="true" runat="server">



            <div class="leaveRow ">
                <div class="leaveButton PadLeft">
                    <asp:Button ID="btnAddTour" CssClass="ExpenseSmlbutton" runat="server" Text="Add New" OnClick="btnAddTour_Click" />
                    <asp:Button ID="btnDelete" runat="server" CssClass="ExpenseSmlbutton" Text="Delete" OnClientClick="return chkSelection();" OnClick="btnDelete_Click" />
                </div>
            </div>


            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnItemDataBound="ListView1_ItemDataBound"
                OnDataBound="ListView1_DataBound" OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div class="paginationBox" id="divPager" runat="server">
                        <asp:DataPager ID="DataPager1" PageSize="5" runat="server" style="text-align:center">
                            <Fields>
                                <asp:NextPreviousPagerField ButtonType="Link" ShowFirstPageButton="True" ShowNextPageButton="False" ShowPreviousPageButton="True"
                                    ShowLastPageButton="False" FirstPageText="&laquo;" PreviousPageText="&lsaquo;" />
                                <asp:NumericPagerField ButtonType="Link" ButtonCount="3" />
                                <asp:NextPreviousPagerField ButtonType="Link" ShowFirstPageButton="False" ShowNextPageButton="True" ShowPreviousPageButton="False"
                                    ShowLastPageButton="True" LastPageText="&raquo;" NextPageText="&rsaquo;" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <asp:LinkButton ID="lnkViewDetail" runat="server" CommandName="Select">
                        <div class="boxContent" id="divBox" runat="server">
                            <div class="boxLeftPanel">
                                <div class="expenseFormBox">
                                    <div class="empdetailsText">

                                        
                                        <p class="boldText">
                                            Tour Code
                                            <asp:Label ID="lblTourID" runat="server" Text='<%# Convert.ToString(Eval("TourId"),System.Globalization.CultureInfo.CurrentCulture) %>'></asp:Label>
                                        </p>
                                        
                                        <p class="boldText">
                                            Tour Code
                                            <asp:Label ID="lblTourCode" runat="server" Text='<%# Convert.ToString(Eval("TourCode"),System.Globalization.CultureInfo.CurrentCulture) %>'></asp:Label>
                                            </p>

                                        </div>
                                        <div class="checkBoxClick">
                                            <asp:CheckBox ID="chkItem" runat="server"></asp:CheckBox>
                                    </div>
                                    <div class="empdetailsText">

                                        <p class="boldText">From
                                            <asp:Label ID="lblFromDate" runat="server" Text='<%# Convert.ToString(Eval("FromDt"),System.Globalization.CultureInfo.CurrentCulture) %>'></asp:Label>
                                                <asp:Label ID="lblToDate" runat="server" Text='<%# Convert.ToString(Eval("ToDt"),System.Globalization.CultureInfo.CurrentCulture) %>'></asp:Label>
                                        </p>

                                        <p class="boldText">Is Completed
                                            <asp:Label ID="lblIsCompleted" runat="server" Text='<%# Convert.ToString(Eval("IsCompleted"),System.Globalization.CultureInfo.CurrentCulture) %>'></asp:Label>
                                        </p>

                                    </div>

                                </div>
                            </div>
                        </div>

                        <div>
                            <asp:HiddenField ID="hdnTourID" runat="server" Value='<%# Convert.ToString(Eval("TourId"),System.Globalization.CultureInfo.CurrentCulture) %>' />
                        </div>
                    </asp:LinkButton>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected">
            </asp:SqlDataSource>

        </asp:Panel>

        <div class="PadLeft">
            <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
            <asp:Label ID="lblMsg" runat="server" CssClass="noFound"></asp:Label>
        </div>

        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnTourCode" runat="server"></asp:HiddenField>
            <asp:HiddenField ID="hdnTourId" runat="server"></asp:HiddenField>
            <asp:HiddenField ID="hdnFromDate" runat="server"></asp:HiddenField>
            <asp:HiddenField ID="hdnToDate" runat="server"></asp:HiddenField>
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server"></asp:HiddenField>
        </div>
    </div>
</asp:Content>
