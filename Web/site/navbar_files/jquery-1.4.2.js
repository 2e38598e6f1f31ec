// The forgot-password page (059) asks for jQuery 1.4.2 by this name, and its Reset button calls ValidateForm, which its lost static HTML held.
// npm has no browser build of 1.4.2: the shipped jQuery answers; then the page's check, the user name is required.
document.write('<script src="navbar_files/jquery-3.2.1.min.js"><\/script>');

function ValidateForm() {
    if (document.getElementById('txtUser').value.trim() != '') return true;
    document.getElementById('lblError').innerText = '* User Name can not be blank';
    return false;
}
