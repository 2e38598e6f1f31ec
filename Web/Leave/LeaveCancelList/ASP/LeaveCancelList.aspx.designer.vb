Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Public Class leave_leavecancellist_aspx
    Inherits Global.Leave_LeaveCancelList

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Leave/LeaveCancelList.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies As String() = New String(3) {}
            dependencies(0) = "~/Leave/LeaveCancelList.aspx"
            dependencies(1) = "~/MasterPg.master"
            dependencies(2) = "~/MasterPg.master.cs"
            dependencies(3) = "~/Leave/LeaveCancelList.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Sub __BuildControlHeaderContent(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 9793, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As ScriptManager = New ScriptManager()
        ScriptManager1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblTopHeader() As Label
        Dim ctrl As Label = New Label()
        lblTopHeader = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTopHeader"
        ctrl.CssClass = "lblTopHeader"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblHeader() As Label
        Dim ctrl As Label = New Label()
        lblHeader = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblHeader"
        ctrl.CssClass = "lblHeader"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnBack() As HyperLink
        Dim ctrl As HyperLink = New HyperLink()
        btnBack = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnBack"
        ctrl.CssClass = "backArrow"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-bottom: 30px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "              Back" & vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlspNote() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("span")
        spNote = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "spNote"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 7px;")
        ctrl.Visible = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("data-togglevalue", "CLDetails")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Note : <i class=""fa fa-exclamation-circle"" aria-hidden=""true""></i>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnDelete() As Button
        Dim ctrl As Button = New Button()
        btnDelete = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "button btDelete"
        ctrl.ID = "btnDelete"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px 2%; float: right;")
        ctrl.Text = "Delete"
        AddHandler ctrl.Click, AddressOf Me.btnDelete_Click
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllvnote() As HtmlIframe
        Dim ctrl As HtmlIframe = New HtmlIframe()
        lvnote = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lvnote"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "border: none; width: 100%; height: 100px; font-family: Verdana;")
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblErrMsg1() As Label
        Dim ctrl As Label = New Label()
        lblErrMsg1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblErrMsg1"
        ctrl.ForeColor = System.Drawing.Color.Red
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        ctrl.TemplateControl = Me
        ctrl.ID = "itemPlaceHolder"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As NextPreviousPagerField
        Dim field As NextPreviousPagerField = New NextPreviousPagerField()
        field.ButtonType = ButtonType.Link
        field.FirstPageText = "«"
        field.PreviousPageText = "‹"
        field.ShowFirstPageButton = True
        field.ShowNextPageButton = False
        field.ShowPreviousPageButton = True
        field.ShowLastPageButton = False
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As NumericPagerField
        Dim field As NumericPagerField = New NumericPagerField()
        field.ButtonCount = 3
        field.ButtonType = ButtonType.Link
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As NextPreviousPagerField
        Dim field As NextPreviousPagerField = New NextPreviousPagerField()
        field.ButtonType = ButtonType.Link
        field.LastPageText = "»"
        field.NextPageText = "›"
        field.ShowFirstPageButton = False
        field.ShowNextPageButton = True
        field.ShowPreviousPageButton = False
        field.ShowLastPageButton = True
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(ByVal __ctrl As DataPagerFieldCollection)
        Dim previousField As NextPreviousPagerField = Me.__BuildControl__control7()
        __ctrl.Add(previousField)
        Dim numericField As NumericPagerField = Me.__BuildControl__control8()
        __ctrl.Add(numericField)
        Dim nextField As NextPreviousPagerField = Me.__BuildControl__control9()
        __ctrl.Add(nextField)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As DataPager
        Dim ctrl As DataPager = New DataPager()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "DataPager1"
        ctrl.PageSize = 5
        Me.__BuildControl__control6(ctrl.Fields)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "paginationBox")
        ctrl.ID = "divPager"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim pager As DataPager = Me.__BuildControl__control5()
        parser.AddParsedSubObject(pager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim placeHolderDiv As HtmlGenericControl = Me.__BuildControl__control3()
        parser.AddParsedSubObject(placeHolderDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim pagerDiv As HtmlGenericControl = Me.__BuildControl__control4()
        parser.AddParsedSubObject(pagerDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As CheckBox
        Dim ctrl As CheckBox = New CheckBox()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkItem"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "float: right;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTransNo"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
        Return ctrl
    End Function

    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("TransNo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.ID = "hdnTransNo"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
        Return ctrl
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Value = Convert.ToString(Me.Eval("TransNo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFrom_Date"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
        Return ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("From_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblhalftype1"
        ctrl.Visible = False
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
        Return ctrl
    End Function

    Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("halftype1"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblhalftype2"
        ctrl.Visible = False
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("halftype2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Visible = False
        ctrl.ID = "lblTo_Date"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("To_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblApp_Days"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
        Return ctrl
    End Function

    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("App_Days"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.Visible = False
        ctrl.ID = "lblLeaveType"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
        Return ctrl
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("LeaveType"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblRemarks"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
        Return ctrl
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = System.Web.HttpUtility.HtmlEncode(Convert.ToString(Me.Eval("Remarks"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        ctrl.ID = "hdnRefNumber"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return ctrl
    End Function

    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HiddenField = DirectCast(sender, HiddenField)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Value = Convert.ToString(Me.Eval("RefTransNo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppState"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
        Return ctrl
    End Function

    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("AppState"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblApprovedDate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
        Return ctrl
    End Function

    Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = Convert.ToString(Me.Eval("ApprovedDate"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As Label
        Dim ctrl As Label = New Label()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAdminFeedback"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
        Return ctrl
    End Function

    Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = DirectCast(sender, Label)
        Dim Container As ListViewDataItem = DirectCast(target.BindingContainer, ListViewDataItem)
        target.Text = System.Web.HttpUtility.HtmlEncode(Convert.ToString(Me.Eval("AdminFeedback"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "boxContent divBox")
        ctrl.ID = "divBox"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9793, 258, True))
        Dim itemCheckBox As CheckBox = Me.__BuildControl__control13()
        parser.AddParsedSubObject(itemCheckBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""rightContentRow"">" & vbCrLf & "                                        <div class=""empCode"">" & vbCrLf & "                                            "))
        Dim transNoLabel As Label = Me.__BuildControl__control14()
        parser.AddParsedSubObject(transNoLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim transNoField As HiddenField = Me.__BuildControl__control15()
        parser.AddParsedSubObject(transNoField)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10051, 268, True))
        Dim fromDateLabel As Label = Me.__BuildControl__control16()
        parser.AddParsedSubObject(fromDateLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10319, 276, True))
        Dim halfType1Label As Label = Me.__BuildControl__control17()
        parser.AddParsedSubObject(halfType1Label)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10595, 276, True))
        Dim halfType2Label As Label = Me.__BuildControl__control18()
        parser.AddParsedSubObject(halfType2Label)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10871, 268, True))
        Dim toDateLabel As Label = Me.__BuildControl__control19()
        parser.AddParsedSubObject(toDateLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11139, 276, True))
        Dim appDaysLabel As Label = Me.__BuildControl__control20()
        parser.AddParsedSubObject(appDaysLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11415, 276, True))
        Dim leaveTypeLabel As Label = Me.__BuildControl__control21()
        parser.AddParsedSubObject(leaveTypeLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11691, 278, True))
        Dim remarksLabel As Label = Me.__BuildControl__control22()
        parser.AddParsedSubObject(remarksLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim refNumberField As HiddenField = Me.__BuildControl__control23()
        parser.AddParsedSubObject(refNumberField)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11969, 278, True))
        Dim appStateLabel As Label = Me.__BuildControl__control24()
        parser.AddParsedSubObject(appStateLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12247, 276, True))
        Dim approvedDateLabel As Label = Me.__BuildControl__control25()
        parser.AddParsedSubObject(approvedDateLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12523, 276, True))
        Dim adminFeedbackLabel As Label = Me.__BuildControl__control26()
        parser.AddParsedSubObject(adminFeedbackLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    </div>" & vbCrLf & vbCrLf & "                                </div>" & vbCrLf & vbCrLf & "                            </div>" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As LinkButton
        Dim ctrl As LinkButton = New LinkButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkViewDetail"
        ctrl.CommandName = "Select"
        Dim boxDiv As HtmlGenericControl = Me.__BuildControl__control12()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(boxDiv)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim viewDetailLink As LinkButton = Me.__BuildControl__control11()
        parser.AddParsedSubObject(viewDetailLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlListView1() As ListView
        Dim ctrl As ListView = New ListView()
        ListView1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.LayoutTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10), Nothing)
        ctrl.ID = "ListView1"
        ctrl.DataSourceID = "SqlDataSource1"
        AddHandler ctrl.ItemDataBound, AddressOf Me.ListView1_ItemDataBound
        AddHandler ctrl.DataBound, AddressOf Me.ListView1_DataBound
        AddHandler ctrl.PagePropertiesChanged, AddressOf Me.ListView1_PagePropertiesChanged
        AddHandler ctrl.SelectedIndexChanged, AddressOf Me.ListView1_SelectedIndexChanged
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlSqlDataSource1() As SqlDataSource
        Dim ctrl As SqlDataSource = New SqlDataSource()
        SqlDataSource1 = ctrl
        ctrl.ID = "SqlDataSource1"
        AddHandler ctrl.Selected, AddressOf Me.SqlDataSource1_Selected
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivlistview() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        divlistview = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divlistview"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
        Dim builtListView As ListView = Me.__BuildControlListView1()
        parser.AddParsedSubObject(builtListView)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim builtDataSource As SqlDataSource = Me.__BuildControlSqlDataSource1()
        parser.AddParsedSubObject(builtDataSource)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppDateexd() As Label
        Dim ctrl As Label = New Label()
        lblAppDateexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppDateexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFromDtExd() As Label
        Dim ctrl As Label = New Label()
        lblFromDtExd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFromDtExd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel2() As Label
        Dim ctrl As Label = New Label()
        Label2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label2"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("  To  "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblToDtexd() As Label
        Dim ctrl As Label = New Label()
        lblToDtexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblToDtexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblReasonexd() As Label
        Dim ctrl As Label = New Label()
        lblReasonexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblReasonexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppDaysexd() As Label
        Dim ctrl As Label = New Label()
        lblAppDaysexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppDaysexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblApproveDtexd() As Label
        Dim ctrl As Label = New Label()
        lblApproveDtexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblApproveDtexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveTypeexd() As Label
        Dim ctrl As Label = New Label()
        lblLeaveTypeexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveTypeexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFeedbackexd() As Label
        Dim ctrl As Label = New Label()
        lblFeedbackexd = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFeedbackexd"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblApplyDate() As Label
        Dim ctrl As Label = New Label()
        lblApplyDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblApplyDate"
        ctrl.CssClass = "lblFromDay"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtFromDate() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtFromDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "frmDate"
        ctrl.ID = "txtFromDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 9
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "From Date")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFromDay() As Label
        Dim ctrl As Label = New Label()
        lblFromDay = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblFromDay"
        ctrl.CssClass = "lblFromDay"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpType1() As HtmlSelect
        Dim ctrl As HtmlSelect = New HtmlSelect()
        dpType1 = ctrl
        ctrl.ID = "dpType1"
        ctrl.Name = "dpType1"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", " CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays'); SetLeaveType('lblDays'); GetVirtualLeave();")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpType2() As HtmlSelect
        Dim ctrl As HtmlSelect = New HtmlSelect()
        dpType2 = ctrl
        ctrl.ID = "dpType2"
        ctrl.Disabled = True
        ctrl.Name = "dpType2"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", " CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays');SetLeaveType('lblDays'); GetVirtualLeave();")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtToDate() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtToDate = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtToDate"
        ctrl.CssClass = "toDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 9
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "To Date")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblToDay() As Label
        Dim ctrl As Label = New Label()
        lblToDay = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblToDay"
        ctrl.CssClass = "lblToDay"
        ctrl.Text = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpHalfType1() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpHalfType1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpHalfType1"
        ctrl.Enabled = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpHalfType2() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpHalfType2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpHalfType2"
        ctrl.Enabled = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveType() As Label
        Dim ctrl As Label = New Label()
        lblLeaveType = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveType"
        ctrl.Visible = False
        ctrl.Text = "Leave Type"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveDesc() As Label
        Dim ctrl As Label = New Label()
        lblLeaveDesc = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveDesc"
        ctrl.Text = ""
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblLeaveType0() As Label
        Dim ctrl As Label = New Label()
        lblLeaveType0 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblLeaveType0"
        ctrl.Text = "Type"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpLeaveType() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpLeaveType = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpLeaveType"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpUDLeaveType() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpUDLeaveType = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpUDLeaveType"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.AutoPostBack = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldpSLMode() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        dpSLMode = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "dpSLMode"
        ctrl.Width = New Unit(100.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemark() As TextBox
        Dim ctrl As TextBox = New TextBox()
        txtRemark = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "countRemarks"
        ctrl.ID = "txtRemark"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Reason")
        ctrl.TextMode = TextBoxMode.MultiLine
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDays() As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        lblDays = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; font-weight: normal; float: none; text-align: left; padding: 0px;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "daysCount noBlur")
        ctrl.ID = "lblDays"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "CalcLeaveDays('txtFromDate','txtToDate','lblDays','dpType1','dpType2','hdnWeeklyOff','hdnPH','hdnWeeklyOffDays'); SetLeaveType('lblDays');")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDAType1() As Label
        Dim ctrl As Label = New Label()
        lblDAType1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblDAType1"
        ctrl.ForeColor = System.Drawing.Color.White
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblHalfDAType1() As Label
        Dim ctrl As Label = New Label()
        lblHalfDAType1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblHalfDAType1"
        ctrl.ForeColor = System.Drawing.Color.White
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDAType2() As Label
        Dim ctrl As Label = New Label()
        lblDAType2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblDAType2"
        ctrl.ForeColor = System.Drawing.Color.White
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblHalfDAType2() As Label
        Dim ctrl As Label = New Label()
        lblHalfDAType2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblHalfDAType2"
        ctrl.ForeColor = System.Drawing.Color.White
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppDays() As Label
        Dim ctrl As Label = New Label()
        lblAppDays = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppDays"
        ctrl.ForeColor = System.Drawing.Color.White
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivExpenseDetails() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        divExpenseDetails = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "ExpenseDetails")
        ctrl.ID = "divExpenseDetails"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12799, 305, True))
        Dim appDateExdLabel As Label = Me.__BuildControllblAppDateexd()
        parser.AddParsedSubObject(appDateExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""rightContentRow"">" & vbCrLf & "                            <div class=""Newdate"">" & vbCrLf & "                                "))
        Dim fromDtExdLabel As Label = Me.__BuildControllblFromDtExd()
        parser.AddParsedSubObject(fromDtExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim toSeparatorLabel As Label = Me.__BuildControlLabel2()
        parser.AddParsedSubObject(toSeparatorLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim toDtExdLabel As Label = Me.__BuildControllblToDtexd()
        parser.AddParsedSubObject(toDtExdLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13104, 390, True))
        Dim reasonExdLabel As Label = Me.__BuildControllblReasonexd()
        parser.AddParsedSubObject(reasonExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""rightContentRow"">" & vbCrLf & "                            <div class=""remarksApprover"">" & vbCrLf & "                                "))
        Dim appDaysExdLabel As Label = Me.__BuildControllblAppDaysexd()
        parser.AddParsedSubObject(appDaysExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""rightContentRow"">" & vbCrLf & "                            <div class=""remarksApprover"">" & vbCrLf & "                                "))
        Dim approveDtExdLabel As Label = Me.__BuildControllblApproveDtexd()
        parser.AddParsedSubObject(approveDtExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""rightContentRow"">" & vbCrLf & "                            <div class=""remarksApprover"">" & vbCrLf & "                                "))
        Dim leaveTypeExdLabel As Label = Me.__BuildControllblLeaveTypeexd()
        parser.AddParsedSubObject(leaveTypeExdLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""rightContentRow"">" & vbCrLf & "                            <div class=""remarksApprover"">" & vbCrLf & "                                "))
        Dim feedbackExdLabel As Label = Me.__BuildControllblFeedbackexd()
        parser.AddParsedSubObject(feedbackExdLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13494, 421, True))
        Dim applyDateLabel As Label = Me.__BuildControllblApplyDate()
        parser.AddParsedSubObject(applyDateLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13915, 420, True))
        Dim fromDateBox As TextBox = Me.__BuildControltxtFromDate()
        parser.AddParsedSubObject(fromDateBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim fromDayLabel As Label = Me.__BuildControllblFromDay()
        parser.AddParsedSubObject(fromDayLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14335, 357, True))
        Dim type1Select As HtmlSelect = Me.__BuildControldpType1()
        parser.AddParsedSubObject(type1Select)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14692, 400, True))
        Dim type2Select As HtmlSelect = Me.__BuildControldpType2()
        parser.AddParsedSubObject(type2Select)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15092, 419, True))
        Dim toDateBox As TextBox = Me.__BuildControltxtToDate()
        parser.AddParsedSubObject(toDateBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim toDayLabel As Label = Me.__BuildControllblToDay()
        parser.AddParsedSubObject(toDayLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15511, 358, True))
        Dim halfType1List As DropDownList = Me.__BuildControldpHalfType1()
        parser.AddParsedSubObject(halfType1List)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15869, 418, True))
        Dim halfType2List As DropDownList = Me.__BuildControldpHalfType2()
        parser.AddParsedSubObject(halfType2List)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16287, 288, True))
        Dim leaveTypeCaption As Label = Me.__BuildControllblLeaveType()
        parser.AddParsedSubObject(leaveTypeCaption)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim leaveDescLabel As Label = Me.__BuildControllblLeaveDesc()
        parser.AddParsedSubObject(leaveDescLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim typeCaption As Label = Me.__BuildControllblLeaveType0()
        parser.AddParsedSubObject(typeCaption)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                            "))
        Dim leaveTypeList As DropDownList = Me.__BuildControldpLeaveType()
        parser.AddParsedSubObject(leaveTypeList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim udLeaveTypeList As DropDownList = Me.__BuildControldpUDLeaveType()
        parser.AddParsedSubObject(udLeaveTypeList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim slModeList As DropDownList = Me.__BuildControldpSLMode()
        parser.AddParsedSubObject(slModeList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""leaveRow"">" & vbCrLf & "                            <div class=""leaveLabel"">" & vbCrLf & "                                Reason *" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
        Dim remarkBox As TextBox = Me.__BuildControltxtRemark()
        parser.AddParsedSubObject(remarkBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <p class=""loginLabel"" id=""leftChar"">" & vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""panelBlock"">" & vbCrLf & "                            Total Days:  " & vbCrLf & "                            "))
        Dim daysInput As HtmlInputText = Me.__BuildControllblDays()
        parser.AddParsedSubObject(daysInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim daType1Label As Label = Me.__BuildControllblDAType1()
        parser.AddParsedSubObject(daType1Label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim halfDaType1Label As Label = Me.__BuildControllblHalfDAType1()
        parser.AddParsedSubObject(halfDaType1Label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim daType2Label As Label = Me.__BuildControllblDAType2()
        parser.AddParsedSubObject(daType2Label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim halfDaType2Label As Label = Me.__BuildControllblHalfDAType2()
        parser.AddParsedSubObject(halfDaType2Label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim appDaysTotalLabel As Label = Me.__BuildControllblAppDays()
        parser.AddParsedSubObject(appDaysTotalLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblMsg() As Label
        Dim ctrl As Label = New Label()
        lblMsg = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblMsg"
        ctrl.CssClass = "lblMsg noFound"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblErrMsg() As Label
        Dim ctrl As Label = New Label()
        lblErrMsg = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblErrMsg"
        ctrl.ForeColor = System.Drawing.Color.Red
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim ctrl As Label = New Label()
        Label1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.CssClass = "errorMsg"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As Button
        Dim ctrl As Button = New Button()
        btnSave = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "bgbutton"
        ctrl.ID = "btnSave"
        ctrl.Text = "Apply"
        ctrl.OnClientClick = " return ValidateForm();"
        AddHandler ctrl.Click, AddressOf Me.btnSave_Click
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClear() As Button
        Dim ctrl As Button = New Button()
        btnClear = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.CssClass = "button"
        ctrl.ID = "btnClear"
        ctrl.Text = "Cancel"
        AddHandler ctrl.Click, AddressOf Me.btnClear_Click
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlpnlEdit() As Panel
        Dim ctrl As Panel = New Panel()
        pnlEdit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "pnlEdit"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""remarksBox"">" & vbCrLf & "                <div class=""errorDivBlock"">" & vbCrLf & "                    "))
        Dim msgLabel As Label = Me.__BuildControllblMsg()
        parser.AddParsedSubObject(msgLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim errMsgLabel As Label = Me.__BuildControllblErrMsg()
        parser.AddParsedSubObject(errMsgLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim errorLabel As Label = Me.__BuildControlLabel1()
        parser.AddParsedSubObject(errorLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""leaveButton"">" & vbCrLf & "                    "))
        Dim saveButton As Button = Me.__BuildControlbtnSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim clearButton As Button = Me.__BuildControlbtnClear()
        parser.AddParsedSubObject(clearButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnTotalRecordCount() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnTotalRecordCount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnTotalRecordCount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnToDate() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnToDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnToDate"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnFromDate() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnFromDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnFromDate"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnisChkCutoff() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnisChkCutoff = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnisChkCutoff"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnWeeklyOff() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnWeeklyOff = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnWeeklyOff"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnWeeklyOffDays() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnWeeklyOffDays = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnWeeklyOffDays"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPH() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnPH = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPH"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnExcWeeklyOffPH() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnExcWeeklyOffPH = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnExcWeeklyOffPH"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnExcWeeklyOffPHSetUp() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnExcWeeklyOffPHSetUp = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnExcWeeklyOffPHSetUp"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnSLHalfMode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnSLHalfMode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnSLHalfMode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnLeaveCancelAutoApprove() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLeaveCancelAutoApprove = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveCancelAutoApprove"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlempCode() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        empCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "empCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnFromDay() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnFromDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnFromDay"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnToDay() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnToDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnToDay"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnLeaveAppType() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLeaveAppType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveAppType"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnAppId() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnAppId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAppId"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRestrictLeaveCancelForProcMnth() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRestrictLeaveCancelForProcMnth = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictLeaveCancelForProcMnth"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnReqType() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnReqType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnReqType"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnLeaveAction() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnLeaveAction = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnLeaveAction"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRestrictODforHalfDay() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRestrictODforHalfDay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictODforHalfDay"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDisableHalfDayLeave() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnDisableHalfDayLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDisableHalfDayLeave"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRestrictforTypeHalfDayLeave() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnRestrictforTypeHalfDayLeave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnRestrictforTypeHalfDayLeave"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlisActiveDiv() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        isActiveDiv = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "isActiveDiv"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlIsEmptyCall() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        IsEmptyCall = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "IsEmptyCall"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnAppId_Ref() As HiddenField
        Dim ctrl As HiddenField = New HiddenField()
        hdnAppId_Ref = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnAppId_Ref"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlBodyContent(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Dim builtScriptManager As ScriptManager = Me.__BuildControlScriptManager1()
        parser.AddParsedSubObject(builtScriptManager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""container"">" & vbCrLf & "        <div class=""titleLeaveList"">" & vbCrLf & "            <h5 style=""font-weight:bold;"">" & vbCrLf & "                "))
        Dim topHeaderLabel As Label = Me.__BuildControllblTopHeader()
        parser.AddParsedSubObject(topHeaderLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </h5>" & vbCrLf & "            "))
        Dim headerLabel As Label = Me.__BuildControllblHeader()
        parser.AddParsedSubObject(headerLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""backbutton padTop"">" & vbCrLf & "            "))
        Dim backLink As HyperLink = Me.__BuildControlbtnBack()
        parser.AddParsedSubObject(backLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div>" & vbCrLf & "          " & vbCrLf & "            <div class=""leaveRow"" style=""padding-bottom: 2% !important"">" & vbCrLf & "                <b>"))
        Dim noteSpan As HtmlGenericControl = Me.__BuildControlspNote()
        parser.AddParsedSubObject(noteSpan)
        parser.AddParsedSubObject(New LiteralControl("</b>" & vbCrLf & "                "))
        Dim deleteButton As Button = Me.__BuildControlbtnDelete()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""lvGrid2"">" & vbCrLf & "                    "))
        Dim noteFrame As HtmlIframe = Me.__BuildControllvnote()
        parser.AddParsedSubObject(noteFrame)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "           <div class=""errorDivBlock"">" & vbCrLf & "                "))
        Dim errMsg1Label As Label = Me.__BuildControllblErrMsg1()
        parser.AddParsedSubObject(errMsg1Label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        <div class=""deletebutton"" style=""padding: 3% 0% !important;"">" & vbCrLf & "            " & vbCrLf & "        </div>" & vbCrLf & "        "))
        Dim listViewDiv As HtmlGenericControl = Me.__BuildControldivlistview()
        parser.AddParsedSubObject(listViewDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        " & vbCrLf & "        "))
        Dim expenseDetailsDiv As HtmlGenericControl = Me.__BuildControldivExpenseDetails()
        parser.AddParsedSubObject(expenseDetailsDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim editPanel As Panel = Me.__BuildControlpnlEdit()
        parser.AddParsedSubObject(editPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div class=""hiddenFileds"">" & vbCrLf & "            "))
        Dim totalRecordCountField As HiddenField = Me.__BuildControlhdnTotalRecordCount()
        parser.AddParsedSubObject(totalRecordCountField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim toDateField As HiddenField = Me.__BuildControlhdnToDate()
        parser.AddParsedSubObject(toDateField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim fromDateField As HiddenField = Me.__BuildControlhdnFromDate()
        parser.AddParsedSubObject(fromDateField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim chkCutoffField As HiddenField = Me.__BuildControlhdnisChkCutoff()
        parser.AddParsedSubObject(chkCutoffField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim weeklyOffField As HiddenField = Me.__BuildControlhdnWeeklyOff()
        parser.AddParsedSubObject(weeklyOffField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim weeklyOffDaysField As HiddenField = Me.__BuildControlhdnWeeklyOffDays()
        parser.AddParsedSubObject(weeklyOffDaysField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim publicHolidayField As HiddenField = Me.__BuildControlhdnPH()
        parser.AddParsedSubObject(publicHolidayField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim excWeeklyOffPHField As HiddenField = Me.__BuildControlhdnExcWeeklyOffPH()
        parser.AddParsedSubObject(excWeeklyOffPHField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim excWeeklyOffPHSetUpField As HiddenField = Me.__BuildControlhdnExcWeeklyOffPHSetUp()
        parser.AddParsedSubObject(excWeeklyOffPHSetUpField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim slHalfModeField As HiddenField = Me.__BuildControlhdnSLHalfMode()
        parser.AddParsedSubObject(slHalfModeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim cancelAutoApproveField As HiddenField = Me.__BuildControlhdnLeaveCancelAutoApprove()
        parser.AddParsedSubObject(cancelAutoApproveField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim employeeCodeField As HiddenField = Me.__BuildControlempCode()
        parser.AddParsedSubObject(employeeCodeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim fromDayField As HiddenField = Me.__BuildControlhdnFromDay()
        parser.AddParsedSubObject(fromDayField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim toDayField As HiddenField = Me.__BuildControlhdnToDay()
        parser.AddParsedSubObject(toDayField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim leaveAppTypeField As HiddenField = Me.__BuildControlhdnLeaveAppType()
        parser.AddParsedSubObject(leaveAppTypeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim appIdField As HiddenField = Me.__BuildControlhdnAppId()
        parser.AddParsedSubObject(appIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim restrictCancelField As HiddenField = Me.__BuildControlhdnRestrictLeaveCancelForProcMnth()
        parser.AddParsedSubObject(restrictCancelField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim reqTypeField As HiddenField = Me.__BuildControlhdnReqType()
        parser.AddParsedSubObject(reqTypeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim leaveActionField As HiddenField = Me.__BuildControlhdnLeaveAction()
        parser.AddParsedSubObject(leaveActionField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim restrictODField As HiddenField = Me.__BuildControlhdnRestrictODforHalfDay()
        parser.AddParsedSubObject(restrictODField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim disableHalfDayField As HiddenField = Me.__BuildControlhdnDisableHalfDayLeave()
        parser.AddParsedSubObject(disableHalfDayField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim restrictHalfDayTypeField As HiddenField = Me.__BuildControlhdnRestrictforTypeHalfDayLeave()
        parser.AddParsedSubObject(restrictHalfDayTypeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim activeDivField As HiddenField = Me.__BuildControlisActiveDiv()
        parser.AddParsedSubObject(activeDivField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim emptyCallField As HiddenField = Me.__BuildControlIsEmptyCall()
        parser.AddParsedSubObject(emptyCallField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim appIdRefField As HiddenField = Me.__BuildControlhdnAppId_Ref()
        parser.AddParsedSubObject(appIdRefField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As leave_leavecancellist_aspx)
        __ctrl.Title = ""
        __ctrl.MasterPageFile = "~/MasterPg.master"
        __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        __ctrl.MaintainScrollPositionOnPostBack = True
        Me.InitializeCulture()
        Me.AddContentTemplate("HeadContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlHeaderContent)))
        Me.AddContentTemplate("BodyContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlBodyContent)))
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.ValidateRequestMode = ValidateRequestMode.Disabled
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -501719382
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
