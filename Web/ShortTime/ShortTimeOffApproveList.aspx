<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="ShortTimeOffApproveList.aspx.cs" Inherits="ShortTime_ShortTimeOffApproveList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">

    <div class="container dashcontainer">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" class="lblTopHeader" runat="server" Text=""></asp:Label>
            </h3>
            <asp:Label ID="lblHeader" class="lblHeader" runat="server" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink CssClass="backArrow" ID="btnBack" runat="server"  >
                Back
            </asp:HyperLink>
        </div>
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div class="paginationBox" id="divPager" runat="server">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField FirstPageText="&laquo;" PreviousPageText="&lsaquo;" ShowFirstPageButton="True" ShowNextPageButton="False" ShowPreviousPageButton="True" ShowLastPageButton="False"
                                    ButtonType="Link" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField LastPageText="&raquo;" NextPageText="&rsaquo;" ShowFirstPageButton="false" ShowNextPageButton="True" ShowPreviousPageButton="false" ShowLastPageButton="True"
                                    ButtonType="Link" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div class="boxContent" id="divBox" runat="server">
                        <div class="leftContentRow">
                            <div class="checkBoxDivInner">
                                <asp:CheckBox ID="chkItem" runat="server" />
                            </div>
                        </div>
                        <div class="rightContentMain">
                            <div class="rightContentRow">
                                <div class="appNo">
                                    <asp:Label ID="lblAppID" Text='<%# Eval("TransNo") %>' runat="server"></asp:Label>
                                    </div>

                            </div>
                            <div class="rightContentRow">
                                <div class="empCode">
                                    <asp:Label ID="lblEmp_Code" Text='<%# Eval("emp_t_code") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="namePatch">
                                    <asp:Label ID="lblDesigName" runat="server" Text=""></asp:Label>
                                    -
                                <asp:Label ID="lbldept" runat="server" Text=""></asp:Label>
                                    - <asp:Label ID="lblEmpName" Text='<%# Eval("emp_name") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblReqDate" Text='<%# Eval("Req_Date") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                               <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblWorkLogDate" Text='<%# Eval("WorkLogDate") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblLeaveReqType" Text='<%# Eval("LeaveReqType") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblLeave_Minutes" Text='<%# Eval("Leave_Minutes") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblLeave_FromTime" Text='<%# Eval("Leave_FromTime") %>' runat="server"></asp:Label>
                                    -
                                <asp:Label ID="lblLeave_ToTime" Text='<%# Eval("Leave_ToTime") %>' runat="server"></asp:Label>
                                    - <asp:Label ID="lblAppStatus" Text='<%# Eval("AppStatus") %>' runat="server"></asp:Label>
                                    -
                                <asp:Label ID="lblAppr_Date" Text='<%# Eval("Appr_Date") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="rowContent">
                                    <asp:Label ID="lblRemark" Text='<%# Eval("Remark") %>' runat="server"></asp:Label>
                                    </div>
                            </div>
                         
                            
                        </div>
                    </div>
                    <div>
                        <asp:HiddenField ID="hdnEmpid" runat="server" Value='<%# Eval("Emp_code") %>' />
                        <asp:HiddenField ID="hdnRequestID" runat="server" Value='<%# Eval("TransNo") %>' />
                        <asp:HiddenField ID="hdnApproverCode" runat="server" Value='<%# Eval("Appr_Emp_Code") %>' />
                        <asp:HiddenField ID="hdnReqDate" runat="server" Value='<%# Eval("Req_Date") %>' />
                        <asp:HiddenField ID="hdnFromTime" runat="server" Value='<%# Eval("Leave_FromTime") %>' />
                        <asp:HiddenField ID="hdnRequestType" runat="server" Value='<%# Eval("LeaveReqType") %>' />
                        <asp:HiddenField ID="hdnMinuts" runat="server" Value='<%# Eval("Leave_Minutes") %>' />
                        <asp:HiddenField ID="hdnWorkLogDate" runat="server" Value='<%# Eval("WorkLogDate") %>' />
                        <asp:HiddenField ID="HiddenField1" runat="server" Value='<%# Eval("WorkLogDate") %>' />
                        <asp:HiddenField ID="HiddenField2" runat="server" Value='<%# Eval("WorkLogDate") %>' />
                    </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected" />
        </div>
        <div>
            <asp:Panel runat="server" ID="pnlEdit">
                <div class="rightContentRow">
                    <div class="deciDD">
                        <asp:TextBox ID="txtRemark" placeholder="Remark" MaxLength="255" runat="server"></asp:TextBox>
                        </div>
                        <div class="deciDD">
                        <asp:DropDownList CssClass="deciDD" ID="drpAppStatus" runat="server"></asp:DropDownList>
                    </div>
                </div>
                <div class="errorDivBlock">
                    <asp:Label CssClass="lblMsg noFound" ID="lblMsg" runat="server"></asp:Label>
                    <asp:Label ID="lblErrMsg" ForeColor="Red" runat="server"></asp:Label>
                </div>
                <div class="buttonRow">
                    <div class="buttonRow">
                        <asp:Button CssClass="bgbutton" ID="btnSave" runat="server" Text="Save" OnClientClick="return chkSelection()" OnClick="btnSave_Click" />
                    </div>
                </div>
            </asp:Panel>
        </div>
             <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
            <asp:HiddenField ID="hdnUDAType" runat="server" />
            <asp:HiddenField ID="hdnDAType" runat="server" />
            <asp:HiddenField ID="hdnCallFrom" runat="server" />
        </div>
    </div>
</asp:Content>
