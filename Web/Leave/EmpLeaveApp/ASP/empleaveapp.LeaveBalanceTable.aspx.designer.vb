Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurL3() As Label
        Dim ctrl As New Label()
        lblCurL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCurL3"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurL3()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppL3() As Label
        Dim ctrl As New Label()
        lblAppL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppL3"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppL3()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjL3() As Label
        Dim ctrl As New Label()
        lblEnch_AdjL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEnch_AdjL3"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjL3()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbL3() As Label
        Dim ctrl As New Label()
        lblAvlbL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAvlbL3"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbL3()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtL3() As TextBox
        Dim ctrl As New TextBox()
        txtL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtL3"
        ctrl.AutoPostBack = True
        ctrl.MaxLength = 9
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        ctrl.Width = New Unit(80.0R, UnitType.Percentage)
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control85() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtL3()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseL3() As Label
        Dim ctrl As New Label()
        lblCloseL3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCloseL3"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control86() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseL3()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control79(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control80()
        __ctrl.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control81()
        __ctrl.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control82()
        __ctrl.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control83()
        __ctrl.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control84()
        __ctrl.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control85()
        __ctrl.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control86()
        __ctrl.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlL3_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        L3_row = row
        row.ID = "L3_row"
        __BuildControl__control79(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblL4() As Label
        Dim ctrl As New Label()
        lblL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblL4"
        ctrl.Text = "L4"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurL4() As Label
        Dim ctrl As New Label()
        lblCurL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCurL4"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control89() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppL4() As Label
        Dim ctrl As New Label()
        lblAppL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppL4"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control90() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjL4() As Label
        Dim ctrl As New Label()
        lblEnch_AdjL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEnch_AdjL4"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbL4() As Label
        Dim ctrl As New Label()
        lblAvlbL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAvlbL4"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control92() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtL4() As TextBox
        Dim ctrl As New TextBox()
        txtL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtL4"
        ctrl.AutoPostBack = True
        ctrl.MaxLength = 9
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        ctrl.Width = New Unit(80.0R, UnitType.Percentage)
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control93() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtL4()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseL4() As Label
        Dim ctrl As New Label()
        lblCloseL4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCloseL4"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseL4()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control87(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control88()
        __ctrl.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control89()
        __ctrl.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control90()
        __ctrl.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control91()
        __ctrl.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control92()
        __ctrl.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control93()
        __ctrl.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control94()
        __ctrl.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlL4_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        L4_row = row
        row.ID = "L4_row"
        __BuildControl__control87(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblL5() As Label
        Dim ctrl As New Label()
        lblL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblL5"
        ctrl.Text = "L5"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control96() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurL5() As Label
        Dim ctrl As New Label()
        lblCurL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCurL5"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppL5() As Label
        Dim ctrl As New Label()
        lblAppL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAppL5"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control98() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjL5() As Label
        Dim ctrl As New Label()
        lblEnch_AdjL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEnch_AdjL5"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control99() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbL5() As Label
        Dim ctrl As New Label()
        lblAvlbL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAvlbL5"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtL5() As TextBox
        Dim ctrl As New TextBox()
        txtL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtL5"
        ctrl.AutoPostBack = True
        ctrl.MaxLength = 9
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        ctrl.Width = New Unit(80.0R, UnitType.Percentage)
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control101() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtL5()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseL5() As Label
        Dim ctrl As New Label()
        lblCloseL5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblCloseL5"
        ctrl.Text = "0"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control102() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseL5()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control95(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control96()
        __ctrl.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control97()
        __ctrl.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control98()
        __ctrl.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control99()
        __ctrl.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control100()
        __ctrl.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control101()
        __ctrl.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control102()
        __ctrl.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlL5_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        L5_row = row
        row.ID = "L5_row"
        __BuildControl__control95(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As HtmlTableRowCollection)
        Dim headerRow As HtmlTableRow = __BuildControl__control3()
        __ctrl.Add(headerRow)
        Dim l2Row, l3Row, l4Row, l5Row As HtmlTableRow
        Dim secondRow As HtmlTableRow = __BuildControl__control6()
        __ctrl.Add(secondRow)
        Dim clRow As HtmlTableRow = __BuildControlcl_row()
        __ctrl.Add(clRow)
        Dim plRow As HtmlTableRow = __BuildControlpl_row()
        __ctrl.Add(plRow)
        Dim olRow As HtmlTableRow = __BuildControlol_row()
        __ctrl.Add(olRow)
        Dim slRow As HtmlTableRow = __BuildControlsl_row()
        __ctrl.Add(slRow)
        Dim coRow As HtmlTableRow = __BuildControlco_row()
        __ctrl.Add(coRow)
        Dim lwpRow As HtmlTableRow = __BuildControllwp_row()
        __ctrl.Add(lwpRow)
        Dim l1Row As HtmlTableRow = __BuildControlL1_row()
        __ctrl.Add(l1Row)
        l2Row = __BuildControlL2_row()
        __ctrl.Add(l2Row)
        l3Row = __BuildControlL3_row()
        __ctrl.Add(l3Row)
        l4Row = __BuildControlL4_row()
        __ctrl.Add(l4Row)
        l5Row = __BuildControlL5_row()
        __ctrl.Add(l5Row)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControltabLeavebal() As HtmlTable
        Dim table As New HtmlTable()
        tabLeavebal = table
        table.ID = "tabLeavebal"
        CType(table, IAttributeAccessor).SetAttribute("class", "mGrid")
        CType(table, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        __BuildControl__control2(table.Rows)
        Return table
    End Function

End Class
End Namespace
