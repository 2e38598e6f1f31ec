<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" Inherits="Atten_OT_OTEmpList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container dashcontainer">
        <div class="dashBox">
            <div class="card-header">
                <h3 class="Cardhead">
                    <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
                    <div class="backbutton padTop">
                        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"></asp:HyperLink>
                    </div>
                </h3>
                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
            </div>
            <div class="errorDivBlock">
                    <asp:Label ID="lblMsg" runat="server"></asp:Label>
                    <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                </div>
                <div class="deletebutton" style="padding: 3% 0% !important;">
                    <asp:Button CssClass="button btDelete" ID="btnDelete" runat="server" Text="Delete" OnClick="btnDelete_Click" />
                </div>
            <div class="card-body">
                <div id="divlistview" runat="server">
                    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1"
                        OnPagePropertiesChanged="ListView1_PagePropertiesChanged"
                        OnItemDataBound="ListView1_ItemDataBound"
                        OnDataBound="ListView1_DataBound"
                        OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
                        <LayoutTemplate>
                            <div id="itemPlaceHolder" runat="server">
                            </div>
                            <div id="divPager" runat="server" class="paginationBox">
                                <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                                    <Fields>
                                        <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«" PreviousPageText="‹" ShowFirstPageButton="true" ShowNextPageButton="false" ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                        <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                        <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»" NextPageText="›" ShowFirstPageButton="false" ShowNextPageButton="true" ShowPreviousPageButton="false" ShowLastPageButton="true" />
                                    </Fields>
                                </asp:DataPager>
                            </div>
                        </LayoutTemplate>
                        <ItemTemplate>
                           
                                <div id="lnkViewDetail" runat="server" class="boxContent">
                                <div id="divBox" runat="server" class="boxContent">
                                    <asp:CheckBox ID="chkItem" runat="server" CssClass="ml-1 mr-1 chkSelectChild" />
                                    <asp:Literal ID="ltrAppOTDt" runat="server"></asp:Literal>
                                    <asp:Literal ID="ltrShiftDetails" runat="server"></asp:Literal>
                                    <asp:Literal ID="ltrTimeDetails" runat="server"></asp:Literal>
                                    <asp:Label ID="lblActualOT" runat="server" Text="Actual OT"></asp:Label>
                                    <asp:Label ID="lblInOTHrsActual" runat="server" Text='<%# Eval("InOTHrsActual") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblInOTHrsByEMP" runat="server" Text='<%# Eval("InOTHrsByEMP") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblInOTHrsByHOD" runat="server" Text='<%# Eval("InOTHrsByHOD") %>'></asp:Label>
                                    <asp:Label ID="lblOutOTHrsActual" runat="server" Text='<%# Eval("OutOTHrsActual") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblOutOTHrsByEMP" runat="server" Text='<%# Eval("OutOTHrsByEMP") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblOutOTHrsByHOD" runat="server" Text='<%# Eval("OutOTHrsByHOD") %>'></asp:Label></td>
                                                            </tr>
                                                            <tr>
                                                                <td><asp:Label ID="lblTotalOT" runat="server" Text="Total OT"></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblOTHrsActual" runat="server" Text='<%# Eval("OTHrsActual") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblOTHrsByEMP" runat="server" Text='<%# Eval("OTHrsByEMP") %>'></asp:Label></td>
                                                                <td class="tableRowContent">
                                                                    <asp:Label ID="lblOTHrsByHOD" runat="server" Text='<%# Eval("OTHrsByHOD") %>'></asp:Label></td>
                                                            </tr>
                                                            <tr id="trTotalCOData" runat="server">
                                                                <td style="color: green;">Total CO</td>
                                                                <td class="tableRowContent">&nbsp;</td>
                                                                <td class="tableRowContent" style="color: green;">
                                                                    <asp:Label ID="lblCOPlusHrsEmp" runat="server" Text='<%# Eval("COPlusHrsEmp") %>'></asp:Label></td>
                                                                <td class="tableRowContent" style="color: green;">
                                                                    <asp:Label ID="lblCOPlusHrsHOD" runat="server" Text='<%# Eval("COPlusHrsHOD") %>'></asp:Label></td>
                                                            </tr>
                                    <asp:Literal ID="ltrCategory" runat="server"></asp:Literal>
                                </div>
                                    </div>
                            
                            <div>
                                <asp:HiddenField ID="hdnReqId" runat="server" Value='<%# Eval("ReqId") %>' />
                                <asp:HiddenField ID="hdnDt" runat="server" Value='<%# Eval("dt") %>' />
                                <asp:HiddenField ID="hdnReqDt" runat="server" Value='<%# Eval("ReqDt") %>' />
                                <asp:HiddenField ID="hdnShiftCode" runat="server" Value='<%# Eval("ShiftCode") %>' />
                                <asp:HiddenField ID="hdnShiftInTime" runat="server" Value='<%# Eval("ShiftInTime") %>' />
                                <asp:HiddenField ID="hdnShiftOutTime" runat="server" Value='<%# Eval("ShiftOutTime") %>' />
                                <asp:HiddenField ID="hdnInTime" runat="server" Value='<%# Eval("InTime") %>' />
                                <asp:HiddenField ID="hdnOutTime" runat="server" Value='<%# Eval("OutTime") %>' />
                                <asp:HiddenField ID="hdnOTCategory" runat="server" Value='<%# Eval("OTCategory") %>' />
                                <asp:HiddenField ID="hdnRemark" runat="server" Value='<%# Eval("Remark") %>' />
                                

                                <asp:HiddenField ID="hdnEmp_code" runat="server" Value='<%# Eval("Emp_code") %>' />
                                <asp:HiddenField ID="hdnEmp_t_code" runat="server" Value='<%# Eval("emp_t_code") %>' />
                            </div>
                        </ItemTemplate>
                    </asp:ListView>
                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected1"></asp:SqlDataSource>

                    <div>
                        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
                        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
                        <asp:HiddenField ID="hdnEmpCode" runat="server" />
                        <asp:HiddenField ID="hdnNomenclatureOT" runat="server" />
                    </div>
                </div>
            </div>
        </div>

        <div class="titleLeaveList">
            <h3></h3>
        </div>
        <div class="backbutton padTop">
        </div>



    </div>
</asp:Content>
