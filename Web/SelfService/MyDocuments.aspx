<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true"
    CodeFile="MyDocuments.aspx.cs" Inherits="SelfService_MyDocuments" MaintainScrollPositionOnPostback="true"
    EnableSessionState="True" ValidateRequest="false" ViewStateEncryptionMode="Always" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
        <script>
                     //for clearing un wanted values from javascript from previous page
            $(function () {
                $('#<%=hdnCustDocname.ClientID%>').val("");
                $('#<%=hdnCustDocname.ClientID%>').trigger('click');
            });
        </script>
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
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
             Back
            </asp:HyperLink>
        </div>
        <div class="errorDivBlock">
            <asp:Label ID="lblErrMsg" runat="server" Style="margin-bottom: 10px;" ForeColor="Red"></asp:Label>
        </div>

        <div>
            <asp:Panel ID="pnlUpload" runat="server" CssClass="modalPopup" Style="display: none"
                Width="270px">
                <table>
                    <tr style="height: 10px">
                    </tr>
                    <tr>
                        <td>
                            <asp:Label ID="Label4" runat="server" Text="Upload File"></asp:Label>
                        </td>

                    </tr>
                    <tr>
                        <td>
                            <asp:AsyncFileUpload ID="fileuploadctrl" runat="server" OnClientUploadError="uploadError"
                                OnClientUploadComplete="uploadComplete" OnClientUploadStarted="Uploading" Width="200px"
                                OnUploadedComplete="fileuploadctrl_UploadedComplete" OnUploadedFileError="fileuploadctrl_UploadedFileError" />

                        </td>
                    </tr>
                    <tr>
                        <td>
                            <b style="font-size: 12px;">
                                <asp:Label ID="Label3" runat="server" Text="* File size must be less than "></asp:Label>
                                <%=Session["FileUploadSize"]%>
                                MB.
                            </b>
                        </td>
                    </tr>
                    <tr>
                        <td colspan="2">
                            <asp:Label ID="lblStatus" runat="server" Text="&nbsp;" Style="color: red;" Font-Bold="True"></asp:Label>
                        </td>
                    </tr>
                    <tr style="height: 10px">
                        <td></td>
                    </tr>
                    <tr>
                        <td>
                            <asp:Button ID="btnCancel" runat="server" Text="Close" OnClick="btnCancel_Click" />
                            <asp:HiddenField ID="hdnMMID1" ClientIDMode="Static" runat="server" />
                        </td>

                    </tr>

                </table>
            </asp:Panel>


            <table width="98%">
                <tr>
                    <td>
                        <fieldset style="margin-bottom: 40px;">
                            <legend style="text-align: left; background-color: #eee; border: 1px solid #ddd; width: 98%; font-size: 1rem;"><b>Documents</b></legend>
                            <asp:GridView ID="gvDetails" runat="server"
                                DataSourceID="SqlDataSource2" AutoGenerateColumns="true" CssClass="dataList" Width="98%" EmptyDataRowStyle-CssClass="gvshowEmptyData"
                                OnRowDataBound="gvDetails_RowDataBound">
                                <EmptyDataTemplate>
                                    <div align="center" style="color: red;">No records found.</div>
                                </EmptyDataTemplate>
                                <HeaderStyle CssClass="dataTitleRow" ForeColor="White" />
                                <Columns>
                                    <asp:TemplateField Visible="False">
                                        <HeaderTemplate>
                                        </HeaderTemplate>
                                        <ItemTemplate>
                                            <asp:HiddenField runat="server" ID="hfMMID" Value='<%#Convert.ToString(Eval("MM_ID"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:TemplateField>
                                        <HeaderTemplate>
                                        </HeaderTemplate>
                                        <ItemTemplate>
                                            <asp:Label ID="lblParticular" runat="server" Style="width: 65Px;">Particular <span style="padding-left:7px;padding-right: 2px;">:</span></asp:Label>
                                            <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl='' Text='<%#Convert.ToString(Eval("MM_NAME"),System.Globalization.CultureInfo.CurrentCulture)%>'></asp:HyperLink>
                                            &nbsp
                                            <asp:LinkButton ID="lnkRemoveDoc" runat="server" OnClick="lnkRemoveDoc_Click" Style="float: right;">
                                                <img alt="remove" src="../images/remove.jpg" width="17"/>
                                            </asp:LinkButton>
                                            &nbsp
                                            <asp:HyperLink class="link1" ID="uploadLink" runat="server" Style="background-color: white !important; border-bottom: 0px !important; font-size: 10px; float: right; padding-right: 15px;" NavigateUrl=""><i class="fa fa-upload" style="font-size:15px;"></i></asp:HyperLink>
                                            <asp:Literal ID="ltrlAllDetails" runat="server"></asp:Literal>
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                    <asp:TemplateField>
                                        <HeaderTemplate>
                                            Remove Attachment
                                        </HeaderTemplate>
                                        <ItemTemplate>
                                        </ItemTemplate>
                                    </asp:TemplateField>
                                </Columns>
                            </asp:GridView>
                        </fieldset>
                    </td>
                </tr>
                <tr id="tdLetterGrid" runat="server" visible="false">
                    <td>
                        <fieldset style="margin-bottom: 40px;">
                            <legend style="text-align: left;background-color: #eee; border: 1px solid #ddd;width: 98%; font-size: 1rem;"><b>Letter</b></legend>
                            <asp:GridView ID="GridView2" runat="server"
                                DataSourceID="SqlDataSource1" AutoGenerateColumns="false" CssClass="dataList" Width="98%" EmptyDataRowStyle-CssClass="gvshowEmptyData"
                                OnRowDataBound="GridView2_RowDataBound" OnDataBound="GridView2_DataBound">
                                <EmptyDataTemplate>
                                    <div align="center" style="color: red;">No records found.</div>
                                </EmptyDataTemplate>
                                <HeaderStyle CssClass="dataTitleRow" ForeColor="White" />
                                <Columns>
                                    <asp:TemplateField>
                                        <HeaderTemplate>
                                            <asp:Label ID="Label2" runat="server" Text=""></asp:Label>
                                        </HeaderTemplate>
                                        <ItemTemplate>
                                                     <asp:Label ID="lblParticular" runat="server" Style="width: 100px;">Document <span style="padding-left:10px;padding-right: 2px;">:</span></asp:Label>
                                                    <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl='' Text='<%#Convert.ToString(Eval("FileName"),System.Globalization.CultureInfo.CurrentCulture)%>'></asp:HyperLink>
                                                    <asp:Literal ID="ltrlPreview" runat="server"></asp:Literal>
                                                    <asp:HiddenField runat="server" ID="hdnemp_code" Value='<%#Convert.ToString(Eval("emp_code"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    <asp:HiddenField ID="hdnCategory" runat="server" Value='<%#Convert.ToString(Eval("Category"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    <asp:HiddenField ID="hdnGeneratedDT" runat="server" Value='<%#Convert.ToString(Eval("GeneratedDT"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    <asp:HiddenField ID="hdnRemark" runat="server" Value='<%#Convert.ToString(Eval("Remark"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                     <asp:HiddenField ID="hdnFileName" runat="server" Value='<%#Convert.ToString(Eval("FileName"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                     <asp:HiddenField ID="hdnLetterSourceType" runat="server" Value='<%#Convert.ToString(Eval("LetterSourceType"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                        </ItemTemplate>

                                    </asp:TemplateField>

                                </Columns>

                            </asp:GridView>
                        </fieldset>
                    </td>
                </tr>
            </table>
     
            <div class="gridFileds">
                <asp:SqlDataSource ID="SqlDataSource2" runat="server"></asp:SqlDataSource>
                <asp:SqlDataSource ID="SqlDataSource1" runat="server"></asp:SqlDataSource>
            </div>
            <div class="hiddenFileds">
                <asp:HiddenField ID="hdnTransNo" runat="server" />
                <asp:HiddenField ID="hdnIsEditable" runat="server" />
                <asp:HiddenField ID="hdnEmpCode" runat="server" />
                <asp:HiddenField ID="hdnEmpTCode" runat="server" />
                <asp:HiddenField ID="hdnUploadedFile" runat="server" />
                <asp:HiddenField ID="hdnAllowZip" runat="server" />
                <asp:HiddenField ID="hdnForbr" runat="server" Value="0" />

                <asp:HiddenField ID="hdnCustDocname" runat="server" />
            </div>
            <asp:Button ID="Button1" runat="server" ClientIDMode="Static" Text="Button" Style="display: none" />
            <asp:ModalPopupExtender ID="ModalPopupExtender1" runat="server" TargetControlID="Button1"
                PopupControlID="pnlUpload" BackgroundCssClass="modalBackground">
            </asp:ModalPopupExtender>

        </div>
</asp:Content>
