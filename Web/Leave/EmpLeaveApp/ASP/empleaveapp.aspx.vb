' Assembles the control tree for a leave application form by calling one builder per server
' control and appending each result, interleaved with literal markup, to a single parent control.
' The one method walks the page from top to bottom. It adds the heading and back link, a note
' panel, the from and to dates with their day and half-day selectors, and the leave type, approval
' summary and day count. Then come a hidden adjustment row, the reason, attachment and team-member
' areas, the error label and buttons, and finally a long run of hidden fields after the layout
' closes. The order of the AddParsedSubObject calls is both the render order and the index order
' of the parent's Controls collection. The literal strings open and close HTML elements across
' several calls, so where a control lands in the markup depends on the literals around it.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services


Namespace ASP
Partial Public Class leave_empleaveapp_aspx
    Inherits Global.EmpLeaveApp

    ''' <summary>
    ''' Marks the builder so the debugger steps over it. The method receives the parent control and
    ''' fills it in one pass with no branches, so every control listed is always added; whether each
    ''' one shows is left to inline styles and to the builders.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlBodyContent(ByVal __ctrl As Control)
        ' One local per control, grouped by type rather than by page order. Declaration order has
        ' no effect, because only the sequence of append calls below places controls. The locals
        ' only carry each built control from its builder to its append call and go out of scope
        ' when the method ends.
        Dim ctl_ScriptManager1 As ScriptManager
        Dim ctl_dpType1 As HtmlSelect
        ' Many hidden fields share one Dim line, so adding a field means adding it to a line of
        ' the matching type, plus a builder call and an append at the right spot.
        Dim ctl_hdnTeamMemberAsFirstLeaveAppr, ctl_hdnLeaveType_TeamMemAs1stApr, ctl_hdnSlvPl, ctl_hdnSlvPlDays, ctl_hdnSlvCl, ctl_hdnSlvClDays, ctl_hdnSlvSl, ctl_hdnSlvSlDays, ctl_hdnSlvOl, ctl_hdnSlvOlDays As HiddenField
        Dim ctl_dpHalfType1 As DropDownList
        Dim ctl_hdnSlvLwp, ctl_hdnSlvLwpDays, ctl_hdnSlvCo, ctl_hdnSlvCoDays, ctl_hdnSlvL1, ctl_hdnSlvL1Days, ctl_hdnSlvL2, ctl_hdnSlvL2Days, ctl_hdnSlvL3, ctl_hdnSlvL3Days As HiddenField
        Dim ctl_txtToDate As TextBox
        Dim ctl_hdnSlvL4, ctl_hdnSlvL4Days, ctl_hdnSlvL5, ctl_hdnSlvL5Days, ctl_hdnValidateonLvType, ctl_hdnSlvRestrictPastDays, ctl_hdnIsSubstituteReq, ctl_hdnAppWithOutLvCat, ctl_hdnShowLeavedesc, ctl_hdnLeaveDescDisp As HiddenField
        Dim ctl_lblToDay As Label
        ' lblAppDate is a TextBox despite its prefix, so it renders as a text input and posts its
        ' content back like one.
        Dim ctl_lblAppDate As TextBox
        Dim ctl_hdnRestrictedMonthsForLeave, ctl_hdnForPeriod, ctl_hdnForPeriodFromDate, ctl_hdnForPeriodToDate, ctl_hdnSelectedCoAdjDate, ctl_hdnCOAdjustmenttype1, ctl_hdnCOAdjustmentHalfType1, ctl_hdnCOPlusHalfDay, ctl_hdnUAEVersion As HiddenField
        Dim ctl_dpType2 As HtmlSelect
        Dim ctl_hdnApproveCountSummary, ctl_hdnShowVirtualBalforPL, ctl_hdnMonthlyIncrVarforVirtualBal, ctl_hdnLastProcessDate, ctl_hdnIncrementValue, ctl_hdnPeriodFromDate, ctl_hdnPeriodToDate, ctl_hdnLastWorkingDate, ctl_hdnDoJoin, ctl_hdnEmpGrade As HiddenField
        Dim ctl_dpHalfType2 As DropDownList
        Dim ctl_hdnWeeklyOffDays, ctl_hdnRestrictLWP, ctl_hdnAllLeaveBalance, ctl_hdnDisableforTypeHalfDayLeave, ctl_hdnCOBalanceCount, ctl_hdnInstanceOnAttenPeriod, ctl_hdnHideLeaveBalance As HiddenField
        Dim ctl_lblLeaveType, ctl_lblLeaveDesc As Label
        Dim ctl_dpUDLeaveType, ctl_dpSLMode As DropDownList
        Dim ctl_lblHeader As Label
        Dim ctl_PnlLeaveApprSummary As Panel
        Dim ctl_Label10 As Label
        ' lblDays is an HtmlInputText, an input element rather than a Label, so code reading it
        ' uses Value, not Text.
        Dim ctl_lblDays As HtmlInputText
        Dim ctl_lblCOAdjDateDisp As Label
        Dim ctl_hdnCOAdjDate As HiddenField
        Dim ctl_lblCoDateAdj, ctl_lblCoAdjType As Label
        Dim ctl_divGCC_Licence As HtmlGenericControl
        Dim ctl_txtRemark As TextBox
        Dim ctl_lblLeaveReasonDisp, ctl_lbl As Label
        Dim ctl_pnlLeaveReason As Panel
        Dim ctl_SqlDataSource2 As SqlDataSource
        Dim ctl_divAttach As HtmlGenericControl
        Dim ctl_lblTeamMember As Label
        Dim ctl_Panel2 As Panel
        Dim ctl_lblCoCount, ctl_lblErrMsg As Label
        Dim ctl_btnSave, ctl_btnClear As Button
        Dim ctl_Panel1 As Panel
        Dim ctl_btnBack As HyperLink
        Dim ctl_pnlLeaveCount As Panel
        Dim ctl_dpLeaveType As DropDownList
        Dim ctl_lblTransID As Label
        Dim ctl_empCode, ctl_txtHFld, ctl_HdnTransNo As HiddenField
        Dim ctl_SqlDataSource1 As SqlDataSource
        Dim ctl_hdnLeaveAppType, ctl_hdnWeeklyOff, ctl_hdnPH As HiddenField
        Dim ctl_spNote As HtmlGenericControl
        Dim ctl_hdnAllowNegBal, ctl_hdnMergeLeave, ctl_hdnPLPre, ctl_hdnPLPost, ctl_hdnCLPre, ctl_hdnCLPost, ctl_hdnSLPre, ctl_hdnSLPost, ctl_hdnOLPre, ctl_hdnOLPost As HiddenField
        Dim ctl_lvnote As HtmlIframe
        Dim ctl_hdnExcWeeklyOffPH, ctl_hdnExcWeeklyOffPHSetUp, ctl_hdnSLHalfMode, ctl_hdnDisableHalfDayLeave, ctl_hdnL1Pre, ctl_hdnL2Pre, ctl_hdnL3Pre, ctl_hdnL4Pre, ctl_hdnL5Pre, ctl_hdnL1Post As HiddenField
        Dim ctl_divCalYear As HtmlGenericControl
        Dim ctl_hdnL2Post, ctl_hdnL3Post, ctl_hdnL4Post, ctl_hdnL5Post, ctl_hdnUserType, ctl_hdnNegBal, ctl_hdnCOPlusAppType, ctl_hdnEditMode, ctl_hdnCOAdjDaysSetting, ctl_hdnIgnoreWOPH_PL As HiddenField
        Dim ctl_txtFromDate As TextBox
        Dim ctl_hdnIgnoreWOPH_CL, ctl_hdnIgnoreWOPH_SL, ctl_hdnIgnoreWOPH_OL, ctl_hdnIgnoreWOPH_L1, ctl_hdnIgnoreWOPH_L2, ctl_hdnIgnoreWOPH_L3, ctl_hdnIgnoreWOPH_L4, ctl_hdnIgnoreWOPH_L5, ctl_hdnApr_WStage, ctl_hdnGUID As HiddenField
        Dim ctl_lblFromDay As Label
        Dim ctl_hdnAppDocs, ctl_hdnUploadedFile, ctl_hdnSLAttachmentReqDays, ctl_hdnCOMinusPre, ctl_hdnCOMinusPost, ctl_hdnIgnoreWOPH_COMinus, ctl_hdnLWPPre, ctl_hdnLWPPost, ctl_hdnIgnoreWOPH_LWP, ctl_hdnRestrictODforHalfDay As HiddenField
        ' Control implements IParserAccessor, so this conversion succeeds for any parent passed
        ' in. AddParsedSubObject then appends each object to the parent's Controls collection in
        ' call order.
        Dim parser As IParserAccessor = __ctrl
        ' Whitespace literals reproduce the markup's line breaks and indentation. They render as
        ' text and also take slots in the Controls collection, so removing one shifts the index of
        ' every later child.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' The ScriptManager is appended before any other server control, which keeps it first in
        ' the tree and ahead of anything that relies on it for client script.
        ctl_ScriptManager1 = __BuildControlScriptManager1()
        parser.AddParsedSubObject(ctl_ScriptManager1)
        ' Opens the container div, the title div and the h3 element. The h3 closes only after
        ' lblHeader and lbl have been added, so both labels render inside the heading.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "    <div class=""container"">" & vbCrLf & "        <div class=""titleLeaveList"">" & vbCrLf & "            <h3>" & vbCrLf & "                "))
        ctl_lblHeader = __BuildControllblHeader()
        parser.AddParsedSubObject(ctl_lblHeader)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        ctl_lbl = __BuildControllbl()
        parser.AddParsedSubObject(ctl_lbl)
        ' Closes the heading and title block, then opens the back-button div for btnBack. btnBack
        ' is a HyperLink, so going back is a plain link rather than a postback.
        parser.AddParsedSubObject(New LiteralControl("</h3>" & vbCrLf & "        </div>" & vbCrLf & "        <div class=""backbutton padTop"">" & vbCrLf & "            "))
        ctl_btnBack = __BuildControlbtnBack()
        parser.AddParsedSubObject(ctl_btnBack)
        ' Opens the first leaveBox. spNote is wrapped in bold tags, and the next div, lvGrid2, is
        ' written with display:none, so the lvnote iframe added inside it is not shown when the
        ' page first renders.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "         <div class=""leaveBox"">" & vbCrLf & "            <div class=""leaveRow"" style=""padding-bottom: 2% !important"">" & vbCrLf & "                " & vbCrLf & "               <b>"))
        ctl_spNote = __BuildControlspNote()
        parser.AddParsedSubObject(ctl_spNote)
        parser.AddParsedSubObject(New LiteralControl("</b>" & vbCrLf & "                <div id=""lvGrid2"" style=""display:none;"">" & vbCrLf & "                    "))
        ' lvnote is an iframe, so whatever it shows loads as its own document, apart from this
        ' page's form and postbacks.
        ctl_lvnote = __BuildControllvnote()
        parser.AddParsedSubObject(ctl_lvnote)
        ' Closes the note box and opens a second leaveBox. That box holds the calendar-year block,
        ' the date rows, the day count and everything through the buttons, and stays open until
        ' the literal that follows pnlLeaveCount.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "         </div>" & vbCrLf & "        <div class=""leaveBox"">" & vbCrLf & "            "))
        ctl_divCalYear = __BuildControldivCalYear()
        parser.AddParsedSubObject(ctl_divCalYear)
        ' A resource-based literal emits a stored block of static markup instead of an inline
        ' string, taking an offset and a length into that store. The blocks here are consecutive:
        ' 96881 plus 268 gives 97149, the start of the next call, and the same holds for every
        ' later call. Changing one length without shifting the following offsets would emit
        ' overlapping or skipped markup.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(96881, 268, True))
        ' On the from-date row, txtFromDate is followed by lblFromDay, then dpType1 and
        ' dpHalfType1, with stored blocks between them. The to-date row repeats this shape with
        ' txtToDate, lblToDay, dpType2 and dpHalfType2, so a layout change to one row usually
        ' needs the same change in the other.
        ctl_txtFromDate = __BuildControltxtFromDate()
        parser.AddParsedSubObject(ctl_txtFromDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        ctl_lblFromDay = __BuildControllblFromDay()
        parser.AddParsedSubObject(ctl_lblFromDay)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(97149, 303, True))
        ' dpType1 is a plain HtmlSelect and dpHalfType1 a web DropDownList. They are read through
        ' different properties (Value versus SelectedValue), and only the DropDownList supports
        ' web-control features such as AutoPostBack.
        ctl_dpType1 = __BuildControldpType1()
        parser.AddParsedSubObject(ctl_dpType1)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(97452, 366, True))
        ctl_dpHalfType1 = __BuildControldpHalfType1()
        parser.AddParsedSubObject(ctl_dpHalfType1)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(97818, 339, True))
        ctl_txtToDate = __BuildControltxtToDate()
        parser.AddParsedSubObject(ctl_txtToDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        ctl_lblToDay = __BuildControllblToDay()
        parser.AddParsedSubObject(ctl_lblToDay)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(98157, 302, True))
        ctl_dpType2 = __BuildControldpType2()
        parser.AddParsedSubObject(ctl_dpType2)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(98459, 366, True))
        ctl_dpHalfType2 = __BuildControldpHalfType2()
        parser.AddParsedSubObject(ctl_dpHalfType2)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(98825, 341, True))
        ' In the leave-type area, lblLeaveType and lblLeaveDesc sit side by side, then a stored
        ' block leads into dpUDLeaveType and dpSLMode, two dropdowns in the same row.
        ctl_lblLeaveType = __BuildControllblLeaveType()
        parser.AddParsedSubObject(ctl_lblLeaveType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ctl_lblLeaveDesc = __BuildControllblLeaveDesc()
        parser.AddParsedSubObject(ctl_lblLeaveDesc)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(99166, 268, True))
        ctl_dpUDLeaveType = __BuildControldpUDLeaveType()
        parser.AddParsedSubObject(ctl_dpUDLeaveType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctl_dpSLMode = __BuildControldpSLMode()
        parser.AddParsedSubObject(ctl_dpSLMode)
        ' Closes the current row and its enclosing div, then opens a new leaveRow so that
        ' PnlLeaveApprSummary renders inside it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        " & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""leaveRow"">" & vbCrLf & "                        "))
        ctl_PnlLeaveApprSummary = __BuildControlPnlLeaveApprSummary()
        parser.AddParsedSubObject(ctl_PnlLeaveApprSummary)
        ' Closes the summary row and its enclosing divs, then opens the panelBlock that holds the
        ' Label10 caption, a clear div and the lblDays input. A stored block, lblCOAdjDateDisp and
        ' hdnCOAdjDate follow inside the same block.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""panelBlock"">" & vbCrLf & "                    <div class=""leaveLabel"">" & vbCrLf & "                        "))
        ctl_Label10 = __BuildControlLabel10()
        parser.AddParsedSubObject(ctl_Label10)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        ctl_lblDays = __BuildControllblDays()
        parser.AddParsedSubObject(ctl_lblDays)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(99434, 367, True))
        ctl_lblCOAdjDateDisp = __BuildControllblCOAdjDateDisp()
        parser.AddParsedSubObject(ctl_lblCOAdjDateDisp)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        ' hdnCOAdjDate sits beside its display label inside the visible block, unlike the long run
        ' of hidden fields appended after the layout closes.
        ctl_hdnCOAdjDate = __BuildControlhdnCOAdjDate()
        parser.AddParsedSubObject(ctl_hdnCOAdjDate)
        ' The trCoadj row is written with display:none, so it stays hidden until its style is
        ' changed. Its ddlCoAdjDates select is literal markup, not a server control, so no
        ' variable here refers to it and server code cannot reach it as a control. Its onchange
        ' attribute calls the client function SetCoAdjTypeFromMuster.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""leaveRow"" id=""trCoadj"" style=""display: none;"">" & vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    "))
        ctl_lblCoDateAdj = __BuildControllblCoDateAdj()
        parser.AddParsedSubObject(ctl_lblCoDateAdj)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <select id=""ddlCoAdjDates"" onchange=""SetCoAdjTypeFromMuster();"">" & vbCrLf & "                </select>" & vbCrLf & "                "))
        ctl_lblCoAdjType = __BuildControllblCoAdjType()
        parser.AddParsedSubObject(ctl_lblCoAdjType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & vbCrLf & "            "))
        ' divGCC_Licence is a server-side generic element placed between the adjustment row and
        ' the reason row. As a server control, its visibility and contents can be set from code
        ' rather than fixed in markup.
        ctl_divGCC_Licence = __BuildControldivGCC_Licence()
        parser.AddParsedSubObject(ctl_divGCC_Licence)
        ' The Reason caption and its asterisk are fixed text inside this literal, not a server
        ' label, so changing the wording means editing this string.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            <div class=""leaveRow"">" & vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    Reason *" & vbCrLf & "                </div>" & vbCrLf & "                "))
        ctl_txtRemark = __BuildControltxtRemark()
        parser.AddParsedSubObject(ctl_txtRemark)
        ' After txtRemark comes an empty paragraph with id leftChar. No server control backs it,
        ' so any text it shows at run time has to be written by client script.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                <p class=""loginLabel"" id=""leftChar"">" & vbCrLf & "                </p>" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""leaveRow"">" & vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    "))
        ' lblLeaveReasonDisp captions a second reason row whose body is pnlLeaveReason.
        ' SqlDataSource2 is appended inside the same row, but a data source control renders no
        ' markup, so its position affects only its index among the parent's children.
        ctl_lblLeaveReasonDisp = __BuildControllblLeaveReasonDisp()
        parser.AddParsedSubObject(ctl_lblLeaveReasonDisp)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
        ctl_pnlLeaveReason = __BuildControlpnlLeaveReason()
        parser.AddParsedSubObject(ctl_pnlLeaveReason)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        ctl_SqlDataSource2 = __BuildControlSqlDataSource2()
        parser.AddParsedSubObject(ctl_SqlDataSource2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
        ' divAttach is a server-side generic element between the reason rows and the team-member
        ' row. It is added whole, carrying whatever children its builder gives it.
        ctl_divAttach = __BuildControldivAttach()
        parser.AddParsedSubObject(ctl_divAttach)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""leaveRow"">" & vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    "))
        ' In the team-member row, lblTeamMember is the caption and Panel2 the body.
        ctl_lblTeamMember = __BuildControllblTeamMember()
        parser.AddParsedSubObject(ctl_lblTeamMember)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
        ctl_Panel2 = __BuildControlPanel2()
        parser.AddParsedSubObject(ctl_Panel2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            <div class=""leaveRow"">" & vbCrLf & "                <div class=""leaveLabel"">" & vbCrLf & "                    " & vbCrLf & "                    "))
        ' lblCoCount sits alone in a row's caption div. A div with class clear follows it, ahead
        ' of the error label.
        ctl_lblCoCount = __BuildControllblCoCount()
        parser.AddParsedSubObject(ctl_lblCoCount)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""clear"">" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            "))
        ' lblErrMsg is placed just above the button row, so its messages appear next to the Save
        ' and Clear buttons.
        ctl_lblErrMsg = __BuildControllblErrMsg()
        parser.AddParsedSubObject(ctl_lblErrMsg)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""leaveButton"">" & vbCrLf & "                "))
        ' btnSave and btnClear are siblings inside the leaveButton div. Nothing in this method
        ' wires their click handling.
        ctl_btnSave = __BuildControlbtnSave()
        parser.AddParsedSubObject(ctl_btnSave)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        ctl_btnClear = __BuildControlbtnClear()
        parser.AddParsedSubObject(ctl_btnClear)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
        ' Panel1 and pnlLeaveCount follow the buttons and are the last children inside the second
        ' leaveBox.
        ctl_Panel1 = __BuildControlPanel1()
        parser.AddParsedSubObject(ctl_Panel1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        ctl_pnlLeaveCount = __BuildControlpnlLeaveCount()
        parser.AddParsedSubObject(ctl_pnlLeaveCount)
        ' This literal closes the second leaveBox and the container div, so every control appended
        ' after it renders outside the page container.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
        ' dpLeaveType, a DropDownList, and lblTransID, a Label, render as ordinary elements even
        ' though they come after the layout has closed, so they appear below the container unless
        ' hidden elsewhere.
        ctl_dpLeaveType = __BuildControldpLeaveType()
        parser.AddParsedSubObject(ctl_dpLeaveType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_lblTransID = __BuildControllblTransID()
        parser.AddParsedSubObject(ctl_lblTransID)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' From here on the children are mostly HiddenField controls, each rendered as an input of
        ' type hidden. Their values post back with the form, so server-set values can reach client
        ' script and values changed in the browser return to the server.
        ctl_empCode = __BuildControlempCode()
        parser.AddParsedSubObject(ctl_empCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_txtHFld = __BuildControltxtHFld()
        parser.AddParsedSubObject(ctl_txtHFld)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_HdnTransNo = __BuildControlHdnTransNo()
        parser.AddParsedSubObject(ctl_HdnTransNo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' SqlDataSource1, like SqlDataSource2, emits no markup, so placing it among the hidden
        ' fields has no visual effect.
        ctl_SqlDataSource1 = __BuildControlSqlDataSource1()
        parser.AddParsedSubObject(ctl_SqlDataSource1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLeaveAppType = __BuildControlhdnLeaveAppType()
        parser.AddParsedSubObject(ctl_hdnLeaveAppType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnWeeklyOff = __BuildControlhdnWeeklyOff()
        parser.AddParsedSubObject(ctl_hdnWeeklyOff)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnPH = __BuildControlhdnPH()
        parser.AddParsedSubObject(ctl_hdnPH)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnAllowNegBal = __BuildControlhdnAllowNegBal()
        parser.AddParsedSubObject(ctl_hdnAllowNegBal)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnMergeLeave = __BuildControlhdnMergeLeave()
        parser.AddParsedSubObject(ctl_hdnMergeLeave)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' The Pre and Post fields come in pairs per suffix: PL, CL, SL and OL here, L1 to L5
        ' further down, then COMinus and LWP. A new suffix needs both a Pre and a Post field, each
        ' with its own Dim entry, builder call and append.
        ctl_hdnPLPre = __BuildControlhdnPLPre()
        parser.AddParsedSubObject(ctl_hdnPLPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnPLPost = __BuildControlhdnPLPost()
        parser.AddParsedSubObject(ctl_hdnPLPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCLPre = __BuildControlhdnCLPre()
        parser.AddParsedSubObject(ctl_hdnCLPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCLPost = __BuildControlhdnCLPost()
        parser.AddParsedSubObject(ctl_hdnCLPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSLPre = __BuildControlhdnSLPre()
        parser.AddParsedSubObject(ctl_hdnSLPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSLPost = __BuildControlhdnSLPost()
        parser.AddParsedSubObject(ctl_hdnSLPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnOLPre = __BuildControlhdnOLPre()
        parser.AddParsedSubObject(ctl_hdnOLPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnOLPost = __BuildControlhdnOLPost()
        parser.AddParsedSubObject(ctl_hdnOLPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnExcWeeklyOffPH = __BuildControlhdnExcWeeklyOffPH()
        parser.AddParsedSubObject(ctl_hdnExcWeeklyOffPH)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnExcWeeklyOffPHSetUp = __BuildControlhdnExcWeeklyOffPHSetUp()
        parser.AddParsedSubObject(ctl_hdnExcWeeklyOffPHSetUp)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSLHalfMode = __BuildControlhdnSLHalfMode()
        parser.AddParsedSubObject(ctl_hdnSLHalfMode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnDisableHalfDayLeave = __BuildControlhdnDisableHalfDayLeave()
        parser.AddParsedSubObject(ctl_hdnDisableHalfDayLeave)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' For L1 to L5, all five Pre fields are appended before all five Post fields. From PL to
        ' OL, by contrast, each Pre is directly followed by its Post. This difference matters only
        ' to code that walks the Controls collection by index.
        ctl_hdnL1Pre = __BuildControlhdnL1Pre()
        parser.AddParsedSubObject(ctl_hdnL1Pre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL2Pre = __BuildControlhdnL2Pre()
        parser.AddParsedSubObject(ctl_hdnL2Pre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL3Pre = __BuildControlhdnL3Pre()
        parser.AddParsedSubObject(ctl_hdnL3Pre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL4Pre = __BuildControlhdnL4Pre()
        parser.AddParsedSubObject(ctl_hdnL4Pre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL5Pre = __BuildControlhdnL5Pre()
        parser.AddParsedSubObject(ctl_hdnL5Pre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL1Post = __BuildControlhdnL1Post()
        parser.AddParsedSubObject(ctl_hdnL1Post)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL2Post = __BuildControlhdnL2Post()
        parser.AddParsedSubObject(ctl_hdnL2Post)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL3Post = __BuildControlhdnL3Post()
        parser.AddParsedSubObject(ctl_hdnL3Post)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL4Post = __BuildControlhdnL4Post()
        parser.AddParsedSubObject(ctl_hdnL4Post)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnL5Post = __BuildControlhdnL5Post()
        parser.AddParsedSubObject(ctl_hdnL5Post)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnUserType = __BuildControlhdnUserType()
        parser.AddParsedSubObject(ctl_hdnUserType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnNegBal = __BuildControlhdnNegBal()
        parser.AddParsedSubObject(ctl_hdnNegBal)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOPlusAppType = __BuildControlhdnCOPlusAppType()
        parser.AddParsedSubObject(ctl_hdnCOPlusAppType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnEditMode = __BuildControlhdnEditMode()
        parser.AddParsedSubObject(ctl_hdnEditMode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOAdjDaysSetting = __BuildControlhdnCOAdjDaysSetting()
        parser.AddParsedSubObject(ctl_hdnCOAdjDaysSetting)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' The IgnoreWOPH fields repeat the suffix set of the Pre and Post fields (PL, CL, SL, OL,
        ' L1 to L5). The COMinus and LWP variants are added later, beside their own Pre and Post
        ' pairs.
        ctl_hdnIgnoreWOPH_PL = __BuildControlhdnIgnoreWOPH_PL()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_PL)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_CL = __BuildControlhdnIgnoreWOPH_CL()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_CL)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_SL = __BuildControlhdnIgnoreWOPH_SL()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_SL)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_OL = __BuildControlhdnIgnoreWOPH_OL()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_OL)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_L1 = __BuildControlhdnIgnoreWOPH_L1()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_L1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_L2 = __BuildControlhdnIgnoreWOPH_L2()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_L2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_L3 = __BuildControlhdnIgnoreWOPH_L3()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_L3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_L4 = __BuildControlhdnIgnoreWOPH_L4()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_L4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_L5 = __BuildControlhdnIgnoreWOPH_L5()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_L5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnApr_WStage = __BuildControlhdnApr_WStage()
        parser.AddParsedSubObject(ctl_hdnApr_WStage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnGUID = __BuildControlhdnGUID()
        parser.AddParsedSubObject(ctl_hdnGUID)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnAppDocs = __BuildControlhdnAppDocs()
        parser.AddParsedSubObject(ctl_hdnAppDocs)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnUploadedFile = __BuildControlhdnUploadedFile()
        parser.AddParsedSubObject(ctl_hdnUploadedFile)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSLAttachmentReqDays = __BuildControlhdnSLAttachmentReqDays()
        parser.AddParsedSubObject(ctl_hdnSLAttachmentReqDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' COMinus and LWP each get a Pre, a Post and an IgnoreWOPH field appended together as a
        ' group of three, instead of being spread across the earlier groups.
        ctl_hdnCOMinusPre = __BuildControlhdnCOMinusPre()
        parser.AddParsedSubObject(ctl_hdnCOMinusPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOMinusPost = __BuildControlhdnCOMinusPost()
        parser.AddParsedSubObject(ctl_hdnCOMinusPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_COMinus = __BuildControlhdnIgnoreWOPH_COMinus()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_COMinus)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLWPPre = __BuildControlhdnLWPPre()
        parser.AddParsedSubObject(ctl_hdnLWPPre)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLWPPost = __BuildControlhdnLWPPost()
        parser.AddParsedSubObject(ctl_hdnLWPPost)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIgnoreWOPH_LWP = __BuildControlhdnIgnoreWOPH_LWP()
        parser.AddParsedSubObject(ctl_hdnIgnoreWOPH_LWP)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnRestrictODforHalfDay = __BuildControlhdnRestrictODforHalfDay()
        parser.AddParsedSubObject(ctl_hdnRestrictODforHalfDay)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnTeamMemberAsFirstLeaveAppr = __BuildControlhdnTeamMemberAsFirstLeaveAppr()
        parser.AddParsedSubObject(ctl_hdnTeamMemberAsFirstLeaveAppr)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLeaveType_TeamMemAs1stApr = __BuildControlhdnLeaveType_TeamMemAs1stApr()
        parser.AddParsedSubObject(ctl_hdnLeaveType_TeamMemAs1stApr)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' The Slv fields come in pairs, a base field and a Days field, for Pl, Cl, Sl, Ol, Lwp, Co
        ' and L1 to L5 in that order. Adding another type means adding both members of its pair.
        ctl_hdnSlvPl = __BuildControlhdnSlvPl()
        parser.AddParsedSubObject(ctl_hdnSlvPl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvPlDays = __BuildControlhdnSlvPlDays()
        parser.AddParsedSubObject(ctl_hdnSlvPlDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvCl = __BuildControlhdnSlvCl()
        parser.AddParsedSubObject(ctl_hdnSlvCl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvClDays = __BuildControlhdnSlvClDays()
        parser.AddParsedSubObject(ctl_hdnSlvClDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvSl = __BuildControlhdnSlvSl()
        parser.AddParsedSubObject(ctl_hdnSlvSl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvSlDays = __BuildControlhdnSlvSlDays()
        parser.AddParsedSubObject(ctl_hdnSlvSlDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvOl = __BuildControlhdnSlvOl()
        parser.AddParsedSubObject(ctl_hdnSlvOl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvOlDays = __BuildControlhdnSlvOlDays()
        parser.AddParsedSubObject(ctl_hdnSlvOlDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvLwp = __BuildControlhdnSlvLwp()
        parser.AddParsedSubObject(ctl_hdnSlvLwp)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvLwpDays = __BuildControlhdnSlvLwpDays()
        parser.AddParsedSubObject(ctl_hdnSlvLwpDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvCo = __BuildControlhdnSlvCo()
        parser.AddParsedSubObject(ctl_hdnSlvCo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvCoDays = __BuildControlhdnSlvCoDays()
        parser.AddParsedSubObject(ctl_hdnSlvCoDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL1 = __BuildControlhdnSlvL1()
        parser.AddParsedSubObject(ctl_hdnSlvL1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL1Days = __BuildControlhdnSlvL1Days()
        parser.AddParsedSubObject(ctl_hdnSlvL1Days)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL2 = __BuildControlhdnSlvL2()
        parser.AddParsedSubObject(ctl_hdnSlvL2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL2Days = __BuildControlhdnSlvL2Days()
        parser.AddParsedSubObject(ctl_hdnSlvL2Days)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL3 = __BuildControlhdnSlvL3()
        parser.AddParsedSubObject(ctl_hdnSlvL3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL3Days = __BuildControlhdnSlvL3Days()
        parser.AddParsedSubObject(ctl_hdnSlvL3Days)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL4 = __BuildControlhdnSlvL4()
        parser.AddParsedSubObject(ctl_hdnSlvL4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL4Days = __BuildControlhdnSlvL4Days()
        parser.AddParsedSubObject(ctl_hdnSlvL4Days)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL5 = __BuildControlhdnSlvL5()
        parser.AddParsedSubObject(ctl_hdnSlvL5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvL5Days = __BuildControlhdnSlvL5Days()
        parser.AddParsedSubObject(ctl_hdnSlvL5Days)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' Single setting fields follow the Slv pairs. hdnSlvRestrictPastDays shares the Slv prefix
        ' but has no Days partner.
        ctl_hdnValidateonLvType = __BuildControlhdnValidateonLvType()
        parser.AddParsedSubObject(ctl_hdnValidateonLvType)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnSlvRestrictPastDays = __BuildControlhdnSlvRestrictPastDays()
        parser.AddParsedSubObject(ctl_hdnSlvRestrictPastDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIsSubstituteReq = __BuildControlhdnIsSubstituteReq()
        parser.AddParsedSubObject(ctl_hdnIsSubstituteReq)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnAppWithOutLvCat = __BuildControlhdnAppWithOutLvCat()
        parser.AddParsedSubObject(ctl_hdnAppWithOutLvCat)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnShowLeavedesc = __BuildControlhdnShowLeavedesc()
        parser.AddParsedSubObject(ctl_hdnShowLeavedesc)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLeaveDescDisp = __BuildControlhdnLeaveDescDisp()
        parser.AddParsedSubObject(ctl_hdnLeaveDescDisp)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' lblAppDate is a TextBox appended outside the container among the hidden fields. It
        ' therefore renders as a text input after the page layout unless its builder hides it.
        ctl_lblAppDate = __BuildControllblAppDate()
        parser.AddParsedSubObject(ctl_lblAppDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnRestrictedMonthsForLeave = __BuildControlhdnRestrictedMonthsForLeave()
        parser.AddParsedSubObject(ctl_hdnRestrictedMonthsForLeave)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' hdnForPeriod with hdnForPeriodFromDate and hdnForPeriodToDate, and later
        ' hdnPeriodFromDate with hdnPeriodToDate, are distinct fields, so each date range has its
        ' own storage and posts back separately.
        ctl_hdnForPeriod = __BuildControlhdnForPeriod()
        parser.AddParsedSubObject(ctl_hdnForPeriod)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnForPeriodFromDate = __BuildControlhdnForPeriodFromDate()
        parser.AddParsedSubObject(ctl_hdnForPeriodFromDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnForPeriodToDate = __BuildControlhdnForPeriodToDate()
        parser.AddParsedSubObject(ctl_hdnForPeriodToDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' hdnSelectedCoAdjDate, hdnCOAdjustmenttype1 and hdnCOAdjustmentHalfType1 are separate
        ' from hdnCOAdjDate, which sits inside the visible day-count block. All four are hidden
        ' inputs and post back independently of each other.
        ctl_hdnSelectedCoAdjDate = __BuildControlhdnSelectedCoAdjDate()
        parser.AddParsedSubObject(ctl_hdnSelectedCoAdjDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOAdjustmenttype1 = __BuildControlhdnCOAdjustmenttype1()
        parser.AddParsedSubObject(ctl_hdnCOAdjustmenttype1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOAdjustmentHalfType1 = __BuildControlhdnCOAdjustmentHalfType1()
        parser.AddParsedSubObject(ctl_hdnCOAdjustmentHalfType1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOPlusHalfDay = __BuildControlhdnCOPlusHalfDay()
        parser.AddParsedSubObject(ctl_hdnCOPlusHalfDay)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnUAEVersion = __BuildControlhdnUAEVersion()
        parser.AddParsedSubObject(ctl_hdnUAEVersion)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnApproveCountSummary = __BuildControlhdnApproveCountSummary()
        parser.AddParsedSubObject(ctl_hdnApproveCountSummary)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' hdnShowVirtualBalforPL, hdnMonthlyIncrVarforVirtualBal, hdnLastProcessDate and
        ' hdnIncrementValue are appended as one consecutive run.
        ctl_hdnShowVirtualBalforPL = __BuildControlhdnShowVirtualBalforPL()
        parser.AddParsedSubObject(ctl_hdnShowVirtualBalforPL)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnMonthlyIncrVarforVirtualBal = __BuildControlhdnMonthlyIncrVarforVirtualBal()
        parser.AddParsedSubObject(ctl_hdnMonthlyIncrVarforVirtualBal)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLastProcessDate = __BuildControlhdnLastProcessDate()
        parser.AddParsedSubObject(ctl_hdnLastProcessDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnIncrementValue = __BuildControlhdnIncrementValue()
        parser.AddParsedSubObject(ctl_hdnIncrementValue)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnPeriodFromDate = __BuildControlhdnPeriodFromDate()
        parser.AddParsedSubObject(ctl_hdnPeriodFromDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnPeriodToDate = __BuildControlhdnPeriodToDate()
        parser.AddParsedSubObject(ctl_hdnPeriodToDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnLastWorkingDate = __BuildControlhdnLastWorkingDate()
        parser.AddParsedSubObject(ctl_hdnLastWorkingDate)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnDoJoin = __BuildControlhdnDoJoin()
        parser.AddParsedSubObject(ctl_hdnDoJoin)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnEmpGrade = __BuildControlhdnEmpGrade()
        parser.AddParsedSubObject(ctl_hdnEmpGrade)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnWeeklyOffDays = __BuildControlhdnWeeklyOffDays()
        parser.AddParsedSubObject(ctl_hdnWeeklyOffDays)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnRestrictLWP = __BuildControlhdnRestrictLWP()
        parser.AddParsedSubObject(ctl_hdnRestrictLWP)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnAllLeaveBalance = __BuildControlhdnAllLeaveBalance()
        parser.AddParsedSubObject(ctl_hdnAllLeaveBalance)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnDisableforTypeHalfDayLeave = __BuildControlhdnDisableforTypeHalfDayLeave()
        parser.AddParsedSubObject(ctl_hdnDisableforTypeHalfDayLeave)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnCOBalanceCount = __BuildControlhdnCOBalanceCount()
        parser.AddParsedSubObject(ctl_hdnCOBalanceCount)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ctl_hdnInstanceOnAttenPeriod = __BuildControlhdnInstanceOnAttenPeriod()
        parser.AddParsedSubObject(ctl_hdnInstanceOnAttenPeriod)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' hdnHideLeaveBalance is the last server control appended. A new field appended after it
        ' leaves the indices of all earlier children unchanged.
        ctl_hdnHideLeaveBalance = __BuildControlhdnHideLeaveBalance()
        parser.AddParsedSubObject(ctl_hdnHideLeaveBalance)
        ' The final literal is a bare line break with no indentation. After it, the parent holds
        ' every control and literal in the order they will render.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

End Class
End Namespace
