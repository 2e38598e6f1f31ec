<%@ Page Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="myLoc.aspx.cs" Inherits="myLoc" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequest="false" %>

<asp:Content ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>

<asp:Content ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div>
        <div>
            <asp:Label ID="lblGenErr" runat="server" ForeColor="Red"></asp:Label>
            <asp:MultiView ID="MultiView1" runat="server">

                <asp:View ID="listView" runat="server">

                    <div class="titleLeaveList">
                        <h3>
                            <asp:Label ID="Label3" runat="server" Text="Attendance"></asp:Label></h3>
                        <asp:Label ID="Label4" runat="server" CssClass="lblHeader" Text="List"></asp:Label>
                        <div>
                            <div>
                                <asp:HyperLink ID="btnBack2" runat="server" CssClass="backArrow">Back</asp:HyperLink>
                            </div>
                        </div>
                    </div>

                    <div class="leaveRow">
                        <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label>
                    </div>

                    <div id="divFilter" runat="server" class="Filter" style="display: none">
                        <div class="leaveRow">
                            <div class="panelBlock marR">
                                <div class="leaveLabel">
                                    <asp:Label ID="Label6" runat="server" Text="From Date"></asp:Label>
                                </div>
                                <div class="leaveInput">
                                    <asp:TextBox ID="txtFromDate" runat="server" CssClass="frmDate datepicker" MaxLength="9" placeholder="From Date"></asp:TextBox>
                                </div>
                            </div>
                            <div>
                                <div>
                                    <asp:TextBox ID="txtToDate" runat="server" CssClass="toDate datepicker" MaxLength="9" placeholder="To Date"></asp:TextBox>
                                </div>
                            </div>
                        </div>
                        <div id="DivEmplist" runat="server" class="leaveRow" visible="false">
                            <div>
                                <div>
                                    <asp:DropDownList ID="drpEmpList" runat="server" CssClass="form-control select2 clsempdropdown" Width="300px"></asp:DropDownList>
                                </div>
                           </div>
                        </div>
                        <div>
                            <div>
                                <div>
                                    <asp:DropDownList ID="ddlClockIn" runat="server" CssClass="form-control" AutoPostBack="false" OnSelectedIndexChanged="ddlClockIn_SelectedIndexChanged">
                                        <asp:ListItem Value="All" Text="All"></asp:ListItem>
                                        <asp:ListItem Value="Clock In" Text="Clock In"></asp:ListItem>
                                        <asp:ListItem Value="Clock Out" Text="Clock Out"></asp:ListItem>
                                    </asp:DropDownList>
                                </div>
                            </div>
                            <div class="panelBlock">
                                <div class="leaveLabel"></div>
                                <asp:Button ID="btnRefresh" runat="server" CssClass="bgbutton" OnClientClick="return ValidateList();" Style="margin-top: 9%" Text="Refresh" OnClick="btnRefresh_Click" />
                            </div>
                        </div>
                    </div>
                    <div id="divlistview">
                        <ul class="timeline">
                            <asp:ListView ID="ListView1" runat="server" DataSourceID="SqlDataSource1" OnPagePropertiesChanged="ListView1_PagePropertiesChanged" OnItemDataBound="ListView1_ItemDataBound" OnDataBound="ListView1_DataBound">
                                <LayoutTemplate>
                                    <div id="itemPlaceHolder" runat="server" class="test">
                                    </div>
                                    <div id="divPager" runat="server" class="paginationBox">
                                        <asp:DataPager ID="DataPager1" runat="server" PageSize="6">
                                            <Fields>
                                                <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="«" PreviousPageText="‹" ShowFirstPageButton="true" ShowNextPageButton="false" ShowPreviousPageButton="true" ShowLastPageButton="false" />
                                                <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                                <asp:NextPreviousPagerField ButtonType="Link" LastPageText="»" NextPageText="›" ShowFirstPageButton="false" ShowNextPageButton="true" ShowPreviousPageButton="false" ShowLastPageButton="true" />
                                            </Fields>
                                        </asp:DataPager>
                                    </div>
                                </LayoutTemplate>
                                <ItemTemplate>
                                    <li>
                                        <i class="far fa-clock timeline-Clock"></i>
                                        <p id="pEmpdtl" runat="server" class="timeline-location">
                                            <b>
                                                <asp:Label ID="lblEmpName" runat="server" Text='<%# Eval("emp_name") %>'></asp:Label>
                                                <asp:Label ID="lblSep" runat="server" Text=" - "></asp:Label>
                                                <asp:Label ID="lblEmpTCode" runat="server" Text='<%# Eval("emp_t_code") %>'></asp:Label>
                                            </b>
                                        </p>
                                        <br />
                                        <div class="timeline-time">
                                            <asp:Label ID="lblInOut" runat="server"></asp:Label>
                                            <asp:Label ID="lblEntryTime" runat="server" Text='<%# Eval("EntryTime") %>'></asp:Label>
                                        </div>
                                        <div class="timeline-Date ">
                                            <asp:Label ID="lblEntryDt" runat="server" Text='<%# Eval("EntryDt") %>'></asp:Label></a>
                                            <asp:Label ID="lblAppliedBy" runat="server" Text='<%# Eval("AppliedBy") %>'></asp:Label>
                                        </div>
                                        <p>
                                            <asp:Label ID="lbllocationInfo1" runat="server" Text='<%#: Eval("locationInfo") %>'></asp:Label>

                                            <br />
                                            
                                            <asp:Label ID="lblRemark" runat="server" CssClass="Cust-lblRemark" Text='<%#: Eval("MobEmpRemark") %>'></asp:Label>
                                        </p>
                                        <div class="Cust-lblDiffTime ">
                                            <asp:Label ID="lblDiffTime" runat="server" Text=""></asp:Label>
                                        </div>
                                        

                                        <asp:HiddenField ID="hdnLatiCoords" runat="server" Value='<%# Eval("LatiCoords") %>' />
                                        <asp:HiddenField ID="hdnLangCoords" runat="server" Value='<%# Eval("LangCoords") %>' />
                                        <asp:HiddenField ID="hdnInOutFlag" runat="server" Value='<%# Eval("InOutFlag") %>' />
                                        <asp:HiddenField ID="hdnlblTime" runat="server" Value='<%# Eval("EntryTime") %>' />
                                        <div>
                                            <div>
                                                <asp:Label ID="lbllocationInfo" runat="server" Text='<%# Eval("locationInfo") %>'></asp:Label>
                                                <div>
                                                    <div>
                                                    <div id="pEntryDt" runat="server" class="timeSection">
                                                        <p class="label">
                                                            
                                                        </p>
                                                    </div>
                                                    <div id="pEntryTime" runat="server" class="timeSection">
                                                        <p class="label">
                                                            
                                                        </p>
                                                    </div>
                                                </div>
                                            </div>
                                        </div>
                                    </div>
                                </ItemTemplate>
                            </asp:ListView>
                            <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
                        </ul>
                    </div>
                </asp:View>

                <asp:View ID="listMap" runat="server">

                    <div class="titleLeaveList">
                        <h3>
                            <asp:Label ID="Label5" runat="server" Text="Attendance"></asp:Label></h3>
                        <asp:Label ID="lblMarkinOutHead" runat="server" CssClass="lblHeader" Text=""></asp:Label>
                    </div>

                    <div class="backbutton padTop">
                        <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow"> Back</asp:HyperLink>
                    </div>

                    <br />

                    <div class="leaveRow">
                        <asp:Label ID="lblMsgErrClock" runat="server" CssClass="warning" ForeColor="Red"></asp:Label>
                    </div>

                    
                    <div id="dvEmp" runat="server" class="leaveRow">
                        <div class="leaveLabel">
                            <asp:Label ID="Label7" runat="server" Text="Select Employee *"></asp:Label>
                        </div>
                        
                        <div>
                            
                            <asp:DropDownList ID="ddlEmplist" runat="server" AutoPostBack="true" CssClass="select2" OnSelectedIndexChanged="ddlEmplist_SelectedIndexChanged"></asp:DropDownList>
                        </div>
                    </div>

                    

                    <div class="leaveRow">
                        <div class="remarkblock">
                            <p>
                                <asp:Label ID="lblMacDateTime1" runat="server" Text="" Font-Size="13px" Style="display: none"></asp:Label>
                            </p>
                        </div>
                    </div>
                    <div class="leaveRow">
                        <div class="remarkblock">
                            <asp:DropDownList ID="ddlTimeZones" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddlTimeZones_SelectedIndexChanged"></asp:DropDownList>
                            <img id="imgEmp" runat="server" alt="Image" src="" style="display: none; height: 190px; width: 190px" />
                            <asp:TextBox ID="txtRemark" runat="server" data-maxchar="100" CssClass="CustRemark" TextMode="MultiLine"></asp:TextBox>
                        <div id="divMap" runat="server" class="MapDiv">
                            <div id="map"></div>
                           
                        </div>

                        <div>
                            <h3>
                                <asp:Label ID="lblTopHeader" runat="server" CssClass="lblTopHeader" Text=""></asp:Label><i id="locMarker" runat="server" class="custIconCommon fas fa-map-marker-alt"></i>
                                <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>

                            </h3>
                        </div>
                    </div>
                    </div>

                    <div id="divFence" runat="server" class="leaveRow">
                        <div class="panelBlock marR">
                            <div class="leaveLabel">
                                <asp:Label ID="Label14" runat="server" Text="Select fence *"></asp:Label>
                            </div>
                            <div class="leaveInput">
                                <asp:DropDownList ID="ddlFence" runat="server" CssClass="Select2"></asp:DropDownList>
                            </div>
                        </div>
                    </div>

                    
                    <div id="divCovid" runat="server" class="leaveRow">
                        <div class="leaveLabel">
                            <asp:Label ID="lblCapTemp" runat="server" Text="Body Temperature"></asp:Label>
                        </div>
                        <div class="leaveInput">
                            <asp:TextBox ID="txtBodyTemp" runat="server" CssClass="input1 tdAlignRight" MaxLength="6" onchange="RoundDecimalVal(2,'txtBodyTemp')" onkeypress="return OnlyNumberWithDecimal('txtBodyTemp')" Text="0.00"></asp:TextBox>
                        </div>
                        <div class="leaveRow hidden">
                            <div class="leaveLabel">
                                <asp:Label ID="lblTempNoate" runat="server" Text="Max permissible temperature Allowed:"></asp:Label>
                            </div>
                        </div>
                        <fieldset>
                            <asp:Label ID="Label8" runat="server" class="lblCon" Text="Zone"></asp:Label>
                            <div>
                                <asp:RadioButtonList ID="rdConZone" runat="server" RepeatColumns="2" RepeatLayout="Flow" RepeatDirection="Horizontal" CssClass="hidden">
                                    <asp:ListItem class="btn btn-success" Text="Non Containtment" Value="1" Selected="True"></asp:ListItem>
                                    <asp:ListItem class="btn btn-danger" Text="Containtment" Value="2"></asp:ListItem>
                                </asp:RadioButtonList>
                                
                            </div>
                        </fieldset>
                        
                    </div>
                    <div>
                        <div>
                            <asp:LinkButton ID="btnAddNew" runat="server" CssClass="custbutton custcircle" OnClientClick="return take_snapshot();" OnClick="btnAddNew_Click">
                                <div class="ClockinoutBtn">
                                    <asp:Label ID="lblClockstats" runat="server" Text=""></asp:Label>
                                    <br />
                                    <asp:Label ID="lblDateTime" runat="server" CssClass=" dispDate" Text=""></asp:Label><asp:Label ID="lblMacDateTime" runat="server" Text="" Font-Size="13px"></asp:Label>
                                </div>
                            </asp:LinkButton>

                        </div>
                    </div>

                </asp:View>

                <asp:View ID="editView" runat="server">
                    <div>
                        <div>
                            <asp:TextBox ID="txtlocationInfo" runat="server"></asp:TextBox>
                                <div>
                                    <div>
                                        <asp:Label ID="Label1" runat="server" Text="Latitude"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtLatiCoords" runat="server" Enabled="false"></asp:TextBox>
                                    </div>
                                </div>
                                <div>
                                    <div>
                                        <asp:Label ID="Label2" runat="server" Text="Longitude"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtLangCoords" runat="server" Enabled="false"></asp:TextBox>
                                    </div>
                                </div>
                            <asp:Button ID="btnSave" runat="server" CssClass="button" Text="Update my location" OnClick="btnSave_Click" />
                            <asp:Button ID="btnCancel" runat="server" CssClass="button" Text="Cancel" OnClick="btnCancel_Click" />
                        </div>
                    </div>

                </asp:View>
            </asp:MultiView>
        </div>
    </div>


    <div id="snackbar">
        <asp:Label ID="lblSnackBar" runat="server" Text=""></asp:Label>
    </div>

    <div class="errorDivBlock">
        <asp:Label ID="lblMsg" runat="server"></asp:Label>
    </div>
    <div class="hiddenFileds">
        <asp:HiddenField ID="hdnLog" runat="server" />
        <asp:HiddenField ID="hdnLat" runat="server" />
        <asp:HiddenField ID="hdnCity" runat="server" />
        <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
        <asp:HiddenField ID="hdnCallFrom" runat="server" />
        <asp:HiddenField ID="hdnReqFrom" runat="server" />
        <asp:HiddenField ID="hdnSaveEmpImgMobile" runat="server" />
        <asp:HiddenField ID="hdnImage" runat="server" />
        <asp:HiddenField ID="hdnAllowEmpfence" runat="server" />
        <asp:HiddenField ID="hdnMobileIOApproval" runat="server" />
        <asp:HiddenField ID="hdnIsMapView" runat="server" />
        <asp:HiddenField ID="hdnNoConMarkInOut" runat="server" />
        <asp:HiddenField ID="hdnIsMapVisible" runat="server" />
        <asp:HiddenField ID="hdnMacTimeEnabled" runat="server" />
        <asp:HiddenField ID="hdnMacdatetime" runat="server" />
        <asp:HiddenField ID="hdnServerTime" runat="server" />
        <asp:HiddenField ID="hdnUploadedFile" runat="server" />
        <asp:HiddenField ID="hdnEmpTCode" runat="server" />
        <asp:HiddenField ID="hdnUploadedFileErr" runat="server" />
        <asp:HiddenField ID="hdnSaveEmpHDImg" runat="server" />
        <asp:HiddenField ID="hdnSelectedEmp" runat="server" />
        <asp:HiddenField ID="hdnMaximumTemp" runat="server" />
        <asp:HiddenField ID="hdnShowCovidField" runat="server" />
        <asp:HiddenField ID="hdnSetZoneVal" runat="server" />
        <asp:HiddenField ID="hdnShowSnackBar" runat="server" />
        <asp:HiddenField ID="hdnLocMandatory" runat="server" />
        <asp:HiddenField ID="hdnShowFenceFor" runat="server" />
        <asp:HiddenField ID="hdnCaptureClientIp" runat="server" />
        <asp:HiddenField ID="hdnTimeZoneId" runat="server" />
        <asp:HiddenField ID="hdnRemarkMandatory" runat="server" />
        <asp:HiddenField ID="hdnIsCameraLoaded" runat="server" />
        <asp:HiddenField ID="hdnKey" runat="server" Value="" />
        <asp:HiddenField ID="hdnKeyOwner" runat="server" Value="" />
    </div>
</asp:Content>
