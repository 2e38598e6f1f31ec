// The home page's widgets (homepage.aspx), filled from its web service (SpnStarService.asmx), and the functions the service's HTML calls.
// HomePageInit lays out the topics of HomePageTopic (one div each, by its DivId); each div is filled by its method below.
var HomeWidgets = {
    d1: ["BirthdayList"], d2: ["EmployeeAnniversaryList"], d6: ["ThoughtOfTheDay"], d7: ["FillDailyNews"], d11: ["FillVacancies"],
    divPendingList: ["FillPendingList"], divAlerts: ["FillAlerts"]
};
var mealDay = 0;

// Calls a web method with its arguments (JSON) and hands its answer (d) on.
function callService(method, args, done) {
    $.ajax({ type: "POST", url: "SpnStarService.asmx/" + method, data: JSON.stringify(args || {}), contentType: "application/json; charset=utf-8", dataType: "json",
        success: function (r) { done(r.d); } });
}

function fillDiv(id, method, args) {
    if (document.getElementById(id)) callService(method, args, function (html) { document.getElementById(id).innerHTML = html; });
}

// The month and year ("m|yyyy") a navigation link of a calendar holds, in the div the calendar was drawn in.
function monthOf(divId, dir) {
    var box = document.getElementById(divId), input = box && dir && box.querySelector(dir == "prev" ? "#hdnshowprevmnth" : "#hdnshownextmnth");
    var d = new Date(), v = input ? input.value.split("|") : [d.getMonth() + 1, d.getFullYear()];
    return { mMnth: String(v[0]), mYr: String(v[1]) };
}

function showCalendar(dir) { fillDiv("d3", "FillCalendar", monthOf("d3", dir)); }

function showWeeklyAttendance(dir) { fillDiv("d20", "FillWeeklyAttendance", monthOf("d20", dir)); }

function NextDayMeals(dir) {
    mealDay += dir == "prev" ? -1 : dir == "next" ? 1 : 0;
    fillDiv("d10", "MealOftheDay", { Day: String(mealDay) });
}

// A birthday or work anniversary (mType B / A) of the list: the list of them all.
function openBirthdaWish(empCode, remDate, mType) { location.href = "BirthdayList.aspx"; }

// Marks the alert of the row read (its id is in the row's hidden cell) and removes the row.
function RemoveNotiRow(rowId, bullId, remId, closeId, idCellId) {
    var id = parseInt(document.getElementById(idCellId).innerHTML, 10);
    callService("UpdateAlerts", { alertid: id }, function (ok) { if (ok) document.getElementById(rowId).parentNode.removeChild(document.getElementById(rowId)); });
}

// The gallery's pictures (a comma separated list of their addresses) as images.
function photoHtml(list) {
    return list == "" ? "" : list.split(",").map(function (src) { return "<img class='galleryPhoto' src='" + src + "' />"; }).join("");
}

function showHomePage() {
    callService("HomePageInit", {}, function (html) {
        document.getElementById("divHomeWidgets").innerHTML = html;
        for (var id in HomeWidgets) fillDiv(id, HomeWidgets[id][0], {});
        showCalendar("");
        showWeeklyAttendance("");
        NextDayMeals("");
        if (document.getElementById("d8")) callService("GetPhotoList", { dirPath: "" }, function (list) { document.getElementById("d8").innerHTML = photoHtml(list); });
    });
}

if (typeof $ != "undefined") $(showHomePage);
