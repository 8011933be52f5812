// Tweedehands.net plug-in: fills one form field of the ad.
//$SNIPPET: SetFeature
////////////////////////////////////////////////////////////
// The field is found by its id or else by the text of its label. A select gets the option whose
// text holds value, a checkbox is ticked for 'true' and cleared otherwise, a text box gets value.
function SetFeature(id, value) {
    var field = document.getElementById(id);
    if (!field) {
        var labels = document.querySelectorAll('#placead label');
        for (var i = 0; i < labels.length && !field; i++) {
            var text = labels[i].textContent.replace('*', '').replace(':', '').trim().toLowerCase();
            if (text === String(id).trim().toLowerCase()) {
                field = labels[i].getAttribute('for') ? document.getElementById(labels[i].getAttribute('for')) : labels[i].querySelector('input');
            }
        }
    }
    if (!field) return 'notfound';
    if (field.tagName === 'SELECT') {
        var wanted = String(value).toLowerCase().trim();
        for (var j = 0; j < field.options.length; j++) {
            if (field.options[j].text.toLowerCase().trim().indexOf(wanted) !== -1) {
                field.value = field.options[j].value;
                field.dispatchEvent(new Event('change', { bubbles: true }));
                return 'true';
            }
        }
        return 'notfound';
    }
    if (field.type === 'checkbox') {
        var on = String(value).toLowerCase().trim() === 'true';
        if (field.checked !== on) field.click();
        return 'true';
    }
    field.value = value;
    field.dispatchEvent(new Event('change', { bubbles: true }));
    return 'true';
}
////////////////////////////////////////////////////////////
