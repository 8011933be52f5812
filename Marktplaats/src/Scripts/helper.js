// Marktplaats and Tweedehands.be plug-ins: form helpers (select boxes, description editor, features).
//$SNIPPET: helper
////////////////////////////////////////////////////////////
function LabelText(element) {
    return (element.textContent || '').replace(/\s+/g, ' ').trim().toLowerCase();
}

function TextMatches(text, wanted, exact) {
    wanted = String(wanted).replace(/\s+/g, ' ').trim().toLowerCase();
    return exact ? text === wanted : text.indexOf(wanted) !== -1;
}

function getInputIdByLabel(type, labelText, exact) {
    var inputs = document.querySelectorAll(type === 'text' ? 'input[type="text"], input[type="number"], input:not([type]), textarea' : 'input[type="' + type + '"]');
    for (var i = 0; i < inputs.length; i++) {
        var input = inputs[i];
        var label = (input.labels && input.labels.length > 0) ? input.labels[0] : input.closest('label');
        if (label && TextMatches(LabelText(label), labelText, exact)) {
            if (!input.id) input.id = 'lorvimex-' + type + '-' + i;
            return input.id;
        }
    }
    return null;
}

// Turns the switch (a checkbox or an element with role=switch) whose label holds labelText on or off.
function setSwitchByLabelText(labelText, on) {
    var id = getInputIdByLabel('checkbox', labelText, false);
    var input = id ? document.getElementById(id) : null;
    if (input) {
        if (input.checked !== on) ((input.labels && input.labels[0]) || input).click();
        return 'true';
    }
    var switches = document.querySelectorAll('[role="switch"]');
    for (var i = 0; i < switches.length; i++) {
        var label = switches[i].getAttribute('aria-label') || LabelText(switches[i].closest('label') || switches[i].parentElement);
        if (TextMatches(String(label).toLowerCase(), labelText, false)) {
            if ((switches[i].getAttribute('aria-checked') === 'true') !== on) switches[i].click();
            return 'true';
        }
    }
    return 'notfound';
}

// First option whose text holds one of the texts, tried in the order given.
function FindOption(select, texts) {
    for (var j = 0; j < texts.length; j++) {
        for (var i = 0; i < select.options.length; i++) {
            if (TextMatches(LabelText(select.options[i]), texts[j], false)) return select.options[i];
        }
    }
    return null;
}

// attribute is the inside of an attribute selector, e.g. name='price.typeValue'.
function GetBestOption(attribute, texts) {
    var select = document.querySelector('select[' + attribute + ']');
    if (!select) return 'error';
    var option = FindOption(select, texts);
    return option ? option.value : 'error';
}

function GetBestOptionByString(attribute, texts) {
    return GetBestOption(attribute, texts);
}

function OptionAlreadySelected(attribute, texts) {
    var select = document.querySelector('select[' + attribute + ']');
    if (!select) return false;
    var option = FindOption(select, texts);
    return option !== null && select.value === option.value;
}

// The select box that offers one of the texts, as name='..' (or id='..'); 'error' when none does.
function GetDropdownSelector(texts) {
    var selects = document.querySelectorAll('select');
    for (var i = 0; i < selects.length; i++) {
        if (FindOption(selects[i], texts)) {
            if (selects[i].name) return "name='" + selects[i].name + "'";
            if (!selects[i].id) selects[i].id = 'lorvimex-select-' + i;
            return "id='" + selects[i].id + "'";
        }
    }
    return 'error';
}

function SetNativeValue(input, value) {
    var prototype = input.tagName === 'TEXTAREA' ? HTMLTextAreaElement.prototype : (input.tagName === 'SELECT' ? HTMLSelectElement.prototype : HTMLInputElement.prototype);
    Object.getOwnPropertyDescriptor(prototype, 'value').set.call(input, value);
    input.dispatchEvent(new Event('input', { bubbles: true }));
    input.dispatchEvent(new Event('change', { bubbles: true }));
}

function FindLexical() {
    return document.querySelector('[data-lexical-editor="true"]') || document.querySelector('[contenteditable="true"]');
}

