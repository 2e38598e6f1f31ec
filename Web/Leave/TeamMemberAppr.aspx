<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="TeamMemberAppr.aspx.cs" Inherits="Leave_TeamMemberAppr" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostback="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>

    <div class="container">
        <div class="titleLeaveList" style="padding: 0% 0% 0% 0% !important;">
            <h4 style="font-weight: bold; font-size: 19px;">
                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
            </h4>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow" Style="margin-bottom: 30px;">
                Back
            </asp:HyperLink>

        </div>
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <div id="divlistview" runat="server">

                    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1"
                        OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound"
                        OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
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
                            <asp:LinkButton ID="lnkViewDetail" runat="server" CommandName="Select"><div id="divBox" runat="server" class="boxContent divBox">

                                    <div class="rowContentEmp">
                                        <div class="leftSection">
                                            <div class="empPhoto">
                                                <img id="imgEmpPhoto" runat="server" src="" alt="Profile Pic" />
                                            </div>
                                        </div>
                                        <div>
                                            <asp:Label ID="lblTransNo" runat="server" Text='<%# Eval("TransNo") %>'></asp:Label>
                                        </div>
                                        <div>
                                            <div>
                                                <asp:Label ID="lblEmp_Name" runat="server" Text='<%#: Eval("Emp_Name") %>'></asp:Label>
                                                </div>
                                                <div class="empCode">
                                                    -
                                            <asp:Label ID="lblEmp_Code" runat="server" Text='<%#: Eval("emp_t_code") %>'></asp:Label>
                                            </div>
                                        </div>
                                    </div>
                                    <div>
                                        <asp:Label ID="lblAppDate" runat="server" Text='<%# Eval("AppDate") %>'></asp:Label>
                                    </div>
                                    <div>
                                        <asp:Label ID="lblFromDate" runat="server" Text='<%# Eval("FromDate") %>'></asp:Label>
                                    </div>
                                    <div>
                                        <asp:Label ID="lblToDate" runat="server" Text='<%# Eval("ToDate") %>'></asp:Label>
                                    </div>
                                    <div>
                                        <asp:Literal ID="LtrlRemark" runat="server" Mode="Encode" Text='<%# Eval("Remarks") %>'></asp:Literal>
                                    </div>
                                    <div>
                                        <asp:Literal ID="LtrllblDays" runat="server" Mode="Encode" Text='<%# Eval("Days") %>'></asp:Literal>
                                    </div>
                                    <div>
                                        <asp:Literal ID="LtrlLeaveType" runat="server" Mode="Encode" Text='<%# Eval("LeaveType") %>'></asp:Literal>
                                    </div>
                                </div></asp:LinkButton>
                            <div>
                            </div>
                        </ItemTemplate>
                    </asp:ListView>
                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
                </div>
                <div id="divExpenseDetails" runat="server" class="ExpenseDetails">
                    <div>
                        <span>
                                <i id="imgDownArrow" runat="server" style="font-size: 18px" class="fa fa-angle-down"></i>
                                           
                                <i id="imgUparrow" runat="server" style="font-size: 18px" class="fa fa-angle-up"></i>  </span>
                             
                                <br />
                               <span  style="float:left"> <asp:Label ID="lblEmpName" runat="server" Font-Size="13px"></asp:Label></span>
                        <table>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblGrade" runat="server"></asp:Label>
                                        </td>

                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblGroup" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblBranch" runat="server"></asp:Label>
                                        </td>

                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblDivision" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblDept" runat="server"></asp:Label>
                                        </td>

                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblCategory" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblDesignation" runat="server"></asp:Label>
                                        </td>

                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblUnit" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblJoiningDt" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td>
                                            <asp:Label ID="lblConfirm" runat="server"></asp:Label>
                                        </td>
                                    </tr>
                        </table>
                        <table>
                            <tr>
                                <td>
                                    <asp:Label ID="lblToDate" runat="server"></asp:Label>
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <asp:Label ID="Label3" runat="server">Half Type :</asp:Label>
                                </td>
                                <td>
                                    <asp:Label ID="lblType1" runat="server" Text="Type 1"></asp:Label>
                                    &nbsp;&nbsp;
                            <asp:Label ID="lblType2" runat="server" Text="Type 2"></asp:Label>
                                </td>
                            </tr>
                            
                            <tr>
                                <td>
                                    <asp:Label ID="Label7" runat="server">Leave Type :</asp:Label>
                                </td>
                                <td>
                                    <asp:Label ID="lblLeaveType" runat="server"></asp:Label>
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <asp:Label ID="Label9" runat="server">Perpous :</asp:Label>
                                </td>
                                <td>
                                    <asp:Label ID="lblRemark" runat="server"></asp:Label>
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <asp:Label ID="Label11" runat="server">Leave Category :</asp:Label>
                                </td>
                                <td>
                                    <asp:Label ID="lblLeaveCategory" runat="server"></asp:Label>
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <asp:Label ID="Label1" runat="server">Accepted *</asp:Label>
                                </td>
                                <td>
                                    <asp:DropDownList ID="cboStatus" runat="server" CssClass="form-control" Width="100px" AutoPostBack="true" OnSelectedIndexChanged="cboStatus_SelectedIndexChanged"></asp:DropDownList>
                                </td>
                            </tr>
                            <tr>
                                <td colspan="2">
                                    <asp:Label ID="Label2" runat="server">Reason</asp:Label>
                                </td>

                            </tr>
                            <tr>

                                <td colspan="2">
                                    <asp:TextBox ID="txtApprRemark" runat="server" Style="width: -webkit-fill-available; border-radius: 5px;" CssClass="input350" TextMode="MultiLine"></asp:TextBox>
                                </td>
                            </tr>
                            <tr>
                                <td style="vertical-align: middle;" colspan="2">

                                    <asp:CheckBox ID="chkAgree_DisAgree" runat="server" AutoPostBack="true" Text=" I agree to attend duty on behalf of  his/her request" OnCheckedChanged="chkAgree_DisAgree_CheckedChanged" />
                                </td>
                            </tr>
                            <tr>
                                <td colspan="2">
                                    <asp:Button ID="btnSave" runat="server" CssClass="clsbtnSave" Text="Save" OnClick="btnSave_Click" />

                                    <asp:Button ID="btnCancel" runat="server" CssClass="clsbtnCancel" Text="Cancel" OnClick="btnCancel_Click" />
                                </td>
                            </tr>
                        </table>
                    </div>

                    <div id="divEditView" runat="server">
                    </div>

                    <div class="errorDivBlock">
                        <asp:Label ID="lblMsg" runat="server" CssClass="lblMsg noFound"></asp:Label>
                        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                    </div>
                    <div class="hiddenFileds">
                        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
                        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
                        <asp:HiddenField ID="hdnShowAttenDayTypeTE" runat="server" />
                        <asp:HiddenField ID="hdnSetBackDateExpLimitforApr" runat="server" />
                        <asp:HiddenField ID="hdnCityTypeID" runat="server" />
                        <asp:HiddenField ID="hdnIsShowCurrency" runat="server" />
                        <asp:HiddenField ID="hdnSingleEmpCode" runat="server" />
                        <asp:HiddenField ID="hdnSingleVouchNo" runat="server" />
                        <asp:HiddenField ID="hdnExpToDate" runat="server" Value="" />
                        <asp:HiddenField ID="hdnFromDate" runat="server" Value="" />
                        <asp:HiddenField ID="hdnisChkCutoff" runat="server" Value="" />
                        <asp:HiddenField ID="HdnTransNo" runat="server" Value="" />
                        <asp:HiddenField ID="hdnShowHide" runat="server" Value="0" />
                    </div>
                </div>
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>

</asp:Content>
