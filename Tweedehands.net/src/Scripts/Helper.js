// Tweedehands.net plug-in: page helpers (cookie dialog, load check, categories).
//$SNIPPET: Helper
////////////////////////////////////////////////////////////
function CloseCookieDialog() {
    var buttons = document.querySelectorAll('button, a.btn, input[type="button"]');
    for (var i = 0; i < buttons.length; i++) {
        var text = (buttons[i].textContent || buttons[i].value || '').trim().toLowerCase();
        if (/^(alles )?accepteren$|^akkoord$|^ok$/.test(text)) {
            buttons[i].click();
            return 'closed';
        }
    }
    return 'notfound';
}

// true while the place-ad form (#placead) has not loaded.
function CheckLoadError() {
    return document.readyState !== 'complete' || !document.querySelector('#placead');
}

// Picks the category option with this text in the form's select boxes (main category, then
// subcategory) and lets the form load the next list.
function SetRubriek(text) {
    var wanted = String(text).replace(/\s+/g, ' ').trim().toLowerCase();
    var selects = document.querySelectorAll('#placead select');
    for (var i = 0; i < selects.length; i++) {
        for (var j = 0; j < selects[i].options.length; j++) {
            if (selects[i].options[j].textContent.replace(/\s+/g, ' ').trim().toLowerCase() === wanted) {
                selects[i].value = selects[i].options[j].value;
                selects[i].dispatchEvent(new Event('change', { bubbles: true }));
                return 'true';
            }
        }
    }
    return 'notfound';
}
////////////////////////////////////////////////////////////