// The HTML comes base64-encoded (UTF-8) and is pasted over the editor's whole text.
function SetTextInLexical(base64) {
    var editor = FindLexical();
    if (!editor) return 'error';
    var bytes = atob(base64);
    var buffer = new Uint8Array(bytes.length);
    for (var i = 0; i < bytes.length; i++) buffer[i] = bytes.charCodeAt(i);
    var html = new TextDecoder('utf-8').decode(buffer);
    var plain = document.createElement('div');
    plain.innerHTML = html;
    editor.focus();
    document.execCommand('selectAll', false, null);
    var data = new DataTransfer();
    data.setData('text/html', html);
    data.setData('text/plain', plain.textContent);
    editor.dispatchEvent(new ClipboardEvent('paste', { clipboardData: data, bubbles: true, cancelable: true }));
    return 'true';
}

function GetLengthFromLexical() {
    var editor = FindLexical();
    return editor ? editor.textContent.trim().length : 0;
}

// Lets the form notice the new text.
function TickleLexical() {
    var editor = FindLexical();
    if (!editor) return 'error';
    editor.dispatchEvent(new Event('input', { bubbles: true }));
    editor.dispatchEvent(new Event('change', { bubbles: true }));
    editor.blur();
    return 'true';
}

// The form field whose label reads name: a select, checkbox, radio or text box.
function FindFieldByLabel(name) {
    var labels = document.querySelectorAll('label');
    for (var i = 0; i < labels.length; i++) {
        if (TextMatches(LabelText(labels[i]), name, true)) {
            var field = labels[i].control;
            if (!field) {
                var box = labels[i].closest('.attribute') || labels[i].parentElement;
                field = box ? box.querySelector('select, input, textarea') : null;
            }
            if (field) return field;
        }
    }
    return null;
}

function SetFeature(name, value) {
    var field = FindFieldByLabel(name);
    if (!field) return 'notfound';
    if (field.tagName === 'SELECT') {
        var option = FindOption(field, [value]);
        if (!option) return 'notfound';
        SetNativeValue(field, option.value);
    } else if (field.type === 'checkbox' || field.type === 'radio') {
        var on = /^(true|ja|oui|1)$/i.test(String(value).trim());
        if (field.checked !== on) field.click();
    } else {
        SetNativeValue(field, value);
    }
    return 'true';
}

// Features chosen in a dialog: opens the button that reads name, clicks value in the dialog and
// confirms it. Resolves 'true', or 'notfound' after about five seconds.
function selectModalOption(name, value) {
    return new Promise(function (resolve) {
        var opener = null;
        var buttons = document.querySelectorAll('button');
        for (var i = 0; i < buttons.length && !opener; i++) {
            if (TextMatches(LabelText(buttons[i]), name, false)) opener = buttons[i];
        }
        if (!opener) {
            resolve('notfound');
            return;
        }
        opener.click();
        var tries = 0;
        var timer = window.setInterval(function () {
            tries++;
            var dialog = document.querySelector('[role="dialog"]');
            if (dialog) {
                var items = dialog.querySelectorAll('label, li, [role="option"], button');
                for (var j = 0; j < items.length; j++) {
                    if (TextMatches(LabelText(items[j]), value, true)) {
                        items[j].click();
                        var confirm = dialog.querySelectorAll('button');
                        for (var k = 0; k < confirm.length; k++) {
                            if (/^(opslaan|toepassen|bevestigen|klaar|enregistrer|appliquer)$/.test(LabelText(confirm[k]))) confirm[k].click();
                        }
                        window.clearInterval(timer);
                        resolve('true');
                        return;
                    }
                }
            }
            if (tries > 20) {
                window.clearInterval(timer);
                resolve('notfound');
            }
        }, 250);
    });
}

// Sets the switch with this id on or off; without that id it is looked up by its label.
function clickSwitch(id, on, labelText) {
    var input = document.getElementById(id);
    if (!input) return setSwitchByLabelText(labelText, on);
    if (input.checked !== on) ((input.labels && input.labels[0]) || input).click();
    return 'true';
}
////////////////////////////////////////////////////////////
