<%@ Page Language="C#" Culture="auto" AutoEventWireup="true" MasterPageFile="~/MasterPg.master"
    CodeFile="OTApply.aspx.cs" Inherits="Atten_OT_OTApply" Title="" ViewStateEncryptionMode="Always"
    MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
    <script src="../../Script/calendar.js" type="text/javascript"></script>
   
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>

    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label runat="server" ID="lblTopHeader" CssClass="lblTopHeader" Text="OT"></asp:Label>
                <asp:Label runat="server" ID="lblHeader" CssClass="lblHeader" Text="Apply"></asp:Label></h3>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink runat="server" ID="btnBack" CssClass="backArrow"></asp:HyperLink>
        </div>

        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <Triggers>
                <asp:PostBackTrigger ControlID="btnUpdate" />
            </Triggers>
            <ContentTemplate>
                <div class="content">
                    <div class="leaveRow">
                        <div class="leaveLabel">
                            For Date *
                        </div>
                        <div class="leaveInput h70">
                            <asp:TextBox runat="server" ID="txtForDate" CssClass="frmDate" MaxLength="9"
                                autocomplete="off" AutoPostBack="True" OnTextChanged="txtForDate_TextChanged"
                                Width="40%"></asp:TextBox>
                        </div>
                        
                    </div>
                    <div class="leaveRow" runat="server" id="divShiftDetails" visible="false">
                        <table>
                            <tr>
                                <td>
                                    <asp:Literal ID="litShiftDetails" runat="server"></asp:Literal>
                                </td>
                            </tr>
                            <tr>
                                <td>
                                    <asp:Literal ID="litTimeDetails" runat="server"></asp:Literal>
                                </td>
                            </tr>
                        </table>
                    </div>
                    <div class="leaveRow" runat="server" id="divList" visible="false">
                        <asp:Panel ID="Panel1" runat="server" CssClass="dataList">
                            <table class="tableLeaveList" width="100%">
                                <tbody>
                                    <tr class="headerRow" bgcolor="White">
                                        <th abbr="Period">
                                            Total Hrs
                                        </th>
                                        <th>
                                            In OT
                                        </th>
                                        <th>
                                            Out OT
                                        </th>
                                        <th>
                                            OT
                                        </th>
                                        <th>
                                            Type
                                        </th>
                                        <th>
                                            Early OUT
                                        </th>
                                    </tr>
                                    <tr>
                                        <td align="center">
                                            <asp:Label ID="lblTotalHrs" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                        <td align="right">
                                            <asp:Label ID="lblInOTHrs" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                        <td align="right">
                                            <asp:Label ID="lblOutOTHrs" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                        <td align="right">
                                            <asp:Label ID="lblOTHrs" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                        <td>
                                            <asp:Label ID="lblType" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                        <td align="right">
                                            <asp:Label ID="lblLateHrs" Text="0" runat="server" ApplyStyleSheetSkin="true"></asp:Label></td>
                                    </tr>
                                </tbody>
                            </table>

                            <asp:Label ID="lblMsg2" runat="server" ForeColor="#006699" ApplyStyleSheetSkin="true"></asp:Label>
                        </asp:Panel>
                    </div>
                    <div class="leaveRow" runat="server" id="divOTCOHrs" visible="true">
                        <table>
                            <tr>
                                <td class="tdAlignLeft">
                                    <asp:Literal ID="litTotalCOHrsinMnth" runat="server"></asp:Literal>
                                </td>
                                <td>
                                    <asp:Literal ID="litTotalOTHrsinMnth" runat="server"></asp:Literal>
                                </td>
                            </tr>
                        </table>
                    </div>

                    <div class="leaveRow">
                        <div class="panelBlock panelBlockForOT">
                            <div class="leaveLabel">
                                <asp:Label ID="lblInOTHours" runat="server" Text="In OT Hrs *" ApplyStyleSheetSkin="true"></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:TextBox ID="txtInOtHours" Width="85px" onchange="checknum(this)" ApplyStyleSheetSkin="true"
                                    runat="server" CssClass="tdAlignRight InOTHrs" MaxLength="5" autocomplete="off"></asp:TextBox>
                            </div>
                        </div>
                        <div class="panelBlock panelBlockForOT">
                            <div class="leaveLabel">
                                <asp:Label ID="lblOutOTHours" runat="server" Text="Out OT Hrs *" ApplyStyleSheetSkin="true"></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:TextBox ID="txtOutOTHours" Width="85px" onchange="checknum(this)" ApplyStyleSheetSkin="true"
                                    runat="server" CssClass="tdAlignRight OutOTHrs" MaxLength="5" autocomplete="off"></asp:TextBox>
                            </div>
                        </div>
                        <div class="panelBlock panelBlockForOT">
                            <div class="leaveLabel">
                                <asp:Label ID="lblTotalOTHours" runat="server" Text="Total OT Hrs *" ApplyStyleSheetSkin="true"></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:TextBox ID="txtOTHours" Width="85px" onchange="checknum(this)" ApplyStyleSheetSkin="true"
                                    runat="server" CssClass="tdAlignRight TotalOTHrs" MaxLength="5" Enabled="false"></asp:TextBox>
                                <asp:HiddenField ID="hdnOTHours" runat="server" />
                            </div>
                        </div>
                    </div>
                    <div class="leaveRow" runat="server" id="divCOHrs" visible="false">
                        <div class="leaveLabel" style="float: none;">
                            <asp:Label ID="lblTotalCOHrs" runat="server" Text="Total CO Hours *" ApplyStyleSheetSkin="true"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtTotalCOHrs" Width="80px" onchange="checknum(this)" CssClass="tdAlignRight"
                                runat="server" ApplyStyleSheetSkin="true" MaxLength="5" autocomplete="off"></asp:TextBox>

                        </div>
                        &nbsp;&nbsp;&nbsp;<asp:CheckBox ID="chkTotalOTAsCO" ApplyStyleSheetSkin="true" runat="server" Text="&nbsp; Consider Total OT as CO"
                            AutoPostBack="True" OnCheckedChanged="chkTotalOTAsCO_CheckedChanged" CssClass="cb" />
                           
                    </div>
                    <div class="leaveRow">
                        <div class="leaveLabel">
                            <asp:Label ID="lblOTCategory" runat="server" Text="OT Category *" ApplyStyleSheetSkin="true"></asp:Label>
                        </div>
                        <asp:Panel ID="pnlOTCategory" runat="server">
                            <asp:DropDownList ID="drpOTCategory" ApplyStyleSheetSkin="true" runat="server" DataSourceID="SqlDataSource2"
                                DataTextField="Remark" DataValueField="ReasonId">
                            </asp:DropDownList>
                            <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
                        </asp:Panel>
                    </div>
                    <div class="leaveRow">
                        <div class="leaveLabel">
                            <asp:Label ID="lblRemark" runat="server" Text="Remark" ApplyStyleSheetSkin="true"></asp:Label>
                        </div>
                        <asp:TextBox ID="txtRemark" ApplyStyleSheetSkin="true" CssClass="countRemarks" runat="server"
                            TextMode="MultiLine"></asp:TextBox>
                    </div>
                    <div class="leaveRow" runat="server" id="trAtchDoc">
                        <div class="leaveLabel" style="margin-top: 3px;">
                            <asp:Label ID="lblDoc" runat="server" Text="Attach Document" ApplyStyleSheetSkin="true"></asp:Label>
                        </div>
                    </div>
                    <div class="row leaveRow">
                        <div class="col-sm-7" style="padding-right: 0px; width:75%;">
                            <asp:FileUpload ID="FileUpload1" runat="server" ApplyStyleSheetSkin="true" CssClass="fileupload" />
                        </div>
                        <div class="col-sm-4" style="padding-left: 0px;width:25%;">
                            <asp:Button runat="server" ApplyStyleSheetSkin="true" ID="btnUpdate" CssClass="button btUpload"
                                Text="Upload" OnClick="btnUpdate_Click" />
                        </div>
                    </div>
                    <div class="leaveRow" runat="server" id="Div1">
                        <asp:HyperLink ID="lnkExpVouchDoc" runat="server" ApplyStyleSheetSkin="true" Font-Bold="False"
                            ForeColor="#006666" Font-Underline="True"></asp:HyperLink>
                        <asp:ImageButton ID="imgDelFile" runat="server" ApplyStyleSheetSkin="true" ImageUrl="~/images/remove.jpg"
                            Height="14px" Width="14px" ToolTip="Remove Attachment" OnClick="imgDelFile_Click" />
                    </div>
                    <asp:Label ID="lblErrMsg" runat="server" ApplyStyleSheetSkin="true" CssClass="errorMsg"></asp:Label>
                    <div class="leaveButton">
                        <asp:Button ID="btnSave" Text="Save" ApplyStyleSheetSkin="true" CssClass="bgbutton" runat="server"
                            OnClientClick="return validateData();" OnClick="btnSave_Click" />
                        <asp:Button ID="btnReset" Text="Reset" ApplyStyleSheetSkin="true" CssClass="button"
                            runat="server" OnClick="btnReset_Click" />
                        <div style="height: 20px">
                        </div>
                    </div>

                    <asp:HiddenField ID="hdnReqId" runat="server" />
                    <asp:HiddenField ID="hdnApp_date" runat="server" />
                    <asp:HiddenField ID="hdnEditLock" runat="server" />
                    <asp:HiddenField ID="hdnOTApproveFromShift" runat="server" />
                    <asp:HiddenField ID="hdnOTCategoryDefined" runat="server" />
                    <asp:HiddenField ID="hdnOTtoCOPlusApproval" runat="server" />
                    <asp:HiddenField ID="hdnOTtoCOPastDays" runat="server" />
                    <asp:HiddenField ID="hdnDAType1" runat="server" />
                    <asp:HiddenField ID="hdnDAType2" runat="server" />
                    <asp:HiddenField ID="hdnAttenGroupId" runat="server" />
                    <asp:HiddenField ID="hdnOTAllow" runat="server" />
                    <asp:HiddenField ID="hdnCOPlusAllow" runat="server" />
                    <asp:HiddenField ID="hdnEmpCode" runat="server" />
                    <asp:HiddenField ID="hdnNomenclatureOT" runat="server" />
                    <asp:HiddenField ID="hdnUploadedFile" runat="server" />
                    <asp:HiddenField ID="hdnAttachOTDOC" runat="server" />
                    <asp:HiddenField ID="hdnRestictOTHrs" runat="server" />
                    <asp:HiddenField ID="hdnQutr1inhrs" runat="server" />
                    <asp:HiddenField ID="hdnQutr2inhrs" runat="server" />
                    <asp:HiddenField ID="hdnQutr3inhrs" runat="server" />
                    <asp:HiddenField ID="hdnQutr4inhrs" runat="server" />
                    <asp:HiddenField ID="hdnRemarkmendatory" runat="server" />
                </div>
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>
</asp:Content>
