// Client functions the pages inside the master call and no file held (their static HTML was lost).
// HodReqHome's links: open a list only when it has applications.
function CheckRecords(list) {
    var count = document.querySelector('[id$="hdn' + list + 'Count"]');
    if (count && Number(count.value) > 0) return true;
    alert('No records found.');
    return false;
}
