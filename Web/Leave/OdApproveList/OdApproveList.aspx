<%@ Page Title="" Language="VB" MasterPageFile="~/MasterPg.master" AutoEventWireup="false" CodeFile="OdApproveList.aspx.vb" Inherits="Leave_OdApproveList" MaintainScrollPositionOnPostBack="true" ViewStateEncryptionMode="Always" ValidateRequest="false" %>
<asp:Content runat="server" ContentPlaceHolderID="HeadContentPlaceHolder">
    <link href="../css/LeaveLists.css" rel="stylesheet" />
    <link href="../css/LeaveApplications.css" rel="stylesheet" />
    <link href="../css/dataGrid.css" rel="stylesheet" />
    <link href="../css/DataPager.css" rel="stylesheet" />
    

    <style>
    </style>


</asp:Content>
<asp:Content ID="Content1" runat="server" ContentPlaceHolderID="BodyContentPlaceHolder">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" CssClass="lblTopHeader" runat="server" Text=""></asp:Label>
            </h3>
            <asp:Label ID="lblHeader" CssClass="lblHeader" runat="server" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink runat="server" ID="btnBack" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div class="paginationBox" id="divPager" runat="server">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField ButtonType="Link" ShowFirstPageButton="True"
                                    ShowNextPageButton="False" ShowPreviousPageButton="True"
                                    FirstPageText="&laquo;" PreviousPageText="&lsaquo;"
                                    ShowLastPageButton="False" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField ButtonType="Link" ShowFirstPageButton="False"
                                    ShowNextPageButton="True" ShowPreviousPageButton="False"
                                    LastPageText="&raquo;" NextPageText="&rsaquo;"
                                    ShowLastPageButton="True" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div class="boxContent" id="divBox" runat="server">
                        <div class="rowContentEmp">
                            <div class="leftSection">
                                <div class="empPhoto">
                                    <img src="" id="imgEmpPhoto" alt="Profile Pic" runat="server" />
                                </div>

                                <asp:Label ID="lblDays" runat="server" Text='<%# Eval("Days") %>'></asp:Label>

                                <p class="transno">
                                    <asp:Label ID="lblTransNo" runat="server" Text='<%# Eval("Transno") %>'></asp:Label>
                                </p>

                                <div class="empApplyDate">
                                    <asp:Label ID="lblApply_Date" runat="server" Text='<%# Eval("Apply_Date") %>'></asp:Label>
                                    </div>
                                </div>
                                <div class="rightContentRow">
                                    <div class="empName">
                                        <asp:Label ID="lblEmp_Name" runat="server" Text='<%# Eval("Emp_Name") %>'></asp:Label>
                                    </div>
                                    <div class="empCode">
                                        -
                                        <asp:Label ID="lblEmp_Code" runat="server" Text='<%# Eval("Emp_Code") %>'></asp:Label>
                                    </div>
                                    <div class="checkBoxClick">
                                        <asp:CheckBox ID="chkItem" runat="server" />
                                    </div>
                                </div>
                                <div class="rightContentRow">
                                    <div class="namePatch">
                                        <asp:Label runat="server" ID="lblDesigName" Text=""></asp:Label>
                                    <span class="org-dot">•</span>
                                    <asp:Label runat="server" ID="lbldept" Text=""></asp:Label>
                                </div>

                                <div class="dateDetiles">
                                    <p class="fromDate">
                                        <asp:Label ID="lblFrom_Date" runat="server" Text='<%# Eval("From_Date") %>'></asp:Label>
                                            <asp:Label ID="lblStartType" runat="server" Text=""></asp:Label>
                                        </p>
                                        <p>
                                            <asp:Label ID="lblFrom_Day" runat="server" Text=""></asp:Label>
                                        -
                                    </p>
                                    <p class="fromDate">
                                        <asp:Label ID="lblTo_Date" runat="server" Text='<%# Eval("To_Date") %>'></asp:Label>
                                            <asp:Label ID="lblLastType" runat="server" Text=""></asp:Label>
                                        </p>
                                        <p>
                                            <asp:Label ID="lblTo_Day" runat="server" Text=""></asp:Label>
                                    </p>
                                    <p>
                                        <asp:Literal ID="lblRemarks" runat="server" Mode="Encode" Text='<%# Eval("Remarks") %>'></asp:Literal>
                                    </p>
                                    <p>
                                        <asp:Literal ID="lblApprFeedback" runat="server" Mode="Encode" Text='<%# Eval("feedback_Apr") %>'></asp:Literal>
                                    </div>
                                </div>
                                 <div class="rightContentRow">
                                    <asp:LinkButton ID="btnView" runat="server" Style="color:blue;" CommandArgument='<%# Eval("Emp_Code") %>' CommandName="ViewGrid" Text="Show Swipe" ></asp:LinkButton>

                                <asp:GridView ID="gvDetails" runat="server" CellPadding="6" CellSpacing="6" AutoGenerateColumns ="False">
                                    <HeaderStyle BackColor="#f8f9fa" />
                                    <Columns>
                                        <asp:TemplateField HeaderText="Entry Date">
                                            <ItemTemplate>
                                                <asp:Label ID="lblDate" runat="server" Text='<%#Eval("Dt", "{0:dd-MMM-yyyy}")%>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                        <asp:TemplateField HeaderText="Time">
                                            <ItemTemplate>
                                                <asp:Label ID="lblEntry_Time" runat="server" Text='<%#Eval("Entry_Time", "{0:HH:mm tt}")%>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                        <asp:TemplateField HeaderText="In/Out">
                                            <ItemTemplate>
                                                <asp:Label ID="lblIn_Out" runat="server" Text='<%#Eval("In_Out")%>'></asp:Label>
                                            </ItemTemplate>
                                        </asp:TemplateField>
                                    </Columns>

                                </asp:GridView>
                            </div>
                        </div>
                    </div>
                    <asp:HiddenField ID="hdnTransNo" runat="server" Value='<%# Eval("TransNo") %>' />
                    <asp:HiddenField ID="hdnEmpid" runat="server" Value='<%# Eval("Empid") %>' />
                    <asp:HiddenField ID="hdntype1" runat="server" Value='<%# Eval("type1") %>' />
                    <asp:HiddenField ID="hdnhalftype1" runat="server" Value='<%# Eval("halftype1") %>' />
                    <asp:HiddenField ID="hdntype2" runat="server" Value='<%# Eval("type2") %>' />
                    <asp:HiddenField ID="hdnhalftype2" runat="server" Value='<%# Eval("halftype2") %>' />
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
        </div>
        <div>
            <asp:Panel ID="pnlEdit" runat="server">
                <div class="remarksBox">
                    <div class="remarks">
                        <div class="labelLeave" style="width:27%;">                            
                            <asp:Label runat="server" ID="lblrmark">Remarks *</asp:Label>
                        </div>
                        <div class="remarksInput">
                            <asp:TextBox runat="server" ID="txtRemark" MaxLength="255" placeholder="remarks"></asp:TextBox>
                        </div>
                        <div class="deciDD">
                            <asp:DropDownList CssClass="deciDD" runat="server" ID="drpAppStatus"></asp:DropDownList>
                        </div>
                    </div>
                    <div class="errorDivBlock">
                        <asp:Label runat="server" ID="lblMsg" ForeColor="#006699"></asp:Label>
                        <asp:Label runat="server" ID="lblErrMsg" ForeColor="Red"></asp:Label>
                    </div>
                    <div class="buttonRow">
                        <div class="buttonRow">
                            <asp:Button ID="btnSave" runat="server" Text="Save" CssClass="bgbutton" OnClientClick="return chkSelection()" />
                        </div>
                    </div>
                </div>
            </asp:Panel>
            <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnRequestForModule" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
             <asp:HiddenField ID="hdnRemark" runat="server" />
        </div>
    </div>
</asp:Content>
