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
// LeaveCancelList's and EmpLeaveApp's dates and day types: the days from the from date to the to date, half a day less for each half-day end; weekly offs
// (",dw,": weekday 1 Sunday, then week of the month) and holidays (",dd-MMM-yy,") are left out unless the chosen leave counts them (hdnExcWeeklyOffPH
// "PL^WO/PH;...", or hdnExcWeeklyOffPHSetUp Y for all leaves). The last day's Full/Half list is open when the leave has more than one day.
function LeaveField(id) { return document.querySelector('[id$="' + id + '"]'); }
function CalcLeaveDays(from, to, days, type1, type2, weeklyOff, ph, weeklyOffDays) {
    var f = Date.parse(LeaveField(from).value), t = Date.parse(LeaveField(to).value);
    if (isNaN(f) || isNaN(t) || t < f) return;
    LeaveField(type2).disabled = !(t > f);
    var leave = LeaveField('dpUDLeaveType') || LeaveField('dpLeaveType'), all = LeaveField('hdnExcWeeklyOffPHSetUp'), rule = all && all.value == 'Y' ? 'WO/PH' : '';
    if (!rule && leave && LeaveField('hdnExcWeeklyOffPH'))
        LeaveField('hdnExcWeeklyOffPH').value.split(';').forEach(function (p) { p = p.split('^'); if (p[0] == leave.value) rule = p[1] || ''; });
    var off = function (id) { var box = id && LeaveField(id); return box ? box.value : ''; };
    var months = ['Jan', 'Feb', 'Mar', 'Apr', 'May', 'Jun', 'Jul', 'Aug', 'Sep', 'Oct', 'Nov', 'Dec'], n = 0;
    for (var d = new Date(f); d <= t; d.setDate(d.getDate() + 1)) {
        var dw = ',' + (d.getDay() + 1) + (Math.floor((d.getDate() - 1) / 7) + 1) + ',';
        var dd = ',' + ('0' + d.getDate()).slice(-2) + '-' + months[d.getMonth()] + '-' + String(d.getFullYear()).slice(-2) + ',';
        if ((rule.indexOf('WO') < 0 && (off(weeklyOff).indexOf(dw) >= 0 || off(weeklyOffDays).indexOf(dw) >= 0)) || (rule.indexOf('PH') < 0 && off(ph).indexOf(dd) >= 0)) continue;
        n++;
    }
    if (LeaveField(type1).value == 'Half') n -= 0.5;
    if (t > f && LeaveField(type2).value == 'Half') n -= 0.5;
    LeaveField(days).value = n;
}
function ValidateDate(id) {
    var box = LeaveField(id);
    if (box.value != '' && isNaN(Date.parse(box.value))) { alert('Invalid date.'); box.value = ''; return; }
    CalcLeaveDays('txtFromDate', 'txtToDate', 'lblDays', 'dpType1', 'dpType2', 'hdnWeeklyOff', 'hdnPH', 'hdnWeeklyOffDays');
}
// EmpLeaveApp: the server's startup scripts name controls by parntId; the chosen leave fills the hidden program type (dpLeaveType) and the
// company's name of it (hdnUserType), a chosen substitute asks for his approval; the days go to the leave's box and its closing balance.
var parntId = 'ctl00_BodyContentPlaceHolder_';
function SetLeaveTypeData() {
    var ud = LeaveField('dpUDLeaveType');
    if (!ud || ud.selectedIndex < 0) return;
    LeaveField('dpLeaveType').value = ud.value;
    LeaveField('hdnUserType').value = ud.options[ud.selectedIndex].text;
    ShowLeaveTypeInfo();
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
// EmpLeaveApp (issue 10): for the chosen leave (on load and when it changes), its description and approved applications (where the form shows them), and for
// a CO the CO+ days it may be adjusted against (ddlCoAdjDates: the first free one of the last COAdjDays days chosen, or the edited application's);
// the chosen CO+ day goes to hdnCOAdjDate with its portion. The chosen category shows under its list.
function LeavePageMethod(method, arg, done) {
    $.ajax({ type: 'POST', url: location.pathname + '/' + method, contentType: 'application/json; charset=utf-8', data: JSON.stringify(arg), success: function (r) { done(r.d); } });
}
function ShowLeaveTypeInfo() {
    var ud = LeaveField('dpUDLeaveType'), co = document.getElementById('ddlCoAdjDates');
    if (!ud || !co || ud.selectedIndex < 0 || ShowLeaveTypeInfo.shown == ud.value) return;
    var type = ShowLeaveTypeInfo.shown = ud.value, name = ud.options[ud.selectedIndex].text, desc = LeaveField('lblLeaveDesc'), count = LeaveField('lblSummaryLeaveTypeCount');
    var period = { ForPeriodFromDate: LeaveField('hdnForPeriodFromDate').value, ForPeriodToDate: LeaveField('hdnForPeriodToDate').value, mEmpCode: LeaveField('empCode').value };
    if (desc) LeavePageMethod('GetLeaveDesc', { pUDLeaveType: name, pLeaveAppType: LeaveField('hdnLeaveAppType').value }, function (d) { desc.innerText = LeaveField('hdnLeaveDescDisp').value = d; });
    if (count) ['LWP', type].forEach(function (t) {
        LeavePageMethod('SetApprovedCountSummary', { ForPeriodFromDate: period.ForPeriodFromDate, ForPeriodToDate: period.ForPeriodToDate, LeaveType: t, mEmpCode: period.mEmpCode }, function (d) {
            LeaveField(t == type ? 'lblSummaryLeaveType' : 'lblSummaryLWP').innerText = t == type ? name : t;
            LeaveField(t == type ? 'lblSummaryLeaveTypeCount' : 'lblSummaryLWPCount').innerText = d.split(',')[0] || '0';
        });
    });
    var isCO = type == 'CO' && Number(LeaveField('hdnCOAdjDaysSetting').value) != 0;
    document.getElementById('trCoadj').style.display = isCO ? '' : 'none';
    while (co.options.length) co.remove(0);
    if (!isCO) { SetCoAdjTypeFromMuster(); return; }
    var arg = { mApplyDate: LeaveField('txtFromDate').value, mTransNo: LeaveField('HdnTransNo').value, mEmpCode: period.mEmpCode, mPeriodFromDate: period.ForPeriodFromDate, mPeriodToDate: period.ForPeriodToDate };
    LeavePageMethod('COAdjDateCount', arg, function (d) { LeaveField('lblCoCount').innerText = 'CO+ days to adjust: ' + d; });
    LeavePageMethod('FillCoAdjDates', arg, function (days) {
        days.forEach(function (d) { co.add(new Option(d.Text, d.Value)); });
        var choose = function (day) { for (var i = 0; i < co.options.length; i++) if (co.options[i].text == day) co.selectedIndex = i; SetCoAdjTypeFromMuster(); };
        if (LeaveField('hdnSelectedCoAdjDate').value) choose(LeaveField('hdnSelectedCoAdjDate').value);
        else LeavePageMethod('SetCOAdjDate', { mApplyDate: arg.mApplyDate, pInnerFilter: '', mEmpCode: arg.mEmpCode }, choose);
    });
}
function SetCoAdjTypeFromMuster() {
    var co = document.getElementById('ddlCoAdjDates'), day = co && co.selectedIndex >= 0 ? co.options[co.selectedIndex].text : '', type = LeaveField('lblCoAdjType');
    if (!co) return;
    LeaveField('hdnCOAdjDate').value = LeaveField('hdnSelectedCoAdjDate').value = day;
    LeaveField('lblCOAdjDateDisp').innerText = day ? 'CO Adjustment date : ' + day : '';
    type.innerText = '';
    if (day) LeavePageMethod('SetCoAdjTypeFromMuster', { SelectedDate: day, mEmpCode: LeaveField('empCode').value }, function (d) { type.innerText = d; });
}
function showMyText() {
    var list = LeaveField('drpLeaveReason');
    document.getElementById('divLeaveReasonDisp').innerText = list.selectedIndex > 0 ? list.options[list.selectedIndex].text : '';
}
window.addEventListener('load', function () { ShowLeaveTypeInfo(); });
