// Client functions the pages inside the master call and no file held (their static HTML was lost).
// HodReqHome's links: open a list only when it has applications.
function CheckRecords(list) {
    var count = document.querySelector('[id$="hdn' + list + 'Count"]');
    if (count && Number(count.value) > 0) return true;
    alert('No records found.');
    return false;
}
// OdApproveList's and ApproveList's Save: act only on selected applications.
function chkSelection() {
    if (document.querySelector('input[type=checkbox][id*="chkItem"]:checked')) return true;
    alert('Please select a record.');
    return false;
}
// LeaveCancelList's dates and day types: the days from the from date to the to date, half a day less for each half-day end.
function LeaveField(id) { return document.querySelector('[id$="' + id + '"]'); }
function CalcLeaveDays(from, to, days, type1, type2) {
    var f = Date.parse(LeaveField(from).value), t = Date.parse(LeaveField(to).value);
    if (isNaN(f) || isNaN(t) || t < f) return;
    var n = Math.round((t - f) / 86400000) + 1;
    if (LeaveField(type1).value == 'Half') n -= 0.5;
    if (t > f && LeaveField(type2).value == 'Half') n -= 0.5;
    LeaveField(days).value = n;
}
function ValidateDate(id) {
    var box = LeaveField(id);
    if (box.value != '' && isNaN(Date.parse(box.value))) { alert('Invalid date.'); box.value = ''; return; }
    CalcLeaveDays('txtFromDate', 'txtToDate', 'lblDays', 'dpType1', 'dpType2');
}
// EmpLeaveApp: the server's startup scripts name controls by parntId; the chosen leave fills the hidden program type (dpLeaveType) and the
// company's name of it (hdnUserType), a chosen substitute asks for his approval; the days go to the leave's box and its closing balance.
var parntId = 'ctl00_BodyContentPlaceHolder_';
function SetLeaveTypeData() {
    var ud = LeaveField('dpUDLeaveType');
    if (!ud || ud.selectedIndex < 0) return;
    LeaveField('dpLeaveType').value = ud.value;
    LeaveField('hdnUserType').value = ud.options[ud.selectedIndex].text;
}
function SetLeaveType(days) {
    var n = Number(LeaveField(days).value) || 0;
    LeaveField('txtMyLeave').value = n;
    LeaveField('lblCloseMyLeave').innerText = (Number(LeaveField('lblAvlbMyLeave').innerText) || 0) - n;
}
function ValidateForm() {
    var member = LeaveField('drpTeamMember');
    SetLeaveTypeData();
    LeaveField('hdnIsSubstituteReq').value = member && member.value ? 'Y' : 'N';
    return true;
}
// The virtual PL balance at the from date (the page's GetVirtualLeave method).
function GetVirtualLeave() {
    if (LeaveField('hdnShowVirtualBalforPL').value != 'Y') return;
    var arg = { ShowVirtualBalforPL: 'Y', AppliedFromDate: LeaveField('txtFromDate').value, IncrementValue: LeaveField('hdnIncrementValue').value,
        LastProcessDate: LeaveField('hdnLastProcessDate').value, ClosingPL: LeaveField('lblClosePL').innerText, PeriodFromDate: LeaveField('hdnPeriodFromDate').value,
        PeriodToDate: LeaveField('hdnPeriodToDate').value, LastWorkingDate: LeaveField('hdnLastWorkingDate').value };
    $.ajax({ type: 'POST', url: location.pathname + '/GetVirtualLeave', contentType: 'application/json; charset=utf-8', data: JSON.stringify(arg),
        success: function (r) { LeaveField('lblVirtualPLBal').innerText = r.d; } });
}
