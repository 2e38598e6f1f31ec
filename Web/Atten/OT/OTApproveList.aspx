<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true"
    CodeFile="OTApproveList.aspx.cs" Inherits="Atten_OT_OTApproveList" ValidateRequest="false" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
    <script>
        function pageLoad() {
            $('.countRemarks').keyup(function () {
                var rowCount = ($(this).val().length + 1);
                $(this).attr('placeholder', 'Remarks' + "(" + (300 - rowCount) + ")");
            });

            $('.OTHRS').keyup(function () {
                var inOT = $(this).parents('tr:first').find(".InOtHrsByHOD").val();
                var outOT = $(this).parents('tr:first').find(".OutOtHrsByHOD").val();
                var sumOT = Number(inOT || 0) + Number(outOT || 0);
                var sumOT = sumOT.toFixed(2);
                $(this).parents('tr:first').find(".OTHRS").val(sumOT);
            });

            $('.CORRECTION').keyup(function () {
                var ToOT = $(this).parents('tr:first').find(".COPlusHrsHOD").val(); //To OT Hrs
                var FromOT = $(this).parents('tr:first').find(".OTHRS").val(); //From OT Hrs
                var TotalOT = Number(FromOT || 0) - Number(ToOT || 0);
                var TotalOT = TotalOT.toFixed(2);
                if(TotalOT<0)
                {
                    alert("To OT hours should be less than From OT hours");
                    $(this).parents('tr:first').find(".COPlusHrsHOD").val(0);
                    return false;
                }
                $(this).parents('tr:first').find("[id$='txtCOPlusHrsHOD']").val(ToOT);
                $(this).parents('tr:first').find("[id$='txtOTHrsByHOD']").val(TotalOT);
            });
        }

        function chkSelection() {
            if ($('#<%=hdnOTRemarkMandatory.ClientID%>').val() == "1") {
                if ($('#<%=btnSave.ClientID%>').val() == 'Save') {
                    var noOfSelChkbx = 0;
                    var count = 0;
                    var lenTxtRemark = $('#<%=txtRemark.ClientID%>').val().length;
                    $('input[id$=chkItem]:checkbox').each(function () {
                        if (this.checked) {
                            noOfSelChkbx = noOfSelChkbx + 1;
                            if (lenTxtRemark == 0) {
                                if (this.parentNode.id) {
                                    var dtdetails = $(this).closest('div');
                                    var strRemarks = $(dtdetails).find(".Remarks").val();
                                    if (strRemarks != null && strRemarks != undefined) {
                                        if (strRemarks.trim().length > 0) {
                                            count = count + 1;
                                        }
                                    }
                                }
                            }
                        }
                    });
                    if (noOfSelChkbx == count && noOfSelChkbx != 0) {
                        count = 0;
                    }
                    if (count > 0) {
                        alert('Please Enter Remarks');
                        return false;
                    }
                    else {
                        return true;
                    }
                }
                else {
                    return true;
                }
            }
        }
    </script>
</asp:Content>

