Imports System.Web
Imports System.Web.Caching
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    Partial Public Class leave_empleaveapp_aspx
        Inherits Global.EmpLeaveApp

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As Button
            Dim ctrl As New Button()
            btnClear = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.CssClass = "button"
            ctrl.ID = "btnClear"
            ctrl.Text = "Cancel"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCurMyLeave() As Label
            Dim ctrl As New Label()
            lblCurMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCurMyLeave"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAppMyLeave() As Label
            Dim ctrl As New Label()
            lblAppMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAppMyLeave"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblEnch_AdjMyLeave() As Label
            Dim ctrl As New Label()
            lblEnch_AdjMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEnch_AdjMyLeave"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAvlbMyLeave() As Label
            Dim ctrl As New Label()
            lblAvlbMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAvlbMyLeave"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMyLeave() As TextBox
            Dim ctrl As New TextBox()
            txtMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtMyLeave"
            ctrl.AutoPostBack = True
            ctrl.CssClass = "datInput"
            ctrl.MaxLength = 9
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCloseMyLeave() As Label
            Dim ctrl As New Label()
            lblCloseMyLeave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCloseMyLeave"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblVirtualPLBal() As Label
            Dim ctrl As New Label()
            lblVirtualPLBal = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblVirtualPLBal"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanel1() As Panel
            Dim ctrl As New Panel()
            Panel1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Panel1"
            ctrl.CssClass = "dataList"
            Dim curLabel, appLabel, enchLabel, avlbLabel As Label
            Dim leaveTextBox As TextBox
            Dim closeLabel, virtualLabel As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(95446, 1435, True))
            curLabel = __BuildControllblCurMyLeave()
            parser.AddParsedSubObject(curLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dataContent"" style=""width: 16%"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            appLabel = __BuildControllblAppMyLeave()
            parser.AddParsedSubObject(appLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dataContent"" style=""width: 16%"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            enchLabel = __BuildControllblEnch_AdjMyLeave()
            parser.AddParsedSubObject(enchLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dataContent"" style=""width: 16%"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            avlbLabel = __BuildControllblAvlbMyLeave()
            parser.AddParsedSubObject(avlbLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dataContent"" style=""width: 16%"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            leaveTextBox = __BuildControltxtMyLeave()
            parser.AddParsedSubObject(leaveTextBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""dataContent br"" style=""width: 16%"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            closeLabel = __BuildControllblCloseMyLeave()
            parser.AddParsedSubObject(closeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                        <div id=""divVirtualData"" class=""dataContent br VirtualLeave"">" & vbCrLf & "                            <p>" & vbCrLf & "                                "))
            virtualLabel = __BuildControllblVirtualPLBal()
            parser.AddParsedSubObject(virtualLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </p>" & vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLabel7() As Label
            Dim ctrl As New Label()
            Label7 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Label7"
            ctrl.Text = "Leave Balances"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineSubHead leaveBalTh")
            cell.ColSpan = 7
            Dim headLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            headLabel = __BuildControlLabel7()
            parser.AddParsedSubObject(headLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal cells As HtmlTableCellCollection)
            Dim headCell As HtmlTableCell = __BuildControl__control5()
            cells.Add(headCell)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTableRow
            Dim row As New HtmlTableRow()
            __BuildControl__control4(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Leave Type" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Current<br />" & vbCrLf & "                                Balance" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Already<br />" & vbCrLf & "                                Applied" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Ench/Adj.<br />" & vbCrLf & "                                Leaves" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Available<br />" & vbCrLf & "                                Balance" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Applied<br />" & vbCrLf & "                                For" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "SpineTDLight leaveBalTh")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Closing<br />" & vbCrLf & "                                Balance" & vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal cells As HtmlTableCellCollection)
            Dim typeCell As HtmlTableCell = __BuildControl__control8()
            cells.Add(typeCell)
            Dim currentCell As HtmlTableCell = __BuildControl__control9()
            cells.Add(currentCell)
            Dim appliedCell As HtmlTableCell = __BuildControl__control10()
            cells.Add(appliedCell)
            Dim enchCell As HtmlTableCell = __BuildControl__control11()
            cells.Add(enchCell)
            Dim availableCell As HtmlTableCell = __BuildControl__control12()
            cells.Add(availableCell)
            Dim appliedForCell As HtmlTableCell = __BuildControl__control13()
            cells.Add(appliedForCell)
            Dim closingCell As HtmlTableCell = __BuildControl__control14()
            cells.Add(closingCell)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlTableRow
            Dim row As New HtmlTableRow()
            __BuildControl__control7(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCL() As Label
            Dim ctrl As New Label()
            lblCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCL"
            ctrl.Text = "CL"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCurCL() As Label
            Dim ctrl As New Label()
            lblCurCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCurCL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblCurCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAppCL() As Label
            Dim ctrl As New Label()
            lblAppCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAppCL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblAppCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblEnch_AdjCL() As Label
            Dim ctrl As New Label()
            lblEnch_AdjCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEnch_AdjCL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblEnch_AdjCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAvlbCL() As Label
            Dim ctrl As New Label()
            lblAvlbCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAvlbCL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblAvlbCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtCL() As TextBox
            Dim ctrl As New TextBox()
            txtCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtCL"
            ctrl.AutoPostBack = True
            ctrl.MaxLength = 9
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
            Dim boxWidth As New Unit(80.0R, UnitType.Percentage)
            ctrl.Width = boxWidth
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            Dim innerTextBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerTextBox = __BuildControltxtCL()
            parser.AddParsedSubObject(innerTextBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCloseCL() As Label
            Dim ctrl As New Label()
            lblCloseCL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCloseCL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblCloseCL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal cells As HtmlTableCellCollection)
            Dim typeCell As HtmlTableCell = __BuildControl__control16()
            cells.Add(typeCell)
            Dim currentCell As HtmlTableCell = __BuildControl__control17()
            cells.Add(currentCell)
            Dim appliedCell As HtmlTableCell = __BuildControl__control18()
            cells.Add(appliedCell)
            Dim enchCell As HtmlTableCell = __BuildControl__control19()
            cells.Add(enchCell)
            Dim availableCell As HtmlTableCell = __BuildControl__control20()
            cells.Add(availableCell)
            Dim appliedForCell As HtmlTableCell = __BuildControl__control21()
            cells.Add(appliedForCell)
            Dim closingCell As HtmlTableCell = __BuildControl__control22()
            cells.Add(closingCell)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcl_row() As HtmlTableRow
            Dim row As New HtmlTableRow()
            cl_row = row
            row.ID = "cl_row"
            __BuildControl__control15(row.Cells)
            Return row
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPL() As Label
            Dim ctrl As New Label()
            lblPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPL"
            ctrl.Text = "PL"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblPL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCurPL() As Label
            Dim ctrl As New Label()
            lblCurPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCurPL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblCurPL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAppPL() As Label
            Dim ctrl As New Label()
            lblAppPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAppPL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblAppPL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblEnch_AdjPL() As Label
            Dim ctrl As New Label()
            lblEnch_AdjPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEnch_AdjPL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblEnch_AdjPL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAvlbPL() As Label
            Dim ctrl As New Label()
            lblAvlbPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAvlbPL"
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
            Dim innerLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerLabel = __BuildControllblAvlbPL()
            parser.AddParsedSubObject(innerLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPL() As TextBox
            Dim ctrl As New TextBox()
            txtPL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtPL"
            ctrl.AutoPostBack = True
            ctrl.MaxLength = 9
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
            Dim boxWidth As New Unit(80.0R, UnitType.Percentage)
            ctrl.Width = boxWidth
            ctrl.Text = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            Dim innerTextBox As TextBox
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            innerTextBox = __BuildControltxtPL()
            parser.AddParsedSubObject(innerTextBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblClosePL() As Label
            Dim ctrl As New Label()
            lblClosePL = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblClosePL"
            ctrl.Text = "0"
            Return ctrl
        End Function
    End Class
End Namespace
