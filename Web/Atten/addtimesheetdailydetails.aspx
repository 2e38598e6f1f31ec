<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="addtimesheetdailydetails.aspx.cs" Inherits="Atten_AddTimeSheetDailyDetails" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label></h3>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"> Back </asp:HyperLink>
        </div>
        <div>
            <div class="leaveRow">
                <div class="panelBlock marR">
                    <div class="dayBlock2">
                        <div class="leaveLabel">
                        </div>
                        <div class="leaveInput">
                        <asp:DropDownList ID="drpTimeSheet" runat="server" AutoPostBack="true" OnSelectedIndexChanged="drpTimeSheet_SelectedIndexChanged">
                        </asp:DropDownList>
                        <asp:DropDownList ID="drpTimeSheetProjId" runat="server" Visible="false">
                        </asp:DropDownList>
                        </div>
                    </div>
                </div>
                <div class="panelBlock marR">
                    <div class="dayBlock2">
                        <div class="leaveLabel">
                            <asp:Label ID="Label1" runat="server" Text="Form Date"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtFromDate" runat="server" Enabled="false"></asp:TextBox>
                        </div>
                    </div>
                </div>
                <div class="panelBlock">
                    <div class="dayBlock2">
                        <div class="leaveLabel">
                            <asp:Label ID="Label2" runat="server" Text="To Date"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtToDate" runat="server" Enabled="false"></asp:TextBox>
                        </div>
                    </div>
                </div>
            </div>
            <asp:Panel ID="pnlEntry" runat="server">
                <div class="leaveRow">
                    <div id="divEffectiveDate" runat="server" class="panelBlock marR">
                        <div class="leaveLabel">
                            Effective Date *
                        </div>
                        <div class="leaveInput h70">
                            <asp:TextBox ID="txtEffectiveDate" runat="server" CssClass="effctDate" placeholder="Effective Date"
                                onchange="getTimeDifference()" onblur="this.style.borderColor='#CCC'" MaxLength="9"
                                AutoPostBack="true" OnTextChanged="txtEffectiveDate_TextChanged"></asp:TextBox>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="leaveLabel">
                            Actual Date *
                        </div>
                        <div class="leaveInput h70">
                            <asp:TextBox ID="txtActualDate" runat="server" CssClass="actDate" onblur="this.style.borderColor='#CCC'"
                                placeholder="Actual Date" AutoPostBack="true" onchange="getTimeDifference()" MaxLength="9"
                                OnTextChanged="txtActualDate_TextChanged"></asp:TextBox>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="leaveInput h70">
                            <asp:Button ID="btnShowFilter" runat="server" CssClass="ShowFilterPanel" Text="Show Filter" OnClick="btnShowFilter_Click" />
                        </div>
                    </div>
                </div>
                <div id="dvShowFilter" runat="server" class="divFilter" visible="false">
                <div class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblGroupAccNo1" runat="server" Text=""></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpGroupAccNo1" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpGroupAccNo1_SelectedIndexChanged">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblGroupAccNo2" runat="server" Text=""></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpGroupAccNo2" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpGroupAccNo2_SelectedIndexChanged">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblGroupAccNo3" runat="server" Text=""></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpGroupAccNo3" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpGroupAccNo3_SelectedIndexChanged">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblGroupAccNo4" runat="server" Text=""></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpGroupAccNo4" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpGroupAccNo4_SelectedIndexChanged">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblGroupAccNo5" runat="server" Text=""></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpGroupAccNo5" runat="server" CssClass="Select2" AutoPostBack="true" OnSelectedIndexChanged="drpGroupAccNo5_SelectedIndexChanged">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                </div>
                </div>
                <div class="leaveRow">
                    <div class="panelBlock">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                                <asp:Label ID="lblProjectGroup" runat="server" Text="Project *"></asp:Label>
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpProjectList" runat="server" AutoPostBack="true" CssClass="Select1">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                </div>
                <div class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                            </div>
                            <div class="leaveInput h70">
                                <asp:DropDownList ID="drpInvoiceable" runat="server">
                                </asp:DropDownList>
                            </div>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="dayBlock">
                            <div class="leaveLabel">
                            </div>
                            <div class="leaveInput h70">
                                <asp:TextBox ID="txtItemVal" runat="server" MaxLength="15" Style="text-align: right"></asp:TextBox>
                        </div>
                        </div>
                    </div>
                </div>

                <div id="divTime" runat="server" class="leaveRow">
                    <div class="panelBlock marR">
                        <div class="leaveLabel">
                        </div>
                        <div class="leaveInput h70">
                            <asp:TextBox ID="txtFromTime" runat="server" CssClass="frmTime" onblur="this.style.borderColor='#CCC'"
                                placeholder="From Time" onchange="getTimeDifference()"></asp:TextBox>
                        </div>
                    </div>
                    <div class="panelBlock">
                        <div class="leaveLabel">
                        </div>
                        <div class="leaveInput h70">
                            <asp:TextBox ID="txtToTime" runat="server" CssClass="toTime" onblur="this.style.borderColor='#CCC'"
                                placeholder="To Time" onchange="getTimeDifference()"></asp:TextBox>
                        </div>
                    </div>
                </div>
            </asp:Panel>
            <div class="leaveRow">
                <asp:Label ID="lblDispTotWorkHrs" runat="server"></asp:Label>
                <asp:Label ID="lblDispInOutTime" runat="server"></asp:Label>
                <div class="panelBlock marR">
                    <div class="leaveLabel">
                    </div>
                    <div class="leaveInput">
                        <asp:TextBox ID="txtWorkHours" runat="server" onchange="return getNumericHrs();" CssClass="disableInput" Text="0:0"></asp:TextBox>
                    </div>
                </div>
                <div class="panelBlock">
                    <div class="leaveLabel">
                    </div>
                    <div class="leaveInput">
                        <asp:TextBox ID="txtNumericWorkHours" runat="server" CssClass="disableInput" Text="0.0"></asp:TextBox>
                    </div>
                </div>
            </div>
            <div class="leaveRow">
                <div class="leaveLabel">
                    
                    <asp:Label ID="lblRemarks" runat="server" Text="Remarks"></asp:Label>
                </div>
                <asp:TextBox ID="txtTSRemark" runat="server" CssClass="TSRemark" Height="35px" placeholder="Remarks"
                    TextMode="MultiLine" MaxLength="100"></asp:TextBox>
                <p class="loginLabel" id="leftChar">
                </p>
            </div>
            <div class="clear">
            </div>
            <div class="errorDivBlock">
                <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                <asp:Label ID="lblMsg" runat="server"></asp:Label>
            </div>
            <div class="hiddenFileds">
                <asp:HiddenField ID="hdnDayTypeWorkingValidDates" runat="server" />
                <asp:HiddenField ID="hdnDayTypeWorking" runat="server" />
                <asp:HiddenField ID="hdnInTimeOutTimeValidation" runat="server" />
                <asp:HiddenField ID="hdnDoValidateActualHours" runat="server" />
                <asp:HiddenField ID="hdnTSShowEffectiveDate" runat="server" />
                <asp:HiddenField ID="hdnTSShowFrmTimeToTime" runat="server" />
                <asp:HiddenField ID="hdnTSMandatoryRemark" runat="server" />
                <asp:HiddenField ID="hdnDefaultServerTimeMode" runat="server" />
                 <asp:HiddenField ID="hdnShowActiveProject" runat="server" />
                <asp:HiddenField ID="hdnGroupAccNo1" runat="server" />
                <asp:HiddenField ID="hdnGroupAccNo2" runat="server" />
                <asp:HiddenField ID="hdnGroupAccNo3" runat="server" />
                <asp:HiddenField ID="hdnGroupAccNo4" runat="server" />
                <asp:HiddenField ID="hdnGroupAccNo5" runat="server" />
                <asp:HiddenField ID="hdnEmpcode" runat="server" />
                <asp:HiddenField ID="hdnProjectFilter" runat="server" />
                <asp:HiddenField ID="hdnProjectDeptID" runat="server" />
                <asp:HiddenField ID="hdnGrpAcc1Caption" runat="server" />
                <asp:HiddenField ID="hdnGrpAcc2Caption" runat="server" />
                <asp:HiddenField ID="hdnGrpAcc3Caption" runat="server" />
                <asp:HiddenField ID="hdnGrpAcc4Caption" runat="server" />
                <asp:HiddenField ID="hdnGrpAcc5Caption" runat="server" />
            </div>
            <div class="leaveButton">
                <asp:Button ID="btnSave" runat="server" CssClass="bgbutton" OnClientClick="return validateDetailEntry()" Text="Save" OnClick="btnSave_Click" />
                <asp:Button ID="btnClear" runat="server" CssClass="button" Text="Reset" OnClick="btnClear_Click" />
            </div>
        </div>
    </div>
</asp:Content>