<asp:Content ID="body" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
    <div class="container dashcontainer">
        <div class="dashBox">
            <div class="card-header">
                <h3 class="Cardhead">
                    <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label>
                    <div class="backbutton padTop">
                        <asp:HyperLink ID="btnBack" runat="server"  CssClass="backArrow"></asp:HyperLink>
                    </div>
                </h3>
                <asp:Label ID="lblHeader" runat="server" Text="" CssClass="lblHeader"></asp:Label>
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
                <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
            </div>
            <div class="card-body">
                <div id="divlistview">

                    <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged"  OnDataBound="ListView1_DataBound" OnItemDataBound="ListView1_ItemDataBound" OnSelectedIndexChanged="ListView1_SelectedIndexChanged">
                        <LayoutTemplate>
                            <div runat="server" id="itemPlaceHolder">
                            </div>
                            <div class="paginationBox" runat="server" id="divPager">
                                <asp:DataPager ID="DataPager1" runat="server" PageSize="10">
                                    <Fields>
                                        <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«"
                                            PreviousPageText="‹" ShowFirstPageButton="True"
                                            ShowNextPageButton="False" ShowPreviousPageButton="True" ShowLastPageButton="False" />
                                        <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                        <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»"
                                            NextPageText="›" ShowFirstPageButton="False"
                                            ShowNextPageButton="True" ShowPreviousPageButton="False" ShowLastPageButton="True" />
                                    </Fields>
                                </asp:DataPager>
                            </div>
                        </LayoutTemplate>

                        <ItemTemplate>
                            
                            <div runat="server" id="lnkViewDetail" class="boxContent">
                                <div class="boxContent" runat="server" id="divBox">
                                    <div>
                                    <asp:CheckBox ID="chkItem" runat="server" CssClass="ml-1 mr-1 chkSelectChild" />
                                    <div class="leaveRow">
                                        <div class="leaveLabel">
                                            Emp
                                        </div>
                                        <div class="leaveValue">
                                            <asp:Literal ID="ltrEmpDetails" runat="server"></asp:Literal>
                                        </div>
                                        <div class="leaveLabel">
                                            Date
                                        </div>
                                        <div class="leaveValue">
                                            <asp:Literal ID="ltrAppOTDt" runat="server"></asp:Literal>
                                        </div>
                                        <div class="leaveLabel">
                                            Shift
                                        </div>
                                        <div class="leaveValue">
                                            <asp:Literal ID="ltrShiftDetails" runat="server"></asp:Literal>
                                        </div>
                                        <div class="leaveLabel">
                                            Time
                                        </div>
                                        <div class="leaveValue">
                                            <asp:Literal ID="ltrTimeDetails" runat="server"></asp:Literal>

                                        </div>
                                    </div>
                                    <table>
                                        <tr>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblActualOT" runat="server" Text="Actual OT"></asp:Label>
                                            </td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblInOTHrsActual" runat="server" Text='<%#Eval("InOTHrsActual") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblInOTHrsByEMP" runat="server" Text='<%#Eval("InOTHrsByEMP") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                
                                                <asp:TextBox ID="txtInOtHrsByHOD" runat="server" CssClass="inputOT InOtHrsByHOD" MaxLength="5"
                                                    autocomplete="off" Width="60px" Text='<%#Eval("InOTHrsByHOD") %>'></asp:TextBox>
                                            </td>
                                        </tr>
                                        <tr>
                                            <td class="tableRowContent">&nbsp;</td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblOutOTHrsActual" runat="server" Text='<%#Eval("OutOTHrsActual") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblOutOTHrsByEMP" runat="server" Text='<%#Eval("OutOTHrsByEMP") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                
                                                <asp:TextBox ID="txtOutOtHrsByHOD" runat="server" CssClass="inputOT OutOtHrsByHOD" MaxLength="5"
                                                     autocomplete="off" Width="60px" Text='<%#Eval("OutOTHrsByHOD") %>'></asp:TextBox>
                                            </td>
                                        </tr>
                                        <tr>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblTotalOT" runat="server" Text="Total OT"></asp:Label>
                                            </td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblOTHrsActual" runat="server" Text='<%#Eval("OTHrsActual") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                <asp:Label ID="lblOTHrsByEMP" runat="server" Text='<%#Eval("OTHrsByEMP") %>'></asp:Label></td>
                                            <td class="tableRowContent">
                                                
                                                <asp:TextBox ID="txtOTHrsByHOD" runat="server" CssClass="inputOT OTHRS" MaxLength="5"
                                                    Enabled="False" autocomplete="off" Width="60px" Text='<%#Eval("OTHrsByHOD") %>'></asp:TextBox>
                                            </td>
                                        </tr>
                                    
                                        <tr id="trTotalCOData" runat="server">
                                            <td runat="server" style="color: green;">Total CO</td>
                                            <td class="tableRowContent">&nbsp;</td>
                                            <td class="tableRowContent" runat="server" style="color: green;">
                                                <asp:Label ID="lblCOPlusHrsEmp" Text='<%#Eval("COPlusHrsEmp") %>' runat="server"></asp:Label></td>
                                            <td class="tableRowContent" runat="server" style="color: green;">
                                                
                                                <asp:TextBox ID="txtCOPlusHrsHOD" runat="server" CssClass="inputOT" MaxLength="5" Width="60px"
                                                    onchange="checknum(this)" autocomplete="off" Text='<%#Eval("COPlusHrsHOD") %>'></asp:TextBox>
                                            </td>
                                        </tr>
                                    </table>
                                    <div class="leaveRow">
                                        <div class="leaveLabel">
                                            <b>Ca/CO Remarks: </b>
                                        </div>
                                        <div class="leaveValue">
                                            <asp:Literal ID="ltrCategory" runat="server"></asp:Literal>
                                        </div>
                                        <div class="leaveValue">
                                            <div class="leaveLabel">
                                                <b><asp:Label ID="lblManagerRemark" runat="server" Text="Manager Remarks :"></asp:Label> </b>
                                            </div>
                                            <asp:TextBox ID="txtManagerRemark" runat="server" CssClass="countRemarks" placeholder="remarks"
                                                TextMode="MultiLine" MaxLength="255"></asp:TextBox>
                                        </div>
                                    </div>
                                    </div>
                                </div>
                            </div>
                            
                            <div>
                                <asp:HiddenField ID="hdnReqId" runat="server" Value='<%#Eval("ReqId") %>' />
                                <asp:HiddenField ID="hdnAppDt" runat="server" Value='<%#Eval("dt") %>' />
                                <asp:HiddenField ID="hdnReqDt" runat="server" Value='<%#Eval("ReqDt") %>' />
                                <asp:HiddenField ID="hdnShiftCode" runat="server" Value='<%#Eval("ShiftCode") %>' />
                                <asp:HiddenField ID="hdnShiftInTime" runat="server" Value='<%#Eval("ShiftInTime") %>' />
                                <asp:HiddenField ID="hdnShiftOutTime" runat="server" Value='<%#Eval("ShiftOutTime") %>' />
                                <asp:HiddenField ID="hdnInTime" runat="server" Value='<%#Eval("InTime") %>' />
                                <asp:HiddenField ID="hdnOutTime" runat="server" Value='<%#Eval("OutTime") %>' />
                                <asp:HiddenField ID="hdnOTCategory" runat="server" Value='<%#Eval("OTCategory") %>' />
                                <asp:HiddenField ID="hdnOTCategoryId" runat="server" Value='<%#Eval("OTCategoryId") %>' />
                                <asp:HiddenField ID="hdnRemark" runat="server" Value='<%#Eval("Remark") %>' />
                                <asp:HiddenField ID="hdnEmp_code" runat="server" Value='<%#Eval("Emp_code") %>' />
                                <asp:HiddenField ID="hdnEmp_name" runat="server" Value='<%#Eval("emp_name") %>' />
                                <asp:HiddenField ID="hdnEmp_t_code" runat="server" Value='<%#Eval("emp_t_code") %>' />
                                <asp:HiddenField ID="hdnhod_empCode" runat="server" Value='<%#Eval("hod_empCode") %>' />
                                <asp:HiddenField ID="hdnDocName" runat="server" Value='<%#Eval("DocName") %>' />
                                <asp:HiddenField ID="hdnApr_Rmrk" runat="server" Value='<%#Eval("Apr_Rmrk") %>' />
                            </div>
                        </ItemTemplate>
                    </asp:ListView>
                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected1">            
                    </asp:SqlDataSource>

                    <div>
                        <asp:HiddenField ID="hdnReqestFilter" runat="server" />
                        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
                        <asp:HiddenField ID="hdnEmpCode" runat="server" />
                        <asp:HiddenField ID="hdnNomenclatureOT" runat="server" />
                        <asp:HiddenField ID="hdnCallfrm" runat="server" />
                        <asp:HiddenField ID="hdnOTCategoryDefined" runat="server" />
                        <asp:HiddenField ID="hdnOTtoCOPlusApproval" runat="server" />
                        <asp:HiddenField ID="hdnNoHRAprOT" runat="server" />
                        <asp:HiddenField ID="hdnOTRemarkMandatory" runat="server" />
                    </div>
                    <div runat="server" id="dvStatusControls" visible="false">
                        <div class="leaveRow">
                            <div class="leaveLabel">
                                Remarks
                            </div>
                            <asp:TextBox ID="txtRemark" runat="server" CssClass="countRemarks" placeholder="remarks"
                                MaxLength="255" TextMode="MultiLine"></asp:TextBox>
                            <asp:Button ID="btnApprRemarkApply" runat="server" CssClass="button" Text="Apply"
                                onclick="btnApprRemarkApply_Click" />
                        </div>
                        <div class="leaveRow">
                            <div class="leaveLabel">
                                Status : &nbsp;&nbsp;
                            </div>
                            <asp:DropDownList ID="drpAppStatus" runat="server" CssClass="deciDD" 
                                Style="width: 35% !important;">
                            </asp:DropDownList>
                        </div>

                        <asp:Panel ID="pnlEdit" runat="server">
                            <div class="leaveRow">
                                <div class="leaveValue">
					                <div class="divBtnDiv">
						                <asp:Button ID="btnSave" runat="server" OnClientClick="return chkSelection()" CssClass="bgbutton"
							                Text="Save" onclick="btnSave_Click" />
						            </div>
				                </div>
			                </div>
			            </asp:Panel>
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
