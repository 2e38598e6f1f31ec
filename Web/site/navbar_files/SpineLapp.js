// The login page's client functions: required fields, and the passwords AES-encrypted with the page's key (hEnSa) as the server's DecryptStringAES reads them.
document.write('<script src="navbar_files/crypto-js.js"><\/script>');

function spineEncrypt(id) {
    var box = document.getElementById(id), key = CryptoJS.enc.Utf8.parse(document.getElementById('hEnSa').value);
    box.value = CryptoJS.AES.encrypt(CryptoJS.enc.Utf8.parse(box.value), key, { iv: key, mode: CryptoJS.mode.CBC, padding: CryptoJS.pad.Pkcs7 }).toString();
}

function spineFilled(ids, msgId, msg) {
    for (var i = 0; i < ids.length; i++) {
        var box = document.getElementById(ids[i]);
        if (box && box.value.trim() === '') {
            document.getElementById(msgId).innerText = msg;
            return false;
        }
    }
    return true;
}

function ValidateForm() {
    if (!spineFilled(['txtCompCode', 'userid', 'pwd'], 'lblErrMsg', 'Please enter company code, user name and password.')) return false;
    spineEncrypt('pwd');
    return true;
}

function ValidateFormfirstPass() {
    var ids = ['txtCurrentPass', 'txtNewpwd', 'txtReEnterpwd'];
    if (!spineFilled(ids, 'lblErrorMsg1', 'Please enter the current, new and re-entered password.')) return false;
    ids.forEach(spineEncrypt);
    return true;
}

function validateOTP() {
    return spineFilled(['txtOTPPass'], 'lblOTPMsg', '* Please enter OTP code to proceed further.');
}
