// The change-password page's client function: the three boxes AES-encrypted with the page's key (hEnSa) as the server's DecryptStringAES reads them.
document.write('<script src="navbar_files/crypto-js.js"><\/script>');

function ValidateForm() {
    var key = CryptoJS.enc.Utf8.parse(document.querySelector('[id$=hEnSa]').value);
    ['txtCurrentPass', 'TxtNewPasswrod', 'TxtReNewPasswrod'].forEach(function (id) {
        var box = document.querySelector('[id$=' + id + ']');
        box.value = CryptoJS.AES.encrypt(CryptoJS.enc.Utf8.parse(box.value), key, { iv: key, mode: CryptoJS.mode.CBC, padding: CryptoJS.pad.Pkcs7 }).toString();
    });
    return true;
}
