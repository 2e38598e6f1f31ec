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
// "PL^WO/PH;...", or hdnExcWeeklyOffPHSetUp Y for all leaves; a CO+ is applied for the days hdnCOPlusAppType names, "WO,PH", and counts them).
// The last day's Full/Half list is open when the leave has more than one day.
function LeaveField(id) { return document.querySelector('[id$="' + id + '"]'); }
function CalcLeaveDays(from, to, days, type1, type2, weeklyOff, ph, weeklyOffDays) {
    var f = Date.parse(LeaveField(from).value), t = Date.parse(LeaveField(to).value);
    if (isNaN(f) || isNaN(t) || t < f) return;
    LeaveField(type2).disabled = !(t > f);
    var leave = LeaveField('dpUDLeaveType') || LeaveField('dpLeaveType'), all = LeaveField('hdnExcWeeklyOffPHSetUp'), rule = all && all.value == 'Y' ? 'WO/PH' : '';
    if (!rule && leave && LeaveField('hdnExcWeeklyOffPH'))
        LeaveField('hdnExcWeeklyOffPH').value.split(';').forEach(function (p) { p = p.split('^'); if (p[0] == leave.value) rule = p[1] || ''; });
    if (leave && leave.value == 'CO+' && LeaveField('hdnCOPlusAppType')) rule = LeaveField('hdnCOPlusAppType').value;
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
    GetVirtualLeave();
}
// EmpLeaveApp: the server's startup scripts name controls by parntId; the chosen leave fills the hidden program type (dpLeaveType) and the
// company's name of it (hdnUserType, where rendered), a chosen substitute asks for his approval; the days go to the leave's box and its closing balance
// (not rendered on the OD and CO+ forms).
var parntId = 'ctl00_BodyContentPlaceHolder_';
function SetLeaveTypeData() {
    var ud = LeaveField('dpUDLeaveType');
    if (!ud || ud.selectedIndex < 0) return;
    LeaveField('dpLeaveType').value = ud.value;
    if (LeaveField('hdnUserType')) LeaveField('hdnUserType').value = ud.options[ud.selectedIndex].text;
    ShowLeaveTypeInfo();
}
function SetLeaveType(days) {
    var n = Number(LeaveField(days).value) || 0, box = LeaveField('txtMyLeave'), close = LeaveField('lblCloseMyLeave');
    if (box) box.value = n;
    if (close) close.innerText = (Number(LeaveField('lblAvlbMyLeave').innerText) || 0) - n;
}
// Other pages' Save buttons call ValidateForm too: there it has nothing to fill.
function ValidateForm() {
    var member = LeaveField('drpTeamMember'), substitute = LeaveField('hdnIsSubstituteReq');
    SetLeaveTypeData();
    if (substitute) substitute.value = member && member.value ? 'Y' : 'N';
    return true;
}
// The virtual PL balance at the from date (the page's GetVirtualLeave method), where the form shows it (on load and as the dates change).
function GetVirtualLeave() {
    var show = LeaveField('hdnShowVirtualBalforPL');
    if (!show || show.value != 'Y') return;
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
// OTApply's Save posts its total (CalculateOTHrs); MyApprover and LeaveBalanceDetail have nothing to check.
function validateData() {
    CalculateOTHrs();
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
    if (lat && lng && navigator.geolocation) navigator.geolocation.getCurrentPosition(function (p) { lat.value = p.coords.latitude; lng.value = p.coords.longitude; GetCity(lat.value, lng.value); });
    StartClockPage();
});
// ExpenseEntry: the final amount is the amount at the conversion rate (as the server's CalculateFinalAmt); the GST total is the gross amount and its taxes;
// the GST details show while their box is ticked; ShowPopup asks whether to claim past a head's limit.
function calcFinalAmt() {
    var a = parseFloat(LeaveField('txtAmount').value), r = parseFloat(LeaveField('txtExpConvRate').value);
    LeaveField('txtExpFnlAmt').value = isNaN(a) || isNaN(r) ? '0.00' : (a * r).toFixed(2);
}
function calcGSTVal() {
    var s = 0;
    ['txtGrossAmt', 'txtIGST', 'txtSGST', 'txtCGST', 'txtUGST'].forEach(function (id) { s += parseFloat(LeaveField(id).value) || 0; });
    LeaveField('lblTotal').value = s.toFixed(2);
}
function ShowGSTDetails() { LeaveField('dvGSTDetails').style.display = LeaveField('chkshowGSTCreditdetails').checked ? 'block' : 'none'; }
function ShowPopup() { LeaveField('div1').style.display = 'block'; }
// OTApply: the total OT (h.mm) of the In and Out OT boxes, shown in the disabled total box and kept in hdnOTHours, which Save posts.
function CalculateOTHrs() {
    var total = document.querySelector('.TotalOTHrs');
    if (!total) return;
    CalculateTotalOT(total, document.querySelector('.InOTHrs'), document.querySelector('.OutOTHrs'));
    LeaveField('hdnOTHours').value = total.value;
}
document.addEventListener('change', function (e) { if (e.target.matches('.InOTHrs, .OutOTHrs')) CalculateOTHrs(); });
// myloc (the clock page) and fenceApplicationReq: the place name of the position, the camera's photo, the chosen team members, the client's time, number boxes.
// The place name of the coordinates (hdnCity), from the reverse-geocoding service whose address the settings give (GeoAPI, vendor ArcGIS).
function GetCity(lat, lng) {
    var city = LeaveField('hdnCity'), key = LeaveField('hdnKey'), owner = LeaveField('hdnKeyOwner');
    if (!city || !key || key.value == '' || owner.value.toUpperCase() != 'ARCGIS') return Promise.resolve();
    return fetch(key.value + (key.value.indexOf('?') < 0 ? '?' : '&') + 'lat=' + encodeURIComponent(lat) + '&lon=' + encodeURIComponent(lng))
        .then(function (r) { return r.json(); }).then(function (place) { if (place.name) city.value = place.name; }, function () { });
}
// The camera's picture beside the photo box when the photo setting is on; hdnIsCameraLoaded tells that it runs. The client's clock when its time is used.
function StartClockPage() {
    var img = LeaveField('imgEmp'), emp = LeaveField('ddlEmplist');
    if (emp) emp.addEventListener('change', SetSelectedEmp);
    if (LeaveField('hdnMacTimeEnabled') && LeaveField('hdnMacTimeEnabled').value == 'Y') { displayTime(); setInterval(displayTime, 1000); }
    if (!img || LeaveField('hdnSaveEmpImgMobile').value != 'Y' || !navigator.mediaDevices) return;
    var video = document.createElement('video');
    video.id = 'camEmp'; video.autoplay = true; video.muted = true; video.setAttribute('playsinline', ''); video.width = video.height = 190;
    img.parentNode.insertBefore(video, img);
    navigator.mediaDevices.getUserMedia({ video: true }).then(function (stream) { video.srcObject = stream; LeaveField('hdnIsCameraLoaded').value = '1'; });
}
// A manager or HR clocks the employees chosen in the list (comma separated).
function SetSelectedEmp() {
    var emp = LeaveField('ddlEmplist'), chosen = [];
    if (!emp || LeaveField('hdnReqFrom').value == '') return;
    for (var i = 0; i < emp.options.length; i++) if (emp.options[i].selected && emp.options[i].value != '') chosen.push(emp.options[i].value);
    LeaveField('hdnSelectedEmp').value = chosen.join(',');
}
// The clock button: the chosen employees, the camera's frame as a data URL (hdnImage, shown in imgEmp), the client's time; then the postback.
function take_snapshot() {
    SetSelectedEmp();
    var video = document.getElementById('camEmp');
    if (video && LeaveField('hdnIsCameraLoaded').value == '1') {
        var canvas = document.createElement('canvas');
        canvas.width = video.videoWidth; canvas.height = video.videoHeight;
        canvas.getContext('2d').drawImage(video, 0, 0);
        LeaveField('hdnImage').value = LeaveField('imgEmp').src = canvas.toDataURL('image/jpeg');
    }
    if (LeaveField('hdnMacTimeEnabled').value == 'Y') displayTime();
    return true;
}
// The client's time as the server reads it (M/d/yyyy h:mm:ss AM).
function displayTime() {
    var now = new Date(), h = now.getHours(), two = function (n) { return ('0' + n).slice(-2); };
    var text = (now.getMonth() + 1) + '/' + now.getDate() + '/' + now.getFullYear() + ' ' + (h % 12 || 12) + ':' + two(now.getMinutes()) + ':' + two(now.getSeconds()) + (h < 12 ? ' AM' : ' PM');
    LeaveField('hdnMacdatetime').value = text;
    if (LeaveField('lblMacDateTime')) LeaveField('lblMacDateTime').innerText = text;
}
// The history's Refresh: both dates, the to date not before the from date.
function ValidateList() {
    var f = Date.parse(LeaveField('txtFromDate').value), t = Date.parse(LeaveField('txtToDate').value);
    var msg = isNaN(f) ? 'Please enter from date.' : isNaN(t) ? 'Please enter to date.' : t < f ? 'To date should not be before from date.' : '';
    if (msg != '') alert(msg);
    return msg == '';
}
// The body temperature's warning after a clock (the server's startup script).
function showSnackBar() {
    var bar = document.getElementById('snackbar');
    bar.className = 'show';
    setTimeout(function () { bar.className = ''; }, 5000);
}
// MobileIOApproval (084): the list shows the marks whose text holds what the search box holds (FilterData, the page's startup script, at each load).
function FilterData() {
    var box = LeaveField('txtSearch');
    if (box) box.oninput = function () {
        var t = box.value.toLowerCase();
        Array.prototype.forEach.call(document.querySelectorAll('[id$=pnlList] .leaveRow'), function (r) { r.style.display = r.textContent.toLowerCase().indexOf(t) < 0 ? 'none' : ''; });
    };
}
function RoundDecimalVal(places, id) {
    var box = LeaveField(id);
    box.value = (Number(box.value) || 0).toFixed(places);
}
// Keys typed in number boxes: digits, one point (and a leading minus in the fence coordinates).
function OnlyNumberWithDecimal(id) {
    var k = window.event ? window.event.keyCode : 0;
    return (k >= 48 && k <= 57) || (k == 46 && LeaveField(id).value.indexOf('.') < 0);
}
function onlyNumberNew(e) {
    var k = e.which || e.keyCode, box = e.target || e.srcElement;
    return k < 32 || (k >= 48 && k <= 57) || (k == 46 && box.value.indexOf('.') < 0) || (k == 45 && box.value == '');
}
// AddSwipeRequest's Save: the reason is required; other pages' ValidateForm runs as before.
ValidateForm = (function (other) {
    return function () {
        var reason = LeaveField('txtReason');
        if (reason && reason.value.trim() == '') { alert('Please enter reason.'); return false; }
        return other();
    };
})(ValidateForm);
// MyDocuments: the upload icon (a.link) carries its checklist item; it goes to hdnMMID1 and the hidden Button1 opens the upload popup (pnlUpload).
document.addEventListener('click', function (e) {
    var icon = e.target.closest && e.target.closest('a.link'), item = document.getElementById('hdnMMID1');
    if (!icon || !item) return;
    e.preventDefault();
    item.value = icon.getAttribute('href');
    document.getElementById('Button1').click();
});
function Uploading(sender, args) { LeaveField('lblStatus').textContent = 'Uploading ' + args.get_fileName() + ' ...'; }
function uploadError(sender, args) { LeaveField('lblStatus').textContent = args.get_errorMessage(); }
// The list shows the upload once the page is loaded again.
function uploadComplete(sender, args) { window.location.replace(window.location.href); }
// EmpLeaveApp: for the chosen leave (on load and when it changes), its description and approved applications (where the form shows them), and for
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
window.addEventListener('load', function () { ShowLeaveTypeInfo(); GetVirtualLeave(); });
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
window.addEventListener('load', function () {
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
// AddQuery: a chosen file goes up at once; hdnDo_Upload = 1 has the page save it on the postback, then show its link and remove icon.
function SaveDocument() {
    LeaveField('hdnDo_Upload').value = '1';
    document.forms[0].submit();
}
// EmpPersonalDetailsEdit (062): the parents' 80D options (class onlyOneChk) exclude each other.
function validateOneChk(chk) {
    if (chk.checked) Array.prototype.forEach.call(document.querySelectorAll('.onlyOneChk input'), function (c) { if (c !== chk) c.checked = false; });
}
// TeamMemberAppr (013): the opened application's box shows one of its arrows, as hdnShowHide says (1 up, else down): ShowArrow after the list's
// choice, ShowArrow1 after the box's own postbacks.
function ShowArrow() {
    var up = (LeaveField('hdnShowHide') || {}).value == '1', down = LeaveField('imgDownArrow'), upArrow = LeaveField('imgUparrow');
    if (down) down.style.display = up ? 'none' : '';
    if (upArrow) upArrow.style.display = up ? '' : 'none';
}
function ShowArrow1() { ShowArrow(); }
