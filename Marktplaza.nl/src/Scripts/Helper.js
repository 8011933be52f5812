// Marktplaza.nl plug-in: page helpers (cookies, category picker, radio groups, editor).
//$SNIPPET: Helper
////////////////////////////////////////////////////////////
function TextOf(element) {
    return (element.textContent || '').replace(/\s+/g, ' ').trim().toLowerCase();
}

function AcceptCookies() {
    var buttons = document.querySelectorAll('button, a');
    for (var i = 0; i < buttons.length; i++) {
        if (/^(alle )?(cookies )?accepteren$|^akkoord$/.test(TextOf(buttons[i]))) {
            buttons[i].click();
            return 'CookiesAccepted';
        }
    }
    return 'notfound';
}

// Numbers the category select boxes 1, 2, 3, ... (attribute datalevel) in the order they appear,
// also the ones the picker adds after each choice.
function NumberCategorySelects() {
    var selects = document.querySelectorAll('[role="dialog"] select, .modal select, select[id*="ubriek"], select[name*="ubriek"], select[id*="ategor"], select[name*="ategor"]');
    for (var i = 0; i < selects.length; i++) selects[i].setAttribute('datalevel', String(i + 1));
    return selects.length;
}

function SetLevelOnSelecboxes() {
    if (!window.lorvimexLevelObserver) {
        window.lorvimexLevelObserver = new MutationObserver(NumberCategorySelects);
        window.lorvimexLevelObserver.observe(document.body, { childList: true, subtree: true });
    }
    return NumberCategorySelects();
}

// Gives the button that opens the category picker the id the plug-in clicks.
function SetRubriekButtonId(id) {
    var buttons = document.querySelectorAll('button, a, input[type="button"]');
    for (var i = 0; i < buttons.length; i++) {
        if (/rubriek|categorie/.test(TextOf(buttons[i]) || String(buttons[i].value).toLowerCase())) {
            buttons[i].id = id;
            return 'true';
        }
    }
    return 'notfound';
}

// Clicks the radio button with this value in the group whose label (or legend) reads label.
function selectRadioButton(label, value) {
    var radios = document.querySelectorAll('input[type="radio"]');
    var candidates = [];
    for (var i = 0; i < radios.length; i++) {
        if (radios[i].value.toLowerCase() === String(value).toLowerCase()) candidates.push(radios[i]);
    }
    var wanted = String(label).toLowerCase();
    for (var j = 0; j < candidates.length; j++) {
        var group = candidates[j].closest('fieldset, .form-group') || candidates[j].parentElement;
        if (group && TextOf(group).indexOf(wanted) !== -1) {
            candidates[j].click();
            return 'true';
        }
    }
    if (candidates.length === 1) {
        candidates[0].click();
        return 'true';
    }
    return 'notfound';
}

// Puts the description HTML into the page's editor and into the field the form sends.
function SetEditorText(html) {
    if (window.tinymce && tinymce.activeEditor) {
        tinymce.activeEditor.setContent(html);
        tinymce.activeEditor.save();
        return 'true';
    }
    var editor = document.querySelector('[contenteditable="true"]');
    if (editor) {
        editor.innerHTML = html;
        editor.dispatchEvent(new Event('input', { bubbles: true }));
    }
    var field = document.getElementById('Input_Description') || document.querySelector('textarea');
    if (field) {
        field.value = html;
        field.dispatchEvent(new Event('change', { bubbles: true }));
    }
    return editor || field ? 'true' : 'notfound';
}
////////////////////////////////////////////////////////////
