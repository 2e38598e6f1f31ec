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
// Other pages' Save buttons call ValidateForm too: there it has nothing to fill.
function ValidateForm() {
    var member = LeaveField('drpTeamMember'), substitute = LeaveField('hdnIsSubstituteReq');
    SetLeaveTypeData();
    if (substitute) substitute.value = member && member.value ? 'Y' : 'N';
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
// OT pages: hour values are h.mm (minutes as hundredths).
function checknum(t) { if (isNaN(Number(t.value))) { alert('Please enter a number.'); t.value = ''; } }
function CalculateTotalOT(total, inOT, outOT) {
    var m = function (t) { var v = Number(t.value) || 0; return Math.floor(v) * 60 + Math.round((v % 1) * 100); }, s = m(inOT) + m(outOT);
    total.value = (Math.floor(s / 60) + (s % 60) / 100).toFixed(2);
}
// Time sheet pages: a week must be chosen (AddTimeSheet); the hours between the from and to times as h:mm and as a number, or the typed h:mm as a number;
// an entry needs a week, a date, a project and hours (AddTimeSheetDailyDetails).
// Pages without a time sheet list (OTApply, MyApprover, LeaveBalanceDetail) have nothing to check.
function validateData() {
    var sheet = LeaveField('drpTimeSheet');
    if (!sheet || sheet.value != '') return true;
    alert('Please select time sheet.');
    return false;
}
function setWorkHrs(mins) {
    LeaveField('txtWorkHours').value = Math.floor(mins / 60) + ':' + ('0' + mins % 60).slice(-2);
    LeaveField('txtNumericWorkHours').value = (mins / 60).toFixed(2);
}
function getTimeDifference() {
    var day = LeaveField('txtActualDate').value, f = Date.parse(day + ' ' + LeaveField('txtFromTime').value), t = Date.parse(day + ' ' + LeaveField('txtToTime').value);
    if (!isNaN(f) && !isNaN(t) && t > f) setWorkHrs(Math.round((t - f) / 60000));
}
function getNumericHrs() {
    var p = LeaveField('txtWorkHours').value.split(':');
    setWorkHrs((Number(p[0]) || 0) * 60 + (Number(p[1]) || 0));
    return true;
}
function validateDetailEntry() {
    var msg = LeaveField('drpTimeSheet').value == '' ? 'Please select time sheet.' : LeaveField('txtActualDate').value == '' ? 'Please enter actual date.'
        : LeaveField('drpProjectList').value == '' ? 'Please select project.' : !(Number(LeaveField('txtNumericWorkHours').value) > 0) ? 'Please enter work hours.' : '';
    if (msg != '') alert(msg);
    return msg == '';
}
// ShiftChangeRequest's and TrainingReq's remarks: at most 255 characters.
function keyPress(id) { keyPressChk(id); }
function keyPressChk(id) {
    var t = document.getElementById(id);
    if (t.value.length > 255) t.value = t.value.substring(0, 255);
}
// ShortTimeOffEntry's minutes: digits only.
function onlyNumber(id) {
    var k = window.event ? window.event.keyCode : 0;
    return k >= 48 && k <= 57;
}
// Surveyfrm: one answer per question (each grid row's radio has its own name); Next needs an answer; Finish hides the buttons while saving.
function SelectOne(rb) {
    var all = document.querySelectorAll('input[type=radio][id*=GridView1]');
    for (var i = 0; i < all.length; i++) if (all[i] != rb) all[i].checked = false;
}
function chkRdo() {
    if (document.querySelector('input[type=radio][id*=GridView1]:checked')) return true;
    alert('Please select an answer.');
    return false;
}
function phide() {
    var b = document.querySelectorAll('[id$=btnPrevious],[id$=btnNext]');
    for (var i = 0; i < b.length; i++) b[i].style.visibility = 'hidden';
    return true;
}
// myloc: the browser's position fills the page's location fields.
window.addEventListener('load', function () {
    var lat = LeaveField('hdnLat'), lng = LeaveField('hdnLog');
    if (lat && lng && navigator.geolocation) navigator.geolocation.getCurrentPosition(function (p) { lat.value = p.coords.latitude; lng.value = p.coords.longitude; });
});
// TrainingList (066): the filter form opens and closes and stays open across its postbacks; the pre-training questionnaire link follows
// the willingness; "Click here" opens the questionnaire at once; the row link notes its row; commitments need both dates in order.
function toggleFilterForm() {
    var f = LeaveField('filterForm'), v = LeaveField('hdnIsFilterVisible');
    var open = f.style.display == 'none';
    f.style.display = open ? 'block' : 'none';
    if (v) v.value = open ? 'Y' : 'N';
}
function CbowillingChange() {
    var w = LeaveField('cboWilling'), l = LeaveField('BodyContentPlaceHolder_LinkButton2');
    if (w && l) l.style.display = w.value == 'Y' ? 'inline' : 'none';
}
function Linkbutton1() { var t = LeaveField('BodyContentPlaceHolder_LinkButton4'); if (t) t.click(); }
function AssignCtlID(index, link) { var h = LeaveField('hdnTempIndexGird1'); if (h) h.value = index; return true; }
function DateDMY(s) { var p = (s || '').split('/'); return p.length == 3 ? new Date(+p[2], p[1] - 1, +p[0]) : null; }
function ValidateCommit() {
    if (!LeaveField('txtCommitDt')) return true;
    var c = DateDMY(LeaveField('txtCommitDt').value), d = DateDMY(LeaveField('txtdedlineDt').value);
    if (!c || !d || isNaN(c) || isNaN(d)) { alert('Please enter the commitment and deadline dates (dd/mm/yyyy).'); return false; }
    if (d < c) { alert('The deadline can not be before the commitment date.'); return false; }
    return true;
}
$(function () {
    var v = LeaveField('hdnIsFilterVisible'), f = LeaveField('filterForm');
    if (v && f && v.value == 'Y') f.style.display = 'block';
    CbowillingChange();
});
// AddQuery (034): bulk close needs a ticked query and a remark; the new query's text is edited as rich text (HTML, as the thread shows it).
function validateselection() {
    if (!document.querySelector('input[type=checkbox][id*=chkClose]:checked')) { alert('Please select a query.'); return false; }
    if (!LeaveField('txtCloseQueryRemark').value.trim()) { alert('Close Remark can not be blank'); return false; }
    return true;
}
function ApplyRichText() {
    $(function () {
        $('textarea[id$=txtrQuery]').each(function () {
            var box = this;
            if (box.richText) return;
            box.richText = true;
            var ed = $('<div contenteditable="true" style="min-height:8em;overflow:auto"></div>').addClass(box.className).html(box.value).insertAfter(box);
            $(box).hide();
            ed.on('input blur', function () { box.value = ed.html(); });
        });
    });
}
