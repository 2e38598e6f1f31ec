Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlco_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        co_row = row
        row.ID = "co_row"
        __BuildControl__control47(row.Cells)
        Return row
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblLwp() As Label
        Dim lbl As New Label()
        lblLwp = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblLwp"
        lbl.Text = "LWP"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control56() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblLwp()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim lbl As New Label()
        Label1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label1"
        lbl.Text = "---"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control57() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControlLabel1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel8() As Label
        Dim lbl As New Label()
        Label8 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label8"
        lbl.Text = "---"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control58() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControlLabel8()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjLWP() As Label
        Dim lbl As New Label()
        lblEnch_AdjLWP = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjLWP"
        lbl.Text = "---"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control59() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblEnch_AdjLWP()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel9() As Label
        Dim lbl As New Label()
        Label9 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label9"
        lbl.Text = "---"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control60() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControlLabel9()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtLWP() As TextBox
        Dim box As New TextBox()
        txtLWP = box
        box.ApplyStyleSheetSkin(Me)
        box.ID = "txtLWP"
        box.AutoPostBack = True
        box.MaxLength = 9
        DirectCast(box, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        box.Width = New Unit(80.0R, UnitType.Percentage)
        box.Text = "0"
        Return box
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control61() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim child As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControltxtLWP()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel12() As Label
        Dim lbl As New Label()
        Label12 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label12"
        lbl.Text = "---"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control62() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControlLabel12()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control55(cells As HtmlTableCellCollection)
        Dim nameCell As HtmlTableCell = __BuildControl__control56()
        cells.Add(nameCell)
        Dim currentCell As HtmlTableCell = __BuildControl__control57()
        cells.Add(currentCell)
        Dim appliedCell As HtmlTableCell = __BuildControl__control58()
        cells.Add(appliedCell)
        Dim adjustedCell As HtmlTableCell = __BuildControl__control59()
        cells.Add(adjustedCell)
        Dim availableCell As HtmlTableCell = __BuildControl__control60()
        cells.Add(availableCell)
        Dim inputCell As HtmlTableCell = __BuildControl__control61()
        cells.Add(inputCell)
        Dim closingCell As HtmlTableCell = __BuildControl__control62()
        cells.Add(closingCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllwp_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        lwp_row = row
        row.ID = "lwp_row"
        __BuildControl__control55(row.Cells)
        Return row
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblL1() As Label
        Dim lbl As New Label()
        lblL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblL1"
        lbl.Text = "L1"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control64() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblCurL1() As Label
        Dim lbl As New Label()
        lblCurL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCurL1"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control65() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblCurL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblAppL1() As Label
        Dim lbl As New Label()
        lblAppL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppL1"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control66() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblAppL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjL1() As Label
        Dim lbl As New Label()
        lblEnch_AdjL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjL1"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control67() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblEnch_AdjL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbL1() As Label
        Dim lbl As New Label()
        lblAvlbL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAvlbL1"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control68() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblAvlbL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtL1() As TextBox
        Dim box As New TextBox()
        txtL1 = box
        box.ApplyStyleSheetSkin(Me)
        box.ID = "txtL1"
        box.AutoPostBack = True
        box.MaxLength = 9
        DirectCast(box, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        box.Width = New Unit(80.0R, UnitType.Percentage)
        box.Text = "0"
        Return box
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control69() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim child As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControltxtL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblCloseL1() As Label
        Dim lbl As New Label()
        lblCloseL1 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCloseL1"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control70() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblCloseL1()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control63(cells As HtmlTableCellCollection)
        Dim nameCell As HtmlTableCell = __BuildControl__control64()
        cells.Add(nameCell)
        Dim currentCell As HtmlTableCell = __BuildControl__control65()
        cells.Add(currentCell)
        Dim appliedCell As HtmlTableCell = __BuildControl__control66()
        cells.Add(appliedCell)
        Dim adjustedCell As HtmlTableCell = __BuildControl__control67()
        cells.Add(adjustedCell)
        Dim availableCell As HtmlTableCell = __BuildControl__control68()
        cells.Add(availableCell)
        Dim inputCell As HtmlTableCell = __BuildControl__control69()
        cells.Add(inputCell)
        Dim closingCell As HtmlTableCell = __BuildControl__control70()
        cells.Add(closingCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlL1_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        L1_row = row
        row.ID = "L1_row"
        __BuildControl__control63(row.Cells)
        Return row
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblL2() As Label
        Dim lbl As New Label()
        lblL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblL2"
        lbl.Text = "L2"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control72() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblCurL2() As Label
        Dim lbl As New Label()
        lblCurL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCurL2"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control73() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblCurL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblAppL2() As Label
        Dim lbl As New Label()
        lblAppL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppL2"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control74() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblAppL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjL2() As Label
        Dim lbl As New Label()
        lblEnch_AdjL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjL2"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control75() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblEnch_AdjL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbL2() As Label
        Dim lbl As New Label()
        lblAvlbL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAvlbL2"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control76() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblAvlbL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtL2() As TextBox
        Dim box As New TextBox()
        txtL2 = box
        box.ApplyStyleSheetSkin(Me)
        box.ID = "txtL2"
        box.AutoPostBack = True
        box.MaxLength = 9
        DirectCast(box, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        box.Width = New Unit(80.0R, UnitType.Percentage)
        box.Text = "0"
        Return box
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control77() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim child As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControltxtL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblCloseL2() As Label
        Dim lbl As New Label()
        lblCloseL2 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCloseL2"
        lbl.Text = "0"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control78() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblCloseL2()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control71(cells As HtmlTableCellCollection)
        Dim nameCell As HtmlTableCell = __BuildControl__control72()
        cells.Add(nameCell)
        Dim currentCell As HtmlTableCell = __BuildControl__control73()
        cells.Add(currentCell)
        Dim appliedCell As HtmlTableCell = __BuildControl__control74()
        cells.Add(appliedCell)
        Dim adjustedCell As HtmlTableCell = __BuildControl__control75()
        cells.Add(adjustedCell)
        Dim availableCell As HtmlTableCell = __BuildControl__control76()
        cells.Add(availableCell)
        Dim inputCell As HtmlTableCell = __BuildControl__control77()
        cells.Add(inputCell)
        Dim closingCell As HtmlTableCell = __BuildControl__control78()
        cells.Add(closingCell)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlL2_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        L2_row = row
        row.ID = "L2_row"
        __BuildControl__control71(row.Cells)
        Return row
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblL3() As Label
        Dim lbl As New Label()
        lblL3 = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblL3"
        lbl.Text = "L3"
        Return lbl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control80() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        DirectCast(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim child As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        child = __BuildControllblL3()
        parser.AddParsedSubObject(child)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function
End Class
End Namespace
