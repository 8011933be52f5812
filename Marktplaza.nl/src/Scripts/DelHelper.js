// Marktplaza.nl plug-in: finds and deletes the seller's ads.
//$SNIPPET: DeleteHelper
////////////////////////////////////////////////////////////
// The edit path (/account/advertenties/wijzigen/<id>) of the ad in the list whose title is title;
// '' when there is none.
function FindAdByTitle(title) {
    var wanted = String(title).replace(/\s+/g, ' ').trim().toLowerCase();
    var links = document.querySelectorAll('a[href*="/account/advertenties/wijzigen/"]');
    for (var i = 0; i < links.length; i++) {
        var row = links[i].closest('tr, li, .card, .row') || links[i];
        if (row.textContent.replace(/\s+/g, ' ').toLowerCase().indexOf(wanted) !== -1) return links[i].pathname;
    }
    return '';
}

// true when the edit page holds no ad form (the ad is gone), false when it does.
function NotFound() {
    return !document.getElementById('Input_Title');
}

// Gets the delete button of ad id ready as #lorvimexDelete: the list's own one, or else a form
// that posts the delete with the page's request token.
function CreateDeleteButton(id) {
    var old = document.getElementById('lorvimexDelete');
    if (old) old.remove();
    var own = document.querySelector('[href*="verwijderen/' + id + '"], form[action*="verwijderen/' + id + '"] button, button[value="' + id + '"][name*="elete"]');
    if (own) {
        own.id = 'lorvimexDelete';
        return 'true';
    }
    var form = document.createElement('form');
    form.method = 'post';
    form.action = '/account/advertenties/verwijderen/' + id;
    var token = document.querySelector('input[name="__RequestVerificationToken"]');
    if (token) form.appendChild(token.cloneNode());
    var button = document.createElement('button');
    button.type = 'submit';
    button.id = 'lorvimexDelete';
    form.appendChild(button);
    document.body.appendChild(form);
    return 'created';
}

function PushDeleteButton() {
    var button = document.getElementById('lorvimexDelete');
    if (!button) return 'notfound';
    button.click();
    return 'true';
}
////////////////////////////////////////////////////////////
