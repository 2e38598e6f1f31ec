<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="True" Inherits="fenceApplication" CodeFile="fenceApplicationReq.aspx.cs" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack = "True" ValidateRequestMode="Disabled"%>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>

            <div class="container">
                <div class="titleLeaveList">
                    <h3>
                        <asp:Label ID="lblTopHeader" Text="" runat="server"></asp:Label></h3>
                    <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label>
                </div>
                <div class="backbutton padTop">
                    <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
                    </asp:HyperLink>
                </div>
                <div class="leaveBox">
                
                        <asp:MultiView ID="MultiView1" runat="server">
                            <asp:View ID="view1" runat="server">
                                <div id="div1" runat="server">
                                    <div class="leaveButton">
                                        <asp:Button ID="btnAddExpense" runat="server" CssClass="ExpenseSmlbutton" Text="Add" OnClick="btnAddExpense_Click" />
                                        <asp:Button ID="btnRemove" runat="server" CssClass="ExpenseSmlbutton" Text="Remove" OnClientClick="return chkSelection();" OnClick="btnRemove_Click" />
                                    </div>
                                    <div class="leaveRow">
                                    </div>
                                </div>
                                <div class="errorDivBlock">
                                    <asp:Label ID="lblMsg1" runat="server" ForeColor="Red"></asp:Label>
                                    <asp:Label ID="lblErrMsg1" runat="server" CssClass="noFound"></asp:Label>
                                </div>
                                <div class="leaveRow" id="divTravelReqfront" runat="server">
                                    <div class="panelBlock marR">
                                        <div class="leaveLabel">
                                            <asp:Label ID="Label14" runat="server" Text="Search for"></asp:Label>
                                        </div>
                                        <div class="leaveInput">
                                            <asp:DropDownList ID="cboFields" runat="server" AutoPostBack="true" 
                                                onselectedindexchanged="cboFields_SelectedIndexChanged">
                                            </asp:DropDownList>
                                            <asp:TextBox ID="txtSearch" CssClass="input1" runat="server" AutoPostBack="true" Width="379px" 
                                                ontextchanged="txtSearch_TextChanged"></asp:TextBox>
                                        </div>
                                    </div>
                                </div>
                                <div id="divlistview">
                                    <table id="tbllegends" runat="server">
                                        <tr>
                                            <td>
                                                <b>Fence Master Legends:</b>
                                            </td>
                                            <td runat="server">
                                                <div style="height: 10px; width: 35px; background-color: rgba(255,255,0,0.4);"></div>
                                            </td>
                                            <td>
                                                <div style="height: 10px; width: 35px; background-color: rgba(0,128,0,0.5)"></div>
                                            </td>
                                            <td>
                                                <div style="height: 10px; width: 35px; background-color: rgba(255,165,0,0.5)"></div>
                                            </td>
                                        </tr>
                                    </table>
                                    <asp:ListView ID="listView1" runat="server" DataSourceID="SqlDataSource1" OnDataBound="listView1_DataBound" OnItemDataBound="listView1_ItemDataBound" OnPagePropertiesChanged="listView1_PagePropertiesChanged" OnSelectedIndexChanged="listView1_SelectedIndexChanged">
                                        <LayoutTemplate>
                                            <div id="itemPlaceHolder" runat="server">
                                            </div>
                                            <div class="paginationBox" id="divPager" runat="server">
                                                <asp:DataPager ID="DataPager1" runat="server" PageSize="5">
                                                    <Fields>
                                                        <asp:NextPreviousPagerField ButtonType="Link" FirstPageText="&#171;"
                                                            PreviousPageText="&#8249;" ShowFirstPageButton="True" ShowNextPageButton="False"
                                                            ShowPreviousPageButton="True" ShowLastPageButton="False" />
                                                        <asp:NumericPagerField ButtonCount="3" ButtonType="Link" />
                                                        <asp:NextPreviousPagerField ButtonType="Link" LastPageText="&#187;"
                                                            NextPageText="&#8250;" ShowFirstPageButton="False" ShowNextPageButton="True"
                                                            ShowPreviousPageButton="False" ShowLastPageButton="True" />
                                                    </Fields>
                                                </asp:DataPager>
                                            </div>
                                        </LayoutTemplate>
                                        <ItemTemplate>
                                            <asp:LinkButton ID="lnkViewDetail" runat="server" CommandName="Select"><div class="fenceborder" id="divBox" runat="server">
                                                    <asp:CheckBox ID="chkItem" runat="server" class="ExpenseChk" />
                                                                <asp:Label runat="server" Text="Fence Name:"></asp:Label>
                                                                <asp:Label ID="lblFenceName" runat="server" Text='<%# Convert.ToString(Eval("FenceName")) %>'></asp:Label>
                                                    <div class="NWX">
                                                        <asp:Label ID="lblNWY" runat="server" Text='<%# Convert.ToString(Eval("NWY")) %>'></asp:Label>
                                                    </div>
                                                    <div class="SWX">
                                                        <asp:Label ID="lblNEY" runat="server" Text='<%# Convert.ToString(Eval("NEY")) %>'></asp:Label>
                                                    </div>
                                                    <div class="NWY">
                                                        <asp:Label ID="lblNWX" runat="server" Text='<%# Convert.ToString(Eval("NWX")) %>'></asp:Label>
                                                    </div>
                                                    <div class="NEX">
                                                        <asp:Label ID="lblNEX" runat="server" Text='<%# Convert.ToString(Eval("NEX")) %>'></asp:Label>
                                                    </div>
                                                    <div class="SWY">
                                                        <asp:Label ID="lblSWY" runat="server" Text='<%# Convert.ToString(Eval("SWY")) %>'></asp:Label>
                                                    </div>
                                                    <div class="SEY">
                                                        <asp:Label ID="lblSEY" runat="server" Text='<%# Convert.ToString(Eval("SEY")) %>'></asp:Label>
                                                    </div>
                                                    <div class="SWX">
                                                        <asp:Label ID="lblSWX" runat="server" Text='<%# Convert.ToString(Eval("SWX")) %>'></asp:Label>
                                                    </div>
                                                    <div class="SEX">
                                                        <asp:Label ID="lblSEX" runat="server" Text='<%# Convert.ToString(Eval("SEX")) %>'></asp:Label>
                                                    </div>
                                                </div>
                                                <div>
                                                    <asp:HiddenField ID="hdnFenceIdVal" runat="server" Value='<%# Convert.ToString(Eval("FenceID")) %>' /><asp:HiddenField ID="hdnEmpCodeVal" runat="server" Value='<%# Convert.ToString(Eval("emp_code")) %>' /><asp:HiddenField ID="hdnReqStatus" runat="server" Value='<%# Convert.ToString(Eval("ReqStatus")) %>' />
                                                </div>
                                            </asp:LinkButton>
                                        </ItemTemplate>
                                    </asp:ListView>
                                    <asp:SqlDataSource ID="SqlDataSource1" runat="server" OnSelected="SqlDataSource1_Selected"></asp:SqlDataSource>
                                    <asp:HiddenField ID="hdnTotalRecordCount" runat="server" />
                                    <asp:HiddenField ID="hdnFenceID" runat="server" />
                                    <asp:HiddenField ID="hdnexistRecord" runat="server" />
                                    <asp:HiddenField ID="hdnEmpCode" runat="server" />
                                    <asp:HiddenField ID="hdnAllowEmpfence" runat="server" />
                                </div>
                            </asp:View>
                            <asp:View ID="view2" runat="server">
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label1" runat="server" Text="Fence Name: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtFenceName" runat="server" CssClass="input1" MaxLength="60"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label2" runat="server" Text="North West Longitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtNWY" placeholder="for eg. 72.851739" CssClass="input1" runat="server" MaxLength="10" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label3" runat="server" Text="North East Longitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtNEY" placeholder="for eg. 72.852063" CssClass="input1" runat="server" MaxLength="10" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label4" runat="server" Text="North West Latitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtNWX" placeholder="for eg. 19.164463" CssClass="input50" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label5" runat="server" Text="North East Latitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtNEX" placeholder="for eg. 19.164467" CssClass="input50" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label6" runat="server" Text="South West Longitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtSWY" placeholder="for eg. 72.851775" CssClass="input1" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label7" runat="server" Text="South East Longitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtSEY" placeholder="for eg. 72.852077" CssClass="input1" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label8" runat="server" Text="South West Latitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtSWX" placeholder="for eg. 19.164268" CssClass="input50" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="leaveRow">
                                    <div class="leaveLabel">
                                        <asp:Label ID="Label9" runat="server" Text="South East Latitude: *"></asp:Label>
                                    </div>
                                    <div class="leaveInput">
                                        <asp:TextBox ID="txtSEX" placeholder="for eg. 19.164282" CssClass="input50" MaxLength="10" runat="server" onkeypress="return onlyNumberNew(event)"></asp:TextBox>
                                    </div>
                                </div>
                                <div class="errorDivBlock">
                                    <asp:Label ID="lblErrMsg" runat="server" ForeColor="Red"></asp:Label><asp:Label ID="lblMsg" runat="server" CssClass="noFound"></asp:Label>
                                </div>
                                <div class="leaveButton">
                                    <asp:Button ID="btnSave" CssClass="input1 bgbutton" runat="server" Text="Save" OnClientClick="return ValidateForm();" OnClick="btnSave_Click" ValidationGroup="groupSave" />
                                    <asp:Button ID="btnCancel" CssClass="input1 button" runat="server" Text="Cancel" OnClick="btnCancel_Click" />
                                </div>
                            </asp:View>
                        </asp:MultiView>
               
                </div>
            </div>

       
</asp:Content>
