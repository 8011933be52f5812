// Marktplaats and Tweedehands.be plug-ins: page tools (cookies, promotions, fields found by their label).
//$SNIPPET: tools
////////////////////////////////////////////////////////////
function LabelText(element) {
    return (element.textContent || '').replace(/\s+/g, ' ').trim().toLowerCase();
}

function TextMatches(text, wanted, exact) {
    wanted = String(wanted).replace(/\s+/g, ' ').trim().toLowerCase();
    return exact ? text === wanted : text.indexOf(wanted) !== -1;
}

// Id of the first input of this type whose label matches; an input without id gets one. null when none.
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

function getRadioId(labelText, exact) {
    return getInputIdByLabel('radio', labelText, exact === true);
}

function getCheckboxId(labelText) {
    return getInputIdByLabel('checkbox', labelText, false);
}

function getTextboxId(name) {
    return getInputIdByLabel('text', name, true);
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

function FindCookieButton() {
    var button = document.querySelector('#gdpr-consent-banner-accept-button');
    if (button) return button;
    var buttons = document.querySelectorAll('button');
    for (var i = 0; i < buttons.length; i++) {
        if (/^(alles )?accepteren$|^(tout )?accepter$|^akkoord$/.test(LabelText(buttons[i]))) return buttons[i];
    }
    return null;
}

function AcceptCookie() {
    var button = FindCookieButton();
    if (!button) return 'CookieButtonNotFound';
    button.click();
    return 'CookieButtonClicked';
}

// Clicks the consent button whenever it shows up, until StopCookieAutoKiller or the next page load.
function StartCookieAutoKiller() {
    if (!window.lorvimexCookieKiller) {
        window.lorvimexCookieKiller = window.setInterval(function () {
            var button = FindCookieButton();
            if (button) button.click();
        }, 500);
    }
    return 'CookieAutoKillerStarted';
}

function StopCookieAutoKiller() {
    if (window.lorvimexCookieKiller) window.clearInterval(window.lorvimexCookieKiller);
    window.lorvimexCookieKiller = null;
    return 'CookieAutoKillerStopped';
}

// Removes promotion banners and overlays that lie over the pages the plug-in fills.
function KillPromo() {
    var removed = 0;
    var selectors = ['[data-testid*="promo"]', '[class*="PromoBanner"]', '[class*="promo-banner"]', '.hz-Banner', '#banner-top-dt-container'];
    for (var i = 0; i < selectors.length; i++) {
        var elements = document.querySelectorAll(selectors[i]);
        for (var j = 0; j < elements.length; j++) {
            elements[j].remove();
            removed++;
        }
    }
    return removed;
}
function SetNativeValue(input, value) {
    var prototype = input.tagName === 'TEXTAREA' ? HTMLTextAreaElement.prototype : (input.tagName === 'SELECT' ? HTMLSelectElement.prototype : HTMLInputElement.prototype);
    Object.getOwnPropertyDescriptor(prototype, 'value').set.call(input, value);
    input.dispatchEvent(new Event('input', { bubbles: true }));
    input.dispatchEvent(new Event('change', { bubbles: true }));
}

// Fills the login fields where they differ and answers as JSON: {"success":..,"message":..}.
function EnsureLoginFieldsFilled(email, password) {
    var emailInput = document.querySelector('input[name="email"]');
    var passwordInput = document.querySelector('input[name="password"]');
    if (!emailInput || !passwordInput) return JSON.stringify({ success: false, message: 'login fields not found' });
    if (emailInput.value !== email) SetNativeValue(emailInput, email);
    if (passwordInput.value !== password) SetNativeValue(passwordInput, password);
    var filled = emailInput.value.toLowerCase() === email.toLowerCase() && passwordInput.value.length === password.length;
    return JSON.stringify({ success: filled, message: filled ? 'filled' : 'fields do not hold the account' });
}

// Switches off the buyer protection offer when the form shows it.
function NoBuyerProtection() {
    var result = setSwitchByLabelText('kopersbescherming', false);
    if (result === 'notfound') result = setSwitchByLabelText('protection acheteur', false);
    return result;
}

// 'found' when the form offers a choice of carriers (with the own-shipping option carrier_diy).
function GetShippingMethode() {
    return document.getElementById('carrier_diy') ? 'found' : 'notfound';
}

// 'found' when the form has the box for an own shipping price.
function GetCustomShipping() {
    return document.querySelector('input[name="othersPrice"]') ? 'found' : 'notfound';
}
////////////////////////////////////////////////////////////
