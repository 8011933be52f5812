// Tweedehands.net plug-in: watches the picture uploads.
//$SNIPPET: UploadFinished
////////////////////////////////////////////////////////////
// Each picture that appears in the upload list reports 'succes' to the plug-in's imageUploaded
// callback (lorvimex.imageUploaded), an alert on the page reports 'alert', and 60 seconds without either report 'timeout'.
function ReportUpload(result) {
    if (window.lorvimex && lorvimex.imageUploaded) lorvimex.imageUploaded(result);
}

function UploadCount() {
    return document.querySelectorAll('#pluploadList li, #filelist img, .plupload_file, .uploaded-image').length;
}

if (window.lorvimexUploadWatcher) window.clearInterval(window.lorvimexUploadWatcher);
window.lorvimexUploadCount = UploadCount();
window.lorvimexUploadAlert = document.querySelectorAll('div.alert').length;
window.lorvimexUploadWaited = 0;
window.lorvimexUploadWatcher = window.setInterval(function () {
    var count = UploadCount();
    var alerts = document.querySelectorAll('div.alert').length;
    window.lorvimexUploadWaited += 500;
    if (count > window.lorvimexUploadCount) {
        window.lorvimexUploadCount = count;
        window.lorvimexUploadWaited = 0;
        ReportUpload('succes');
    } else if (alerts > window.lorvimexUploadAlert) {
        window.lorvimexUploadAlert = alerts;
        window.lorvimexUploadWaited = 0;
        ReportUpload('alert');
    } else if (window.lorvimexUploadWaited >= 60000) {
        window.lorvimexUploadWaited = 0;
        ReportUpload('timeout');
    }
}, 500);
////////////////////////////////////////////////////////////
