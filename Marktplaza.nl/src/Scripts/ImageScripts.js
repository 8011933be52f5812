// Marktplaza.nl plug-in: watches the picture uploads.
//$SNIPPET: UploadFinished
////////////////////////////////////////////////////////////
// Each picture the uploader marks as uploaded reports 'succes' to the plug-in's imageUploaded
// callback (lorvimex.imageUploaded), a failed one 'alert', and 60 seconds without either report 'timeout'.
function ReportUpload(result) {
    if (window.lorvimex && lorvimex.imageUploaded) lorvimex.imageUploaded(result);
}

function ScrollFileUploader() {
    var uploader = document.querySelector('div.fileuploader');
    if (uploader) uploader.scrollIntoView();
    return uploader ? 'true' : 'notfound';
}

if (window.lorvimexUploadWatcher) window.clearInterval(window.lorvimexUploadWatcher);
window.lorvimexUploadDone = document.querySelectorAll('.fileuploader-item.upload-successful').length;
window.lorvimexUploadFailed = document.querySelectorAll('.fileuploader-item.upload-failed').length;
window.lorvimexUploadWaited = 0;
window.lorvimexUploadWatcher = window.setInterval(function () {
    var done = document.querySelectorAll('.fileuploader-item.upload-successful').length;
    var failed = document.querySelectorAll('.fileuploader-item.upload-failed').length;
    window.lorvimexUploadWaited += 500;
    if (done > window.lorvimexUploadDone) {
        window.lorvimexUploadDone = done;
        window.lorvimexUploadWaited = 0;
        ReportUpload('succes');
    } else if (failed > window.lorvimexUploadFailed) {
        window.lorvimexUploadFailed = failed;
        window.lorvimexUploadWaited = 0;
        ReportUpload('alert');
    } else if (window.lorvimexUploadWaited >= 60000) {
        window.lorvimexUploadWaited = 0;
        ReportUpload('timeout');
    }
}, 500);
////////////////////////////////////////////////////////////
