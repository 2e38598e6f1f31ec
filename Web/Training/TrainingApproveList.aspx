<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeBehind="TrainingApproveList.aspx.cs" Inherits="Training_TrainingApproveList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="HeaderContent" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList" style="padding-bottom:0px !important;">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
            </h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>       
        <div id="divlistview">
            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ReqNo,Emp_code"
                OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound"
                OnPagePropertiesChanged="ListView1_PagePropertiesChanged">
                <LayoutTemplate>
                    <div id="itemPlaceHolder" runat="server">
                    </div>
                    <div id="divPager" runat="server" class="paginationBox">
                        <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                            <Fields>
                                <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«" PreviousPageText="‹"
                                    ShowFirstPageButton="true" ShowNextPageButton="false"
                                    ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»" NextPageText="›"
                                    ShowFirstPageButton="false" ShowNextPageButton="true"
                                    ShowPreviousPageButton="false" ShowLastPageButton="true" />
                            </Fields>
                        </asp:DataPager>
                    </div>
                </LayoutTemplate>
                <ItemTemplate>
                    <div id="divBox" runat="server" class="boxContent">
                        <div class="rowContentEmp">
                            <div class="leftSection">
                                <div class="empPhoto">
                                    <img id="imgEmpPhoto" runat="server" src="" alt="Profile Pic" />
                                </div>
                                <div>
                                    <asp:Label ID="lblTrainingType" runat="server"></asp:Label>
                                </div>
                            </div>
                            <div>
                                <div>
                                    <asp:Label ID="lblEmp_Name" runat="server" Text='<%# Eval("Emp_Name") %>'></asp:Label>
                                </div>
                                <div class="empCode">
                                    -
                                    <asp:Label ID="lblEmp_Code" runat="server" Text='<%# Eval("emp_t_code") %>'></asp:Label>
                                </div>
                                <div class="checkBoxClick">
                                    <asp:CheckBox ID="chkItem" runat="server" />
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="namePatch">
                                    <asp:Label ID="lblDesigName" runat="server" Text=""></asp:Label>
                                </div>
                                <div>
                                    <asp:Label ID="lbldept" runat="server" Text=""></asp:Label>
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div class="date">
                                    <asp:Label ID="lblTopicName" runat="server" Text='<%# Eval("TopicName") %>'></asp:Label>
                                </div>
                                <div class="date">
                                    <asp:Label ID="lblTR_NAME" runat="server" Text='<%# Eval("TR_NAME") %>'></asp:Label>
                                </div>
                            </div>
                            <div class="rightContentRow">
                                <div>
                                    <asp:Literal ID="lblRemark" runat="server" Mode="Encode" Text='<%# Eval("Remark") %>'></asp:Literal>
                                </div>
                                <div>
                                    <asp:Literal ID="lblApprFeedback" runat="server" Mode="Encode" Text='<%# Eval("feedback_Apr") %>'></asp:Literal>
                                </div>
                            </div>
                        </div>
                    </div>
                    <div>
                        <asp:HiddenField ID="hdnEmpid" runat="server" Value='<%# Eval("Emp_code") %>' />
                        <asp:HiddenField ID="hdnReqNo" runat="server" Value='<%# Eval("ReqNo") %>' />
                         <asp:HiddenField ID="hdnIsLocked" runat="server" Value='<%# Eval("islocked") %>' />
                    </div>
                </ItemTemplate>
            </asp:ListView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
        </div>
        <div>
            <asp:Panel ID="pnlEdit" runat="server">
                <div>
                    <div>
                        <div>
                            <asp:TextBox ID="txtRemark" runat="server" placeholder="remarks" MaxLength="255"></asp:TextBox>
                        </div>
                        <div class="deciDD">
                            <asp:DropDownList ID="drpAppStatus" runat="server" CssClass="deciDD"></asp:DropDownList>
                        </div>
                    </div>
                    <div class="errorDivBlock">
                        <asp:Label ID="lblMsg" runat="server" CssClass="lblMsg" ForeColor="#006699"></asp:Label>
                        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                    </div>
                    <div class="buttonRow">
                        <div class="buttonRow">
                            <asp:Button ID="btnSave" runat="server" OnClientClick="return chkSelection()" CssClass="bgbutton" Text="Save" OnClick="btnSave_Click" />
                        </div>
                    </div>
                </div>
            </asp:Panel>
        </div>
        <div class="hiddenFileds">
            <asp:HiddenField ID="hdnReqestFilter" runat="server" />
            <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        </div>
    </div>
</asp:Content>
