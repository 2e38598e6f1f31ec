Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Public Class leave_empleavelist_aspx
    Inherits Global.Leave_EmpLeaveList

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Leave/EmpLeaveList.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(3) As String
            dependencies(0) = "~/Leave/EmpLeaveList.aspx"
            dependencies(1) = "~/MasterPg.master"
            dependencies(2) = "~/MasterPg.master.cs"
            dependencies(3) = "~/Leave/EmpLeaveList.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode>
    Private Sub __BuildControlHeaderContent(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 417, True))
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControllblTopHeader() As Label
        Dim lbl As Label = New Label()
        lblTopHeader = lbl
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblTopHeader"
        lbl.CssClass = "lblTopHeader"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControllblHeader() As Label
        Dim lbl As Label = New Label()
        lblHeader = lbl
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblHeader"
        lbl.CssClass = "lblHeader"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlbtnBack() As HyperLink
        Dim link As HyperLink = New HyperLink()
        btnBack = link
        link.TemplateControl = Me
        link.ApplyStyleSheetSkin(Me)
        link.ID = "btnBack"
        link.CssClass = "backArrow"
        Dim parser As IParserAccessor = link
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               Back" & vbCrLf & "            "))
        Return link
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control3() As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        div.TemplateControl = Me
        div.ID = "itemPlaceHolder"
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return div
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control7() As NextPreviousPagerField
        Dim field As NextPreviousPagerField = New NextPreviousPagerField()
        field.ButtonType = System.Web.UI.WebControls.ButtonType.Link
        field.FirstPageText = "«"
        field.PreviousPageText = "‹"
        field.ShowFirstPageButton = True
        field.ShowNextPageButton = False
        field.ShowPreviousPageButton = True
        field.ShowLastPageButton = False
        Return field
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control8() As NumericPagerField
        Dim field As NumericPagerField = New NumericPagerField()
        field.ButtonCount = 3
        field.ButtonType = System.Web.UI.WebControls.ButtonType.Link
        Return field
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control9() As NextPreviousPagerField
        Dim field As NextPreviousPagerField = New NextPreviousPagerField()
        field.ButtonType = System.Web.UI.WebControls.ButtonType.Link
        field.LastPageText = "»"
        field.NextPageText = "›"
        field.ShowFirstPageButton = False
        field.ShowNextPageButton = True
        field.ShowPreviousPageButton = False
        field.ShowLastPageButton = True
        Return field
    End Function

    <DebuggerNonUserCode>
    Private Sub __BuildControl__control6(__ctrl As DataPagerFieldCollection)
        Dim firstField As NextPreviousPagerField = __BuildControl__control7()
        __ctrl.Add(firstField)
        Dim numericField As NumericPagerField = __BuildControl__control8()
        __ctrl.Add(numericField)
        Dim lastField As NextPreviousPagerField = __BuildControl__control9()
        __ctrl.Add(lastField)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control5() As DataPager
        Dim pager As DataPager = New DataPager()
        pager.ApplyStyleSheetSkin(Me)
        pager.ID = "DataPager1"
        pager.PageSize = 5
        __BuildControl__control6(pager.Fields)
        Return pager
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control4() As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        div.TemplateControl = Me
        DirectCast(div, IAttributeAccessor).SetAttribute("class", "paginationBox")
        div.ID = "divPager"
        Dim pager As DataPager
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        pager = __BuildControl__control5()
        parser.AddParsedSubObject(pager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return div
    End Function

    <DebuggerNonUserCode>
    Private Sub __BuildControl__control2(__ctrl As Control)
        Dim placeHolderDiv, pagerDiv As HtmlGenericControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        placeHolderDiv = __BuildControl__control3()
        parser.AddParsedSubObject(placeHolderDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        pagerDiv = __BuildControl__control4()
        parser.AddParsedSubObject(pagerDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control13() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblLeaveType"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control13
        Return lbl
    End Function

    Public Sub __DataBinding__control13(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("LeaveType"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control12() As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        DirectCast(div, IAttributeAccessor).SetAttribute("class", "leaveBlockOne iconMenuDarkCyanColor")
        div.ID = "divLeaveType"
        Dim leaveTypeLabel As Label
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <div class=""NewlabelLeave"">" & vbCrLf & "                                                "))
        leaveTypeLabel = __BuildControl__control13()
        parser.AddParsedSubObject(leaveTypeLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </div>" & vbCrLf & "                                        "))
        Return div
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control14() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblDays"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control14
        Return lbl
    End Function

    Public Sub __DataBinding__control14(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("App_Days"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control15() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblTransNo"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control15
        Return lbl
    End Function

    Public Sub __DataBinding__control15(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("Transno"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control16() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblFrom_Date"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control16
        Return lbl
    End Function

    Public Sub __DataBinding__control16(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("From_Date"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control17() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblStartType"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control18() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblFrom_Day"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control19() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblTo_Date"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control19
        Return lbl
    End Function

    Public Sub __DataBinding__control19(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("To_Date"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control20() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblLastType"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control21() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblTo_Day"
        lbl.Text = ""
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control22() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblSubAprName"
        DirectCast(lbl, IAttributeAccessor).SetAttribute("Mode", "Encode")
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control22
        Return lbl
    End Function

    Public Sub __DataBinding__control22(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = System.Web.HttpUtility.HtmlEncode(Convert.ToString(Me.Eval("SubAprName"), Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control23() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblSubAprCode"
        DirectCast(lbl, IAttributeAccessor).SetAttribute("Mode", "Encode")
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control23
        Return lbl
    End Function

    Public Sub __DataBinding__control23(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Label = DirectCast(sender, Label)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = System.Web.HttpUtility.HtmlEncode(Convert.ToString(Me.Eval("SubAprCode"), Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control24() As Literal
        Dim lit As Literal = New Literal()
        lit.ID = "lblRemarks"
        lit.Mode = LiteralMode.Encode
        AddHandler lit.DataBinding, AddressOf __DataBinding__control24
        Return lit
    End Function

    Public Sub __DataBinding__control24(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Literal = DirectCast(sender, Literal)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("Remarks"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control25() As Literal
        Dim lit As Literal = New Literal()
        lit.Mode = LiteralMode.Encode
        lit.ID = "lblApprFeedback"
        AddHandler lit.DataBinding, AddressOf __DataBinding__control25
        Return lit
    End Function

    Public Sub __DataBinding__control25(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As Literal = DirectCast(sender, Literal)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("adminfeedback"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control26() As Label
        Dim lbl As Label = New Label()
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppDocs"
        lbl.Text = "Attached Document"
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control27() As HyperLink
        Dim link As HyperLink = New HyperLink()
        link.ApplyStyleSheetSkin(Me)
        link.ID = "lnkLeaveDoc"
        link.Font.Bold = False
        link.ForeColor = System.Drawing.Color.FromArgb(57, 122, 216)
        link.Font.Underline = True
        Return link
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control11() As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        div.TemplateControl = Me
        DirectCast(div, IAttributeAccessor).SetAttribute("class", "boxContent")
        div.ID = "divBox"
        Dim leaveTypeDiv As HtmlGenericControl
        Dim subAprNameLabel, subAprCodeLabel As Label
        Dim remarksLiteral, feedbackLiteral As Literal
        Dim appDocsLabel As Label
        Dim leaveDocLink As HyperLink
        Dim daysLabel, transNoLabel, fromDateLabel, startTypeLabel, fromDayLabel, toDateLabel, lastTypeLabel, toDayLabel As Label
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(417, 277, True))
        leaveTypeDiv = __BuildControl__control12()
        parser.AddParsedSubObject(leaveTypeDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div class=""numberBlockSeprate"">" & vbCrLf & "                                            "))
        daysLabel = __BuildControl__control14()
        parser.AddParsedSubObject(daysLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(694, 463, True))
        transNoLabel = __BuildControl__control15()
        parser.AddParsedSubObject(transNoLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & vbCrLf & "                                    <div class=""Newdate"">" & vbCrLf & vbCrLf & "                                        <p>" & vbCrLf & vbCrLf & "                                            "))
        fromDateLabel = __BuildControl__control16()
        parser.AddParsedSubObject(fromDateLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        startTypeLabel = __BuildControl__control17()
        parser.AddParsedSubObject(startTypeLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
        fromDayLabel = __BuildControl__control18()
        parser.AddParsedSubObject(fromDayLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1157, 385, True))
        toDateLabel = __BuildControl__control19()
        parser.AddParsedSubObject(toDateLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        lastTypeLabel = __BuildControl__control20()
        parser.AddParsedSubObject(lastTypeLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
        toDayLabel = __BuildControl__control21()
        parser.AddParsedSubObject(toDayLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1542, 313, True))
        subAprNameLabel = __BuildControl__control22()
        parser.AddParsedSubObject(subAprNameLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        subAprCodeLabel = __BuildControl__control23()
        parser.AddParsedSubObject(subAprCodeLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""rightContentRow"">" & vbCrLf & "                                    <div class=""remarks"">" & vbCrLf & "                                        "))
        remarksLiteral = __BuildControl__control24()
        parser.AddParsedSubObject(remarksLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1855, 298, True))
        feedbackLiteral = __BuildControl__control25()
        parser.AddParsedSubObject(feedbackLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2153, 305, True))
        appDocsLabel = __BuildControl__control26()
        parser.AddParsedSubObject(appDocsLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
        leaveDocLink = __BuildControl__control27()
        parser.AddParsedSubObject(leaveDocLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return div
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControl__control28() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdnTransNo"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control28
        Return hidden
    End Function

    Public Sub __DataBinding__control28(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Value = Convert.ToString(Me.Eval("TransNo"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control29() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdnhalftype1"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control29
        Return hidden
    End Function

    Public Sub __DataBinding__control29(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Value = Convert.ToString(Me.Eval("halftype1"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControl__control30() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hdnhalftype2"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control30
        Return hidden
    End Function

    Public Sub __DataBinding__control30(sender As Object, e As EventArgs)
        Dim dataItem As ListViewDataItem
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        dataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Value = Convert.ToString(Me.Eval("halftype2"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode>
    Private Sub __BuildControl__control10(__ctrl As Control)
        Dim boxDiv As HtmlGenericControl
        Dim transNoField, halfType1Field, halfType2Field As HiddenField
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        boxDiv = __BuildControl__control11()
        parser.AddParsedSubObject(boxDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        transNoField = __BuildControl__control28()
        parser.AddParsedSubObject(transNoField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        halfType1Field = __BuildControl__control29()
        parser.AddParsedSubObject(halfType1Field)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        halfType2Field = __BuildControl__control30()
        parser.AddParsedSubObject(halfType2Field)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode>
    Private Function __BuildControlListView1() As ListView
        Dim view As ListView = New ListView()
        ListView1 = view
        view.TemplateControl = Me
        view.ApplyStyleSheetSkin(Me)
        view.LayoutTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
        view.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10), Nothing)
        view.ID = "ListView1"
        view.DataSourceID = "SqlDataSource1"
        Return view
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlSqlDataSource1() As SqlDataSource
        Dim source As SqlDataSource = New SqlDataSource()
        SqlDataSource1 = source
        source.TemplateControl = Me
        source.ID = "SqlDataSource1"
        Return source
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControllblMsg() As Label
        Dim lbl As Label = New Label()
        lblMsg = lbl
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblMsg"
        Return lbl
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnReqestFilter() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hdnReqestFilter = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hdnReqestFilter"
        Return hidden
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnTotalRecordCount() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hdnTotalRecordCount = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hdnTotalRecordCount"
        Return hidden
    End Function

    <DebuggerNonUserCode>
    Private Function __BuildControlhdnUploadedFile() As HiddenField
        Dim hidden As HiddenField = New HiddenField()
        hdnUploadedFile = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hdnUploadedFile"
        Return hidden
    End Function

    <DebuggerNonUserCode>
    Private Sub __BuildControlBodyContent(__ctrl As Control)
        Dim topHeaderLabel, headerLabel As Label
        Dim backLink As HyperLink
        Dim view As ListView
        Dim source As SqlDataSource
        Dim msgLabel As Label
        Dim filterField, countField, uploadField As HiddenField
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""container"">" & vbCrLf & "        <div class=""titleLeaveList"">" & vbCrLf & "            <h3>" & vbCrLf & "                "))
        topHeaderLabel = __BuildControllblTopHeader()
        parser.AddParsedSubObject(topHeaderLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </h3>" & vbCrLf & "            "))
        headerLabel = __BuildControllblHeader()
        parser.AddParsedSubObject(headerLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""backbutton padTop"">" & vbCrLf & "            "))
        backLink = __BuildControlbtnBack()
        parser.AddParsedSubObject(backLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""divlistview"">" & vbCrLf & "            "))
        view = __BuildControlListView1()
        parser.AddParsedSubObject(view)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        source = __BuildControlSqlDataSource1()
        parser.AddParsedSubObject(source)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""errorDivBlock"">" & vbCrLf & "            "))
        msgLabel = __BuildControllblMsg()
        parser.AddParsedSubObject(msgLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""hiddenFileds"">" & vbCrLf & "            "))
        filterField = __BuildControlhdnReqestFilter()
        parser.AddParsedSubObject(filterField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        countField = __BuildControlhdnTotalRecordCount()
        parser.AddParsedSubObject(countField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        uploadField = __BuildControlhdnUploadedFile()
        parser.AddParsedSubObject(uploadField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode>
    Private Sub __BuildControlTree(__ctrl As leave_empleavelist_aspx)
        __ctrl.MasterPageFile = "~/MasterPg.master"
        __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
        __ctrl.MaintainScrollPositionOnPostBack = True
        InitializeCulture()
        AddContentTemplate("HeadContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlHeaderContent)))
        AddContentTemplate("BodyContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlBodyContent)))
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <DebuggerNonUserCode>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Me.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled
    End Sub

    <DebuggerNonUserCode>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 2026505310
    End Function

    <DebuggerNonUserCode>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
