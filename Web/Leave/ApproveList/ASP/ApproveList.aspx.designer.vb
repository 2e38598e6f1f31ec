Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class leave_approvelist_aspx
        Inherits Global.Leave_ApproveList

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Leave/ApproveList.aspx"
            If Not leave_approvelist_aspx.__initialized Then
                leave_approvelist_aspx.__stringResource = Me.ReadStringResource()
                Dim dependencies As String() = New String(3) {}
                dependencies(0) = "~/Leave/ApproveList.aspx"
                dependencies(1) = "~/MasterPg.master"
                dependencies(2) = "~/MasterPg.master.cs"
                dependencies(3) = "~/Leave/ApproveList.aspx.vb"
                leave_approvelist_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                leave_approvelist_aspx.__initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlHeaderContent(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 2319, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTopHeader() As Label
            Dim ctrl As New Label()
            Me.lblTopHeader = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTopHeader"
            ctrl.CssClass = "lblTopHeader"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblHeader() As Label
            Dim ctrl As New Label()
            Me.lblHeader = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblHeader"
            ctrl.CssClass = "lblHeader"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnBack() As HyperLink
            Dim ctrl As New HyperLink()
            Me.btnBack = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnBack"
            ctrl.CssClass = "backArrow"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Back" & vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            ctrl.ID = "itemPlaceHolder"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As NextPreviousPagerField
            Dim field As New NextPreviousPagerField()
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
            Dim field As New NumericPagerField()
            field.ButtonCount = 3
            field.ButtonType = ButtonType.Link
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As NextPreviousPagerField
            Dim field As New NextPreviousPagerField()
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
            Dim firstField As NextPreviousPagerField = Me.__BuildControl__control7()
            __ctrl.Add(firstField)
            Dim numericField As NumericPagerField = Me.__BuildControl__control8()
            __ctrl.Add(numericField)
            Dim lastField As NextPreviousPagerField = Me.__BuildControl__control9()
            __ctrl.Add(lastField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As DataPager
            Dim pager As New DataPager()
            pager.ApplyStyleSheetSkin(Me)
            pager.ID = "DataPager1"
            pager.PageSize = 5
            Me.__BuildControl__control6(pager.Fields)
            Return pager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "paginationBox")
            ctrl.ID = "divPager"
            Dim pager As DataPager
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            pager = Me.__BuildControl__control5()
            parser.AddParsedSubObject(pager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim placeHolderDiv, pagerDiv As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            placeHolderDiv = Me.__BuildControl__control3()
            parser.AddParsedSubObject(placeHolderDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            pagerDiv = Me.__BuildControl__control4()
            parser.AddParsedSubObject(pagerDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlImage
            Dim image As New HtmlImage()
            image.Src = ""
            image.ID = "imgEmpPhoto"
            image.Alt = "Profile Pic"
            Return image
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblLeaveType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
            Return ctrl
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("LeaveType"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDays"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Days"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTransNo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Transno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblApply_Date"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
            Return ctrl
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Apply_Date"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEmp_Name"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Emp_Name"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEmp_Code"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Emp_Code"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As CheckBox
            Dim ctrl As New CheckBox()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkItem"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDesigName"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lbldept"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblFrom_Date"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("From_Date"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblStartType"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblFrom_Day"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTo_Date"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
            Return ctrl
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("To_Date"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblLastType"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTo_Day"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCategory"
            ctrl.Text = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 13px;")
            ctrl.Visible = False
            ctrl.ID = "drpCatrgory"
            ctrl.CssClass = "form-control"
            ctrl.DataSourceID = "SqlDataSource3"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As SqlDataSource
            Dim ctrl As New SqlDataSource()
            ctrl.ID = "SqlDataSource3"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LblCoadjust"
            ctrl.Text = "CO+ Adj. Date :"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LblCoAdjustmentDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Label = CType(sender, Label)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("COAdjDate"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As Literal
            Dim ctrl As New Literal()
            ctrl.Mode = LiteralMode.Encode
            ctrl.ID = "lblRemarks"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Literal = CType(sender, Literal)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("Remarks"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As Literal
            Dim ctrl As New Literal()
            ctrl.Mode = LiteralMode.Encode
            ctrl.ID = "lblApprFeedback"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return ctrl
        End Function

        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As Literal = CType(sender, Literal)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Text = Convert.ToString(Me.Eval("feedback_Apr"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As Label
            Dim ctrl As New Label()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAppDocs"
            ctrl.Text = "Attached Document"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HyperLink
            Dim ctrl As New HyperLink()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkLeaveDoc"
            ctrl.Font.Bold = False
            ctrl.ForeColor = System.Drawing.Color.FromArgb(57, 122, 216)
            ctrl.Font.Underline = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.ID = "hdnRefno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control37
            Return ctrl
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("RefTransNo"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.ID = "hdnIseditable"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
            Return ctrl
        End Function

        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("Iseditable"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As LinkButton
            Dim ctrl As New LinkButton()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnView"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "color: blue;")
            ctrl.CommandName = "ViewGrid"
            ctrl.Text = "View Leave Balance"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
            Return ctrl
        End Function

        Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As LinkButton = CType(sender, LinkButton)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.CommandArgument = Convert.ToString(Me.Eval("Transno"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "row")
            ctrl.ID = "divLeaveBalanceTable"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 9px !important; padding-top:15px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "boxContent")
            ctrl.ID = "divBox"
            Dim empPhoto As HtmlImage
            Dim deptLabel, fromDateLabel, startTypeLabel, fromDayLabel, toDateLabel, lastTypeLabel, toDayLabel, categoryLabel As Label
            Dim categoryList As DropDownList
            Dim categorySource As SqlDataSource
            Dim leaveTypeLabel, coAdjustLabel, coAdjustmentDateLabel As Label
            Dim remarksLiteral, feedbackLiteral As Literal
            Dim appDocsLabel As Label
            Dim leaveDocLink As HyperLink
            Dim refNoField, isEditableField As HiddenField
            Dim viewButton As LinkButton
            Dim leaveBalanceDiv As HtmlGenericControl
            Dim daysLabel, transNoLabel, applyDateLabel, empNameLabel, empCodeLabel As Label
            Dim itemCheck As CheckBox
            Dim desigNameLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""rowContentEmp"">" & vbCrLf & "                            <div class=""leftSection"">" & vbCrLf & "                                <div class=""empPhoto"">" & vbCrLf & "                                    "))
            empPhoto = Me.__BuildControl__control12()
            parser.AddParsedSubObject(empPhoto)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2319, 460, True))
            leaveTypeLabel = Me.__BuildControl__control13()
            parser.AddParsedSubObject(leaveTypeLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2779, 290, True))
            daysLabel = Me.__BuildControl__control14()
            parser.AddParsedSubObject(daysLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3069, 500, True))
            transNoLabel = Me.__BuildControl__control15()
            parser.AddParsedSubObject(transNoLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3569, 298, True))
            applyDateLabel = Me.__BuildControl__control16()
            parser.AddParsedSubObject(applyDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""rightContentRow"">" & vbCrLf & "                                    <div class=""empName"">" & vbCrLf & "                                        "))
            empNameLabel = Me.__BuildControl__control17()
            parser.AddParsedSubObject(empNameLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""empCode"">" & vbCrLf & "                                        -" & vbCrLf & "                                        "))
            empCodeLabel = Me.__BuildControl__control18()
            parser.AddParsedSubObject(empCodeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""checkBoxClick"">" & vbCrLf & "                                        "))
            itemCheck = Me.__BuildControl__control19()
            parser.AddParsedSubObject(itemCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""rightContentRow"">" & vbCrLf & "                                    <div class=""namePatch"">" & vbCrLf & "                                        "))
            desigNameLabel = Me.__BuildControl__control20()
            parser.AddParsedSubObject(desigNameLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3867, 295, True))
            deptLabel = Me.__BuildControl__control21()
            parser.AddParsedSubObject(deptLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4162, 299, True))
            fromDateLabel = Me.__BuildControl__control22()
            parser.AddParsedSubObject(fromDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            startTypeLabel = Me.__BuildControl__control23()
            parser.AddParsedSubObject(startTypeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
            fromDayLabel = Me.__BuildControl__control24()
            parser.AddParsedSubObject(fromDayLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4461, 409, True))
            toDateLabel = Me.__BuildControl__control25()
            parser.AddParsedSubObject(toDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            lastTypeLabel = Me.__BuildControl__control26()
            parser.AddParsedSubObject(lastTypeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
            toDayLabel = Me.__BuildControl__control27()
            parser.AddParsedSubObject(toDayLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4870, 296, True))
            categoryLabel = Me.__BuildControl__control28()
            parser.AddParsedSubObject(categoryLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""codePatch"" style=""font-size: 13px;"">" & vbCrLf & "                                        "))
            categoryList = Me.__BuildControl__control29()
            parser.AddParsedSubObject(categoryList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            categorySource = Me.__BuildControl__control30()
            parser.AddParsedSubObject(categorySource)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5166, 323, True))
            coAdjustLabel = Me.__BuildControl__control31()
            parser.AddParsedSubObject(coAdjustLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </p>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""namePatch"">" & vbCrLf & "                                        <p>" & vbCrLf & "                                            "))
            coAdjustmentDateLabel = Me.__BuildControl__control32()
            parser.AddParsedSubObject(coAdjustmentDateLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5489, 336, True))
            remarksLiteral = Me.__BuildControl__control33()
            parser.AddParsedSubObject(remarksLiteral)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5825, 298, True))
            feedbackLiteral = Me.__BuildControl__control34()
            parser.AddParsedSubObject(feedbackLiteral)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & vbCrLf & "                                <div class=""rightContentRow"">" & vbCrLf & "                                    <p>" & vbCrLf & "                                        "))
            appDocsLabel = Me.__BuildControl__control35()
            parser.AddParsedSubObject(appDocsLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </p>" & vbCrLf & "                                    <p>" & vbCrLf & "                                        "))
            leaveDocLink = Me.__BuildControl__control36()
            parser.AddParsedSubObject(leaveDocLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </p>" & vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""rightContentRow"">" & vbCrLf & "                                    "))
            refNoField = Me.__BuildControl__control37()
            parser.AddParsedSubObject(refNoField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            isEditableField = Me.__BuildControl__control38()
            parser.AddParsedSubObject(isEditableField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    <div class=""rightContentRow"">" & vbCrLf & "                                        "))
            viewButton = Me.__BuildControl__control39()
            parser.AddParsedSubObject(viewButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </div>" & vbCrLf & "                                "))
            leaveBalanceDiv = Me.__BuildControl__control40()
            parser.AddParsedSubObject(leaveBalanceDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                           </div>" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnTransNo"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control41
            Return ctrl
        End Function

        Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("TransNo"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnEmpid"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
            Return ctrl
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("Empid"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdntype1"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
            Return ctrl
        End Function

        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("type1"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnhalftype1"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control44
            Return ctrl
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("halftype1"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdntype2"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
            Return ctrl
        End Function

        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("type2"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnhalftype2"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control46
            Return ctrl
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("halftype2"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnCategory"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control47
            Return ctrl
        End Function

        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("ReasonId"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLeaveType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control48
            Return ctrl
        End Function

        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("Type"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLeaveResion"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control49
            Return ctrl
        End Function

        Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("Remark"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnSpineLeaveType"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control50
            Return ctrl
        End Function

        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("AppType"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HiddenField
            Dim ctrl As New HiddenField()
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnAppStatus"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control51
            Return ctrl
        End Function

        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataItem As ListViewDataItem
            Dim target As HiddenField = CType(sender, HiddenField)
            dataItem = CType(target.BindingContainer, ListViewDataItem)
            target.Value = Convert.ToString(Me.Eval("AppStatus"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim boxDiv As HtmlGenericControl
            Dim leaveReasonField, spineLeaveTypeField, appStatusField, transNoField, empIdField, type1Field, halfType1Field, type2Field, halfType2Field, categoryField, leaveTypeField As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            boxDiv = Me.__BuildControl__control11()
            parser.AddParsedSubObject(boxDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            transNoField = Me.__BuildControl__control41()
            parser.AddParsedSubObject(transNoField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            empIdField = Me.__BuildControl__control42()
            parser.AddParsedSubObject(empIdField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            type1Field = Me.__BuildControl__control43()
            parser.AddParsedSubObject(type1Field)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            halfType1Field = Me.__BuildControl__control44()
            parser.AddParsedSubObject(halfType1Field)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            type2Field = Me.__BuildControl__control45()
            parser.AddParsedSubObject(type2Field)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            halfType2Field = Me.__BuildControl__control46()
            parser.AddParsedSubObject(halfType2Field)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            categoryField = Me.__BuildControl__control47()
            parser.AddParsedSubObject(categoryField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            leaveTypeField = Me.__BuildControl__control48()
            parser.AddParsedSubObject(leaveTypeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            leaveReasonField = Me.__BuildControl__control49()
            parser.AddParsedSubObject(leaveReasonField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     "))
            spineLeaveTypeField = Me.__BuildControl__control50()
            parser.AddParsedSubObject(spineLeaveTypeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                      "))
            appStatusField = Me.__BuildControl__control51()
            parser.AddParsedSubObject(appStatusField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                   " & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlListView1() As ListView
            Dim ctrl As New ListView()
            Me.ListView1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.LayoutTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10), Nothing)
            ctrl.ID = "ListView1"
            ctrl.DataSourceID = "SqlDataSource1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSqlDataSource1() As SqlDataSource
            Dim ctrl As New SqlDataSource()
            Me.SqlDataSource1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "SqlDataSource1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As Label
            Dim ctrl As New Label()
            Me.Label1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Label1"
            ctrl.Text = "Remark"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRemark() As TextBox
            Dim ctrl As New TextBox()
            Me.txtRemark = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "remarks")
            ctrl.ID = "txtRemark"
            ctrl.MaxLength = 255
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldrpAppStatus() As DropDownList
            Dim ctrl As New DropDownList()
            Me.drpAppStatus = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "drpAppStatus"
            ctrl.CssClass = "deciDD"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblMsg() As Label
            Dim ctrl As New Label()
            Me.lblMsg = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblMsg"
            ctrl.ForeColor = System.Drawing.Color.FromArgb(0, 102, 153)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblErrMsg() As Label
            Dim ctrl As New Label()
            Me.lblErrMsg = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblErrMsg"
            ctrl.ForeColor = System.Drawing.Color.Red
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim ctrl As New Button()
            Me.btnSave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.OnClientClick = "return chkSelection()"
            ctrl.CssClass = "bgbutton"
            ctrl.ID = "btnSave"
            ctrl.Text = "Save"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlpnlEdit() As Panel
            Dim ctrl As New Panel()
            Me.pnlEdit = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "pnlEdit"
            Dim remarkCaption As Label
            Dim remarkBox As TextBox
            Dim statusList As DropDownList
            Dim msgLabel, errMsgLabel As Label
            Dim saveButton As Button
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""remarksBox"">" & vbCrLf & "                    <div class=""remarks"">" & vbCrLf & "                        <div class=""labelLeave"" style=""width: inherit !important;"">" & vbCrLf & "                            "))
            remarkCaption = Me.__BuildControlLabel1()
            parser.AddParsedSubObject(remarkCaption)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""remarksInput"">" & vbCrLf & "                            "))
            remarkBox = Me.__BuildControltxtRemark()
            parser.AddParsedSubObject(remarkBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""deciDD"">" & vbCrLf & "                            "))
            statusList = Me.__BuildControldrpAppStatus()
            parser.AddParsedSubObject(statusList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""errorDivBlock"">" & vbCrLf & "                        "))
            msgLabel = Me.__BuildControllblMsg()
            parser.AddParsedSubObject(msgLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            errMsgLabel = Me.__BuildControllblErrMsg()
            parser.AddParsedSubObject(errMsgLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""buttonRow"">" & vbCrLf & "                        <div class=""buttonRow"">" & vbCrLf & "                            "))
            saveButton = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqestFilter() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnReqestFilter = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnReqestFilter"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTotalRecordCount() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnTotalRecordCount = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnTotalRecordCount"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnFromDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnFromDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnFromDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnToDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnToDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnToDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnUploadedFile() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnUploadedFile = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnUploadedFile"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnShowVirtualBalforPL() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnShowVirtualBalforPL = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnShowVirtualBalforPL"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRemark() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnRemark = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnRemark"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAllowToChangeCategory() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnAllowToChangeCategory = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnAllowToChangeCategory"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAppWithOutLvCat() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnAppWithOutLvCat = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnAppWithOutLvCat"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDontShowLeaveOnApproving() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnDontShowLeaveOnApproving = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnDontShowLeaveOnApproving"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPeriodFromDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnPeriodFromDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPeriodFromDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPeriodToDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnPeriodToDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnPeriodToDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnLastWorkingDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnLastWorkingDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLastWorkingDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnLastProcessDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnLastProcessDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLastProcessDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnLeaveAppliedFromDate() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnLeaveAppliedFromDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnLeaveAppliedFromDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMonthlyIncrVarforVirtualBal() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnMonthlyIncrVarforVirtualBal = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnMonthlyIncrVarforVirtualBal"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnIncrementValue() As HiddenField
            Dim ctrl As New HiddenField()
            Me.hdnIncrementValue = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnIncrementValue"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlBodyContent(ByVal __ctrl As Control)
            Dim topHeaderLabel As Label
            Dim hiddenToDate, hiddenUploadedFile, hiddenShowVirtualBal, hiddenRemark, hiddenAllowToChangeCategory, hiddenAppWithOutLvCat, hiddenDontShowLeave, hiddenPeriodFromDate, hiddenPeriodToDate, hiddenLastWorkingDate As HiddenField
            Dim headerLabel As Label
            Dim hiddenLastProcessDate, hiddenLeaveAppliedFromDate, hiddenMonthlyIncr, hiddenIncrementValue As HiddenField
            Dim backLink As HyperLink
            Dim requestList As ListView
            Dim requestSource As SqlDataSource
            Dim editPanel As Panel
            Dim hiddenReqestFilter, hiddenTotalRecordCount, hiddenFromDate As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div class=""container"">" & vbCrLf & "        <div class=""titleLeaveList"">" & vbCrLf & "            <h3>" & vbCrLf & "                "))
            topHeaderLabel = Me.__BuildControllblTopHeader()
            parser.AddParsedSubObject(topHeaderLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </h3>" & vbCrLf & "            "))
            headerLabel = Me.__BuildControllblHeader()
            parser.AddParsedSubObject(headerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""backbutton padTop"">" & vbCrLf & "            "))
            backLink = Me.__BuildControlbtnBack()
            parser.AddParsedSubObject(backLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""divlistview"">" & vbCrLf & "            "))
            requestList = Me.__BuildControlListView1()
            parser.AddParsedSubObject(requestList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            requestSource = Me.__BuildControlSqlDataSource1()
            parser.AddParsedSubObject(requestSource)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div>" & vbCrLf & "            "))
            editPanel = Me.__BuildControlpnlEdit()
            parser.AddParsedSubObject(editPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div class=""hiddenFileds"">" & vbCrLf & "            "))
            hiddenReqestFilter = Me.__BuildControlhdnReqestFilter()
            parser.AddParsedSubObject(hiddenReqestFilter)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenTotalRecordCount = Me.__BuildControlhdnTotalRecordCount()
            parser.AddParsedSubObject(hiddenTotalRecordCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenFromDate = Me.__BuildControlhdnFromDate()
            parser.AddParsedSubObject(hiddenFromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenToDate = Me.__BuildControlhdnToDate()
            parser.AddParsedSubObject(hiddenToDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenUploadedFile = Me.__BuildControlhdnUploadedFile()
            parser.AddParsedSubObject(hiddenUploadedFile)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenShowVirtualBal = Me.__BuildControlhdnShowVirtualBalforPL()
            parser.AddParsedSubObject(hiddenShowVirtualBal)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenRemark = Me.__BuildControlhdnRemark()
            parser.AddParsedSubObject(hiddenRemark)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenAllowToChangeCategory = Me.__BuildControlhdnAllowToChangeCategory()
            parser.AddParsedSubObject(hiddenAllowToChangeCategory)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenAppWithOutLvCat = Me.__BuildControlhdnAppWithOutLvCat()
            parser.AddParsedSubObject(hiddenAppWithOutLvCat)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenDontShowLeave = Me.__BuildControlhdnDontShowLeaveOnApproving()
            parser.AddParsedSubObject(hiddenDontShowLeave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenPeriodFromDate = Me.__BuildControlhdnPeriodFromDate()
            parser.AddParsedSubObject(hiddenPeriodFromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenPeriodToDate = Me.__BuildControlhdnPeriodToDate()
            parser.AddParsedSubObject(hiddenPeriodToDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenLastWorkingDate = Me.__BuildControlhdnLastWorkingDate()
            parser.AddParsedSubObject(hiddenLastWorkingDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenLastProcessDate = Me.__BuildControlhdnLastProcessDate()
            parser.AddParsedSubObject(hiddenLastProcessDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenLeaveAppliedFromDate = Me.__BuildControlhdnLeaveAppliedFromDate()
            parser.AddParsedSubObject(hiddenLeaveAppliedFromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenMonthlyIncr = Me.__BuildControlhdnMonthlyIncrVarforVirtualBal()
            parser.AddParsedSubObject(hiddenMonthlyIncr)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            hiddenIncrementValue = Me.__BuildControlhdnIncrementValue()
            parser.AddParsedSubObject(hiddenIncrementValue)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As leave_approvelist_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/MasterPg.master"
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
            __ctrl.MaintainScrollPositionOnPostBack = True
            Me.InitializeCulture()
            Me.AddContentTemplate("HeadContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlHeaderContent)))
            Me.AddContentTemplate("BodyContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlBodyContent)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(leave_approvelist_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(leave_approvelist_aspx.__fileDependencies)
            Me.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 786936023
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
