Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblClosePL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal cells As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control24()
        cells.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control25()
        cells.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control26()
        cells.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control27()
        cells.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control28()
        cells.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control29()
        cells.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control30()
        cells.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlpl_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        pl_row = row
        row.ID = "pl_row"
        __BuildControl__control23(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblOL() As Label
        Dim lbl As New Label()
        lblOL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblOL"
        lbl.Text = "OL"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblOL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurOth() As Label
        Dim lbl As New Label()
        lblCurOth = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCurOth"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurOth()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppOth() As Label
        Dim lbl As New Label()
        lblAppOth = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppOth"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppOth()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjOth() As Label
        Dim lbl As New Label()
        lblEnch_AdjOth = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjOth"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjOth()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbOth() As Label
        Dim lbl As New Label()
        lblAvlbOth = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAvlbOth"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbOth()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtOL() As TextBox
        Dim txt As New TextBox()
        txtOL = txt
        txt.ApplyStyleSheetSkin(Me)
        txt.ID = "txtOL"
        txt.AutoPostBack = True
        txt.MaxLength = 9
        CType(txt, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        txt.Width = New Unit(80.0R, UnitType.Percentage)
        txt.Text = "0"
        Return txt
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtOL()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseOth() As Label
        Dim lbl As New Label()
        lblCloseOth = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCloseOth"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control38() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseOth()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal cells As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control32()
        cells.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control33()
        cells.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control34()
        cells.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control35()
        cells.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control36()
        cells.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control37()
        cells.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control38()
        cells.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlol_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        ol_row = row
        row.ID = "ol_row"
        __BuildControl__control31(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSL() As Label
        Dim lbl As New Label()
        lblSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblSL"
        lbl.Text = "SL"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurSL() As Label
        Dim lbl As New Label()
        lblCurSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCurSL"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppSL() As Label
        Dim lbl As New Label()
        lblAppSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppSL"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjSL() As Label
        Dim lbl As New Label()
        lblEnch_AdjSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjSL"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbSL() As Label
        Dim lbl As New Label()
        lblAvlbSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAvlbSL"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control44() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSL() As TextBox
        Dim txt As New TextBox()
        txtSL = txt
        txt.ApplyStyleSheetSkin(Me)
        txt.ID = "txtSL"
        txt.AutoPostBack = True
        txt.MaxLength = 9
        CType(txt, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        txt.Width = New Unit(80.0R, UnitType.Percentage)
        txt.Text = "0"
        Return txt
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtSL()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseSL() As Label
        Dim lbl As New Label()
        lblCloseSL = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCloseSL"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control46() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseSL()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control39(ByVal cells As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control40()
        cells.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control41()
        cells.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control42()
        cells.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control43()
        cells.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control44()
        cells.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control45()
        cells.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control46()
        cells.Add(cell7)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlsl_row() As HtmlTableRow
        Dim row As New HtmlTableRow()
        sl_row = row
        row.ID = "sl_row"
        __BuildControl__control39(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCO() As Label
        Dim lbl As New Label()
        lblCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCO"
        lbl.Text = "CO"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control48() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd1")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCurCO() As Label
        Dim lbl As New Label()
        lblCurCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCurCO"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control49() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCurCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAppCO() As Label
        Dim lbl As New Label()
        lblAppCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAppCO"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control50() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAppCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEnch_AdjCO() As Label
        Dim lbl As New Label()
        lblEnch_AdjCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblEnch_AdjCO"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control51() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblEnch_AdjCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAvlbCO() As Label
        Dim lbl As New Label()
        lblAvlbCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblAvlbCO"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control52() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblAvlbCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtCO() As TextBox
        Dim txt As New TextBox()
        txtCO = txt
        txt.ApplyStyleSheetSkin(Me)
        txt.ID = "txtCO"
        txt.AutoPostBack = True
        txt.MaxLength = 9
        CType(txt, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; text-align: right")
        txt.Width = New Unit(80.0R, UnitType.Percentage)
        txt.Text = "0"
        Return txt
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control53() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim txt As TextBox
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        txt = __BuildControltxtCO()
        parser.AddParsedSubObject(txt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCloseCO() As Label
        Dim lbl As New Label()
        lblCloseCO = lbl
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblCloseCO"
        lbl.Text = "0"
        Return lbl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control54() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "leaveBalTd")
        Dim lbl As Label
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        lbl = __BuildControllblCloseCO()
        parser.AddParsedSubObject(lbl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control47(ByVal cells As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control48()
        cells.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control49()
        cells.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control50()
        cells.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control51()
        cells.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control52()
        cells.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control53()
        cells.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control54()
        cells.Add(cell7)
    End Sub

End Class
End Namespace
