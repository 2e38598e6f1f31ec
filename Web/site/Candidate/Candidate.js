// Client functions the candidate pages call whose static HTML was lost.
// The profile form's Save and Submit: of the step shown, the fields the form marks required (*), and those its hdnIs...Mandatory fields mark (Y);
// a file slot is filled by a chosen file or the link to an uploaded one. The resume (*) is left out: no code shows a saved one (its link is never set), so an empty
// box does not tell that none was uploaded.
function FunctionValidate() {
    var field = function (id) { return document.getElementById('ctl00_ContentPlaceHolder1_' + id); };
    var required = [['txt_CanName', 'Name'], ['txt_CanDob', 'DOB'], ['txtPassportExpDt', 'Expiry Date'], ['ddlReferenceBy', 'Reference By'], ['ddl_SocialMedia', 'Social Media']];
    [['Mobile', 'txt_CanMobile1', 'Mobile Number 1'], ['Email', 'txt_CanEmail', 'Email-id'], ['Address', 'txt_CanAdd1', 'Address 1'], ['City', 'txt_CanCity', 'City'], ['Pincode', 'txt_CanPinCode', 'Pin Code'],
        ['CanDoc1', 'fuCanDocument1', 'Document 1', 'hlCanDoc1'], ['CanDoc2', 'fuCanDocument2', 'Document 2', 'hlCanDoc2'], ['CanDoc3', 'fuCanDocument3', 'Document 3', 'hlCanDoc3'],
        ['CanDoc4', 'fuCanDocument4', 'Document 4', 'hlCanDoc4'], ['CanDoc5', 'fuCanDocument5', 'Document 5', 'hlCanDoc5']].forEach(function (m) {
        var flag = field('hdnIs' + m[0] + 'Mandatory');
        if (flag && flag.value == 'Y') required.push(m.slice(1));
    });
    for (var i = 0; i < required.length; i++) {
        var box = field(required[i][0]), link = required[i][2] && field(required[i][2]);
        if (!box || box.disabled || box.value.trim() != '' || (link && link.href)) continue;
        alert('Please enter ' + required[i][1] + '.');
        return false;
    }
    return true;
}
