// Marktplaats and Tweedehands.be plug-ins: delete helper for the seller's view of one ad.
//$SNIPPET: deletehelper
////////////////////////////////////////////////////////////
// 'true' when the page shows the ad and its delete button, which is then clicked so the
// confirm dialog opens; 'false' when the ad or the button is not there.
function AdExistsNew() {
    var title = document.querySelector('#title') || document.querySelector('h1');
    if (!title || title.textContent.trim() === '') return 'false';
    var buttons = document.querySelectorAll('button, a');
    for (var i = 0; i < buttons.length; i++) {
        if (/^\s*(verwijder|verwijderen|supprimer)\s*$/i.test(buttons[i].textContent)) {
            buttons[i].click();
            return 'true';
        }
    }
    return 'false';
}
////////////////////////////////////////////////////////////
