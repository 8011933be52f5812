/*
 * Automates the Marktplaats website through one shared web view: it logs an account in, fills and
 * submits the ad form for a template, and removes placed ads. Login first checks the live session
 * against a display name kept in plugin storage, then logs out or logs in as needed. Filling runs
 * a fixed order of steps on the category form, and confirmation picks a package, submits the form
 * and stores the resulting page URL. Deletion uses that URL for an ad id, then a SKU search, and
 * finally a title match on the sell overview, where injected scripts tick rows and confirm the
 * site's dialogs. Helper scripts from the resources are injected before their functions are
 * called, Init must run before anything else, and HandleError always throws.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using System.Diagnostics;
using Core.NavigationAsync;
using Engine.Strings;
using PluginFrameWork;
using PluginFrameWork.Ads;
using NLog;
using Engine.Database;
using Core;
using Core.NavigationAsync.Marktplaats;
using Newtonsoft.Json;
using System.Web;

namespace Marktplaats
{


    /// <summary>
    /// Each public member drives the single view stored by Init, and most of them navigate it to
    /// another page. The steps therefore only work when called one after another, never side by
    /// side.
    /// </summary>
    [Plugin("Marktplaats", DefaultDelayInDays = 29, HasDelete = true, HasPayWithOneClick = true, HasTimeSlot = true, SuppressJavascriptDialogs = true, HasManualLogin = true, DisplayName = "Marktplaats")]
    public class Plugin : IPluginAsync
    {

        /// <summary>
        /// Null until Init runs; every navigation, typing step, click and script call goes through
        /// this view.
        /// </summary>
        private IWebView _webView;
        /// <summary>
        /// Holds the display name saved per account (see DisplayNameStorageKey) and supplies the
        /// category list read in Init.
        /// </summary>
        private IPluginPersistentStorage _storage;
        private readonly NLog.Logger _log = LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Read once in Init; GetFreeAdsForCategory and GetPriceForCategory look categories up here
        /// by exact URL.
        /// </summary>
        private List<PluginCategory> _catList;
        /// <summary>
        /// Protocol and Domain are joined to build page addresses, such as the sell overview used
        /// by login checks and by title deletion.
        /// </summary>
        private const string Protocol = "https://";
        private const string Domain = "www.marktplaats.nl";
        private const string BeforeResourceName = "marktplaats";
        /// <summary>
        /// Timeouts in milliseconds: 20 seconds for form steps, and 60 seconds for each image
        /// upload and for each login-related navigation or script call.
        /// </summary>
        private const int normalTimeOut = 20000;
        private const int imageTimeOut = 60000;
        private const int loginTimeOut = 60000;
        private bool SkipNAW_phoneNumber = false;

        // Naam van de ingelogde gebruiker op de pagina.
        private const string LoggedInNameScript =
            "(function(){" +
            "var e=document.querySelector('.hz-Nav-dropdown-toggle span.hz-hide-lte-md');" +
            "return e?e.textContent.trim():'';" +
        "})();";

        // Aantal aangevinkte rijen op het sell-overzicht. Gebruikt nadat de
        // bevestigdialoog gesloten is, zie DeleteFromSearchAsync.
        private const string SelectedRowsRemainingScript = @"
(function(){
    var rows = document.querySelectorAll('.table-body .row.ad-listing');
    var n = 0;
    for(var i=0; i<rows.length; i++){
        var cb = rows[i].querySelector('input.hz-SelectionInput-Input')
              || rows[i].querySelector('input.verkopen-select');
        if(cb && cb.checked) n++;
    }
    return n.toString();
})();";

        // Verwijder-knop op het sell-overzicht. Nieuwe smaak (data-testid) met
        // terugval op de oude id-selector.
        private const string DeleteButtonLookupScript =
            "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete');";

        // De bevestigdialoog die na een klik op Verwijderen open gaat. Oude
        // smaak had een aparte knop met id #NO_DEAL_VIA_MP; die wordt als eerste
        // geprobeerd. Woorden en tekens erachter kunnen per taal wisselen.
        private const string ConfirmNoDealScript = @"
(function(){
    // oude smaak
    var oud = document.querySelector('#NO_DEAL_VIA_MP');
    if(oud){ oud.click(); return 'true'; }

    var dlg = document.querySelector('[role=""dialog""]');
    if(!dlg) return 'false';

    var knoppen = dlg.querySelectorAll('button');

    // Nooit op annuleren/sluiten klikken: dan lijkt het gelukt maar gebeurt er niets.
    function isAfbreken(b){
        return /annuleer|annuleren|afbreken|sluiten|cancel/i.test(b.textContent);
    }

    // Variant 1: een enkele advertentie -> knop Niet verkocht via ... (ook 2dehands/FR)
    for(var i=0; i<knoppen.length; i++){
        if(/niet verkocht|non vendu/i.test(knoppen[i].textContent)){
            knoppen[i].click();
            return 'true';
        }
    }

    // Variant 2: meerdere advertenties -> bevestigen met de Verwijderen-knop
    for(var j=0; j<knoppen.length; j++){
        if(isAfbreken(knoppen[j])) continue;
        if(/verwijder|supprimer/i.test(knoppen[j].textContent)){
            knoppen[j].click();
            return 'true';
        }
    }

    // Geen bekende knop gevonden. Bewust NIET blind de primaire knop klikken:
    // na een geslaagde verwijdering laat Marktplaats een felicitatie-dialog zien
    // (Goed bezig, wereldveranderaar) met als primaire knop Verkoop nog iets. Die
    // klikken stuurt de plugin naar het plaats-formulier. En in variant 2 is de
    // secundaire knop juist Annuleren. Alleen als de dialog echt om een
    // verwijder-bevestiging vraagt, mag de primaire knop nog als redmiddel dienen.
    var vraagtBevestiging = /wilt verwijderen|verkocht via|weet je zeker/i.test(dlg.textContent);
    if(vraagtBevestiging){
        var prim = dlg.querySelector('.hz-Button.hz-Button--primary');
        if(prim && !isAfbreken(prim)){ prim.click(); return 'true'; }
    }

    return 'false';
})();";

        /// <summary>
        /// True only when the returned username equals "Free key" exactly, with case counting. Any
        /// exception from that call is written to the console and counts as false. PlacePictures
        /// skips every upload when this returns true.
        /// </summary>
        private bool Get_freeKey()
        {
            try
            {
                if (Lorvimex.GetLorvimexUsername().Equals("Free key"))
                    return true;

            }
            catch (Exception ex)
            {
                System.Console.WriteLine(ex);
            }


            return false;

        }

        /// <summary>
        /// Loads the category list from storage and registers the callback name with the view; this
        /// must come before any other member, since all of them use _webView.
        /// </summary>
        public void Init(IWebView webView, IPluginPersistentStorage persistentStorage)
        {
            _webView = webView;
            _storage = persistentStorage;
            _catList = _storage.GetPluginObjects<PluginCategory>(true);
            _webView.DefineJavascriptCallback("myMPChanged");
        }

        public string GetLoginUrl()
        {
            // Login entry page; LoginAsync only goes here after AlreadyLoggedInAsync reports no
            // usable session.
            return Protocol + "www.marktplaats.nl/identity/v2/login";
        }

        // We slaan de weergavenaam op per account en controleren die bij het
        // volgend inloggen, zodat we weten welk account er momenteel is ingelogd.
        private static string DisplayNameStorageKey(Account account)
        {
            // One key per account id, so account 42 gives "displayname_account_42". LoginAsync
            // writes this key and AlreadyLoggedInAsync reads it.
            return "displayname_account_" + account.Id.ToString();
        }


        // Log alleen opnieuw in als dat nodig is:
        // - nog niet ingelogd          -> normaal inloggen
        // - ingelogd op ander account  -> uitloggen en opnieuw inloggen
        // - ingelogd op goed account   -> niets doen
        //
        // We stellen daarvoor de pagina zelf als bron van waarheid:
        //  1. Een niet-ingelogde bezoeker wordt door my-account/... zelf doorgestuurd
        //     naar de loginpagina.
        //  2. De naam van het ingelogde account staat zichtbaar op die pagina.
        private async Task<bool> AlreadyLoggedInAsync(Account account, CancellationToken cancellationToken)
        {
            // Every failure, including a timeout on the 60-second child tokens, ends in false, so
            // the caller falls back to a full login instead of stopping.
            try
            {
                var url = Protocol + Domain + "/my-account/sell/index.html";
                _log.Trace("Checking existing login state at: " + url);

                await _webView.NavigateAsync(url, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));
                // The one-second pause comes before location.href is read, so a redirect started
                // by the page has time to change the address.
                await Task.Delay(1000, cancellationToken).Log();

                await StartCookieAutoKiller(cancellationToken);

                var location = (await _webView.ExecuteJavascriptWithResult("location.href", true,
                        cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))) ?? String.Empty).Trim();

                // Either substring counts as a redirect. A location containing /identity/v2/login
                // returns false before any name is read.
                if (location.Contains("/login") || location.Contains("/identity"))
                {
                    _log.Debug("Not logged in (redirected to login page)");
                    return false;
                }

                var currentName = (await _webView.ExecuteJavascriptWithResult(
                        LoggedInNameScript, true,
                        cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))) ?? String.Empty).Trim();

                // An empty name means the header element was not found, and that is treated as
                // logged out even when the URL did not redirect.
                if (String.IsNullOrEmpty(currentName))
                {
                    _log.Debug("Not logged in (no account name found on page)");
                    return false;
                }

                // A missing setting reads as the default "", which the next check treats as
                // nothing stored.
                var storedName = _storage.GetPluginSettingObject(DisplayNameStorageKey(account), "");

                // A match needs a stored name. On the first run for an account nothing is stored
                // yet, so even a session of the right account is logged out and replaced by a full
                // login, which then stores the name. Case is ignored, so "Shop" matches "SHOP".
                if (!String.IsNullOrEmpty(storedName) &&
                    storedName.Equals(currentName, StringComparison.OrdinalIgnoreCase))
                {
                    _log.Info("Already logged in as correct account (" + currentName + "), skipping login for " + account.Name);
                    return true;
                }

                _log.Info("Logged in as '" + currentName + "' but expected account " + account.Name +
                          " (known display name: '" + storedName + "'). Logging out first.");
                // Logging out here lets the caller's full login start from an empty session
                // instead of typing into a page that belongs to another account.
                await LogoutAsync(cancellationToken);
                return false;
            }
            catch (Exception ex)
            {
                _log.Warn("Could not determine login state, will perform normal login: " + ex.Message);
                return false;
            }
        }

        // Beëindigt de huidige sessie via de eigen uitlogknop van Marktplaats.
        // Is er geen uitloglink, dan vallen we terug op de logout-URL.
        private async Task LogoutAsync(CancellationToken cancellationToken)
        {
            // Errors are only logged, so the login that follows still runs when the old session
            // could not be ended.
            try
            {
                _log.Debug("Logging out current account");
                // The script clicks the first link whose href contains "logout" and answers
                // 'clicked' or 'notfound'. Any other answer, null included, also leads to the
                // direct logout URL below.
                var clicked = await _webView.ExecuteJavascriptWithResult(
                    "(function(){var a=document.querySelector('a[href*=\\\"/identity/v2/logout\\\"],a[href*=\\\"logout\\\"]');if(a){a.click();return 'clicked';}return 'notfound';})();",
                    true,
                    cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));

                if (!"clicked".Equals(clicked))
                {
                    // Geen logoutlink gevonden: terugvallen op directe URL.
                    await _webView.NavigateAsync(Protocol + Domain + "/identity/v2/logout",
                        cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));
                }

                // Waits for the page the logout produced, plus one more second, before control
                // goes back to LoginAsync's own navigation.
                await _webView.WaitForFinishAsync(cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));
                await Task.Delay(1000, cancellationToken).Log();
            }
            catch (Exception ex)
            {
                _log.Warn("Logout failed (continuing with login anyway): " + ex.Message);
            }
        }

        /// <summary>
        /// Returns true or throws. A valid session returns at once, and every failure in the steps
        /// below is wrapped in an AccountException by HandleError, which always throws.
        /// </summary>
        public async Task<bool> LoginAsync(Account account, CancellationToken cancellationToken)
        {
            var url = GetLoginUrl();
            // errorNumber holds the last step reached, so the error text names it. A failure while
            // typing the password reports "error 3", and one while waiting after the submit click
            // reports "error 41".
            var errorNumber = 0;

            _log.Debug("Starting login for account: " + account.Name);

            if (await AlreadyLoggedInAsync(account, cancellationToken)) { return true; }

            try
            {
                _log.Trace("Navigating to login URL: " + url);
                await _webView.NavigateAsync(url, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)), "login");
                await Task.Delay(1000, cancellationToken).Log();

                // The consent helper is started on the freshly loaded login page, before any field
                // is touched.
                await StartCookieAutoKiller(cancellationToken);

                await Task.Delay(500, cancellationToken).Log();


                errorNumber = 2;
                var emailSelector = _webView.CreateSelectorNative("input", "name", "email");
                _log.Trace("Setting email field with selector: " + emailSelector);
                // The email field receives account.Name; VerifyLoginFields then checks both fields
                // before the submit click.
                await _webView.SetTextBoxAsyncNative(emailSelector, account.Name, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))).Log();

                errorNumber = 3;
                var passwordSelector = _webView.CreateSelectorNative("input", "name", "password");
                _log.Trace("Setting password field with selector: " + passwordSelector);
                await _webView.SetTextBoxAsyncNative(passwordSelector, account.Password, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))).Log();

                errorNumber = 35;

                // Verifieer en herhaal dat dit echt ingevuld is
                await VerifyLoginFields(account, cancellationToken);

                errorNumber = 4;
                // Submit is found by the primary button class rather than by an id or its text.
                var submitSelector = _webView.CreateSelectorNative("button", "hz-Button--primary");
                _log.Trace("Clicking login button with selector: " + submitSelector);
                await _webView.ClickAsyncNative(submitSelector, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))).Log();
                errorNumber = 41;

                // Wachten tot het domein weer verschijnt.
                await _webView.WaitForFinishAsync(cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)), Domain);

                errorNumber = 5;

                // A sell page that does not load (as after a wrong password) fails the login; a
                // display name that cannot be read is only logged.
                try
                {
                    // Loading the sell overview is the proof that the login worked. A failed
                    // navigation is rethrown by the catch below and ends up as an
                    // AccountException.
                    url = Protocol + Domain + "/my-account/sell/index.html";
                    _log.Debug("Navigating to account page: " + url);
                    await _webView.NavigateAsync(url, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)), "my-account/sell");
                    await Task.Delay(1000, cancellationToken).Log();

                    _log.Trace("Removing promotional elements");
                    // The tools script is injected again because a page navigation drops scripts
                    // added to the previous page; KillPromo comes from it.
                    var toolsJavascript = _webView.GetJavascript(Resources.tools, "tools");
                    await _webView.ExecuteJavascriptWithResult(toolsJavascript, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));
                    await _webView.ExecuteJavascriptWithResult("KillPromo();", cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));

                    // Sla de weergavenaam van dit account op, zodat AlreadyLoggedInAsync
                    // bij het volgend inloggen weet of het juiste account nog actief is.
                    try
                    {
                        var displayName = (await _webView.ExecuteJavascriptWithResult(
                                LoggedInNameScript, true,
                                cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut))) ?? String.Empty).Trim();

                        // An empty name is not saved, so any name stored earlier stays as it was.
                        if (!String.IsNullOrEmpty(displayName))
                        {
                            _storage.SavePluginSettingObject(DisplayNameStorageKey(account), displayName);
                            _log.Debug("Stored display name '" + displayName + "' for account " + account.Name);
                        }
                    }
                    catch (Exception nex)
                    {
                        _log.Warn("Could not store display name: " + nex.Message);
                    }
                }
                catch (Exception ex2)
                {
                    _log.Warn("Error during account navigation: " + ex2.Message);
                    System.Console.WriteLine(ex2);
                    throw;
                }

                _log.Info("Login completed successfully");
            }
            catch (Exception ex)
            {

                // The message reads like "Fout Login: error 3 <exception message>", and the
                // original exception is kept as the inner exception.
                var context = $"Fout Login: error {errorNumber} {ex.Message}";
                _log.Error($"Login failed at error number {errorNumber}: {ex.Message}", ex);
                HandleError(new AccountException(context, ex));

            }
            // Reached only after a successful login, because HandleError in the catch above always
            // throws.
            return true;
        }

        // Accepteert het cookie-consent-scherm, eerst via het script en anders
        // met een directe klik op de accepteerknop.
        private async Task KillCookieWindow(CancellationToken cancellationToken)
        {
            // Loads the tools script, waits two seconds for a banner, then calls AcceptCookie. Any
            // answer other than "CookieButtonClicked" leads to a direct click on the accept button
            // by id, with a four-second limit. Every failure, including no banner at all, is only
            // logged, as is a null answer, which throws at the comparison.
            _log.Trace("Attempting to handle cookie consent window");
            try
            {
                var toolsJavascript = _webView.GetJavascript(Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(toolsJavascript, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));

                //Check for cookie dialog
                await Task.Delay(2000, cancellationToken).Log();

                var cookie_result = await _webView.ExecuteJavascriptWithResult("AcceptCookie();", cancellationToken.CreateChild(TimeSpan.FromMilliseconds(loginTimeOut)));
                if (!cookie_result.Equals("CookieButtonClicked"))
                {
                    _log.Trace("Cookie button not clicked via script, trying direct click");
                    var btnSelector = _webView.CreateSelectorNative("button", "id", "gdpr-consent-banner-accept-button");
                    await _webView.ClickAsyncNative(btnSelector, cancellationToken.CreateChild(TimeSpan.FromSeconds(4))).Log();
                }
                else
                {
                    _log.Trace("Cookie consent accepted via script");
                }
            }
            catch (Exception ex)
            {
                _log.Trace("No cookie window present or already handled: " + ex.Message);
                System.Console.WriteLine("geen cookiescherm , niks aan de hand " + ex.Message);
            }
        }

        // Start de background auto-killer voor het consent-scherm.
        private async Task StartCookieAutoKiller(CancellationToken cancellationToken)
        {
            // Both script calls have three-second limits and every failure is only logged, so
            // callers go on whether or not the helper runs. It is started at the beginning of
            // AlreadyLoggedInAsync, LoginAsync, FillAsync and DeleteByTitleAsync.
            try
            {
                // Short timeout - if script not loaded, just skip (it's optional)
                var toolsJavascript = _webView.GetJavascript(Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(toolsJavascript, cancellationToken.CreateChild(TimeSpan.FromSeconds(3)));

                // Start the background auto-killer
                var result = await _webView.ExecuteJavascriptWithResult("StartCookieAutoKiller();", cancellationToken.CreateChild(TimeSpan.FromSeconds(3)));
                // A null result throws at this comparison and ends up in the catch as a warning.
                if (result.Equals("CookieAutoKillerStarted"))
                {
                    _log.Info("Cookie auto-killer started successfully");
                }
                else
                {
                    _log.Warn("Unexpected result from StartCookieAutoKiller: " + result);
                }
            }
            catch (Exception ex)
            {
                _log.Warn("Failed to start cookie auto-killer: " + ex.Message);
            }
        }

        // Stop de background auto-killer.
        private async Task StopCookieAutoKiller(CancellationToken cancellationToken)
        {
            // Only the success text is logged. Any other answer is ignored, and exceptions become
            // warnings.
            try
            {
                var result = await _webView.ExecuteJavascriptWithResult("StopCookieAutoKiller();", cancellationToken.CreateChild(TimeSpan.FromSeconds(3)));
                if (result.Equals("CookieAutoKillerStopped"))
                {
                    _log.Info("Cookie auto-killer stopped successfully");
                }
            }
            catch (Exception ex)
            {
                _log.Warn("Failed to stop cookie auto-killer: " + ex.Message);
            }
        }

        /// <summary>
        /// Runs at most three rounds. Each round reads the email value and only the length of the
        /// password, so a 12-character password needs "12". It returns as soon as the email equals
        /// the account name, ignoring case, and the length matches. Otherwise it clears both
        /// fields, types them again and blurs the password field.
        /// </summary>
        private async Task VerifyLoginFields(Account account, CancellationToken cancellationToken)
        {
            int maxRetries = 3;
            int retryCount = 0;

            while (retryCount < maxRetries)
            {
                try
                {
                    var emailSelector = _webView.CreateSelectorNative("input", "name", "email");
                    var passwordSelector = _webView.CreateSelectorNative("input", "name", "password");

                    // The selector text from CreateSelectorNative is used directly as a JS
                    // expression with .value added, so it must evaluate to the input element
                    // itself.
                    var currentEmail = await _webView.ExecuteJavascriptWithResult(emailSelector + ".value", cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));
                    var currentPasswordLength = await _webView.ExecuteJavascriptWithResult(passwordSelector + ".value.length", cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));

                    int pwLength = 0;
                    // A length that is not a number leaves pwLength at 0, which only matches an
                    // empty password.
                    int.TryParse(currentPasswordLength, out pwLength);

                    _log.Debug($"Login verification attempt {retryCount + 1}: Email filled={!String.IsNullOrEmpty(currentEmail)}, Password length={pwLength}");

                    // A null email answer throws here and is handled by the catch as a failed
                    // round.
                    if (currentEmail.Equals(account.Name, StringComparison.OrdinalIgnoreCase) && pwLength == account.Password.Length)
                    {
                        _log.Debug("Login fields verified successfully");
                        return;
                    }

                    _log.Warn($"Login fields not correctly filled on attempt {retryCount + 1}, retrying...");
                    await Task.Delay(500, cancellationToken);

                    // Both fields are emptied first, so retyping does not add to text left over
                    // from the earlier round.
                    await _webView.ExecuteJavascriptWithResult(emailSelector + ".value = ''; " + passwordSelector + ".value = '';", cancellationToken.CreateChild(TimeSpan.FromSeconds(3)));
                    await _webView.SetTextBoxAsyncNative(emailSelector, account.Name, cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));
                    await _webView.SetTextBoxAsyncNative(passwordSelector, account.Password, cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));

                    // Trigger change/blur then re-check immediately
                    await _webView.ExecuteJavascriptWithResult(passwordSelector + ".blur();", cancellationToken.CreateChild(TimeSpan.FromSeconds(2)));
                }
                catch (Exception ex)
                {
                    _log.Error($"Error during login field verification attempt {retryCount + 1}: {ex.Message}");
                    // Only an exception in the third round takes this path. The fields are typed
                    // once more without a check and the method returns; exceptions in earlier
                    // rounds just move on to the next round.
                    if (retryCount == maxRetries - 1)
                    {
                        // On final attempt, try the old method
                        var emailSelector = _webView.CreateSelectorNative("input", "name", "email");
                        var passwordSelector = _webView.CreateSelectorNative("input", "name", "password");
                        await _webView.SetTextBoxAsyncNative(emailSelector, account.Name, cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));
                        await Task.Delay(200, cancellationToken);
                        await _webView.SetTextBoxAsyncNative(passwordSelector, account.Password, cancellationToken.CreateChild(TimeSpan.FromSeconds(5)));
                        _log.Warn("Final attempt: Re-filled login fields using traditional method");
                        return;
                    }
                }

                retryCount++;
            }

            // Reached when all three rounds finished without matching fields; LoginAsync still
            // goes on to click submit.
            _log.Warn($"Login fields could not be fully verified after {maxRetries} attempts, proceeding anyway");
        }

        /// <summary>
        /// Splits on '=' and strips quotes from the value, so "name='price.priceType'" gives
        /// ("name", "price.priceType"). Only the first two parts are used, so a value containing
        /// '=' is cut off there. Input without '=' throws IndexOutOfRangeException.
        /// </summary>
        public (string, string) ParseAttribute(string attributeString)
        {
            string[] values = attributeString.Split('=');
            string key = values[0];
            string value = values[1].Trim('\'', '"');
            return (key, value);
        }

        /// <summary>
        /// Returns script text, not a value. The script defines and calls a function that reads the
        /// user id from the page's Raven context and gives 0 if that lookup throws.
        /// </summary>
        private string GetSellerId()
        {
            return @"
                function GetSellerId(){
                    var sid = 0;
                    try {
                      sid = Raven.getContext().user.id;
                    } catch (error) {
                      console.error(error);
                    }
                    return sid;
                }
                GetSellerId();
            ";
        }

        /// <summary>
        /// Same pattern as GetSellerId, but for the user name; a failed lookup yields the number 0,
        /// not an empty string.
        /// </summary>
        private string GetSellerName()
        {
            return @"
                function GetSellerName(){
                    var sname = 0;
                    try {
                      sname = Raven.getContext().user.name;
                    } catch (error) {
                      console.error(error);
                    }
                    return sname;
                }
                GetSellerName();
            ";
        }

        /// <summary>
        /// Round brackets become square ones, so He said "hi" (title) becomes He said "hi" [title];
        /// the title match used when deleting evens them out again. Quotes are typed as they are.
        /// </summary>
        public string FixTitle(string title)
        {
            //dubbele spaties niet
            title = Regex.Replace(title, @"\s+", " ");

            //geen haakjes
            title = title.Replace("(", "[");
            title = title.Replace(")", "]");

            title = title.Resolve();
            // Trim runs before the 60-character cut, so leading or trailing spaces never use up
            // part of the limit.
            return title.Trim().TakeFirst(60);
        }

        // Normaliseert een titel voor het ZOEKEN van een advertentie: de opgeslagen
        // titel wordt geresolved en de witruimte wordt gelijkgetrokken.
        private static string TitleToFind(string title)
        {
            // Unlike FixTitle, this keeps brackets and applies no 60-character cut. The page-side
            // script compares brackets loosely and accepts a cut-off page title as a prefix. Null
            // gives an empty string.
            if (title == null) return string.Empty;

            title = title.Resolve();

            // alle witruimte naar een enkele spatie, net als FixTitle
            title = Regex.Replace(title, @"\s+", " ");

            return title.Trim();
        }

        // Zet een willekeurige string om naar een veilig JS-stringliteral (inclusief de omringende
        // enkele aanhalingstekens). Escapet backslashes, aanhalingstekens en de karakters die in een
        // JS-stringliteral niet letterlijk mogen staan. Gebruikt om door de gebruiker ingevoerde
        // waarden veilig te injecteren in door de plugin geconstrueerde JS-code.
        private static string ToJsString(string value)
        {
            // Null becomes the empty literal ''. For example, it's a\b becomes 'it\'s a\\b'.
            // Double quotes are left alone because the literal is single-quoted. U+2028 and U+2029
            // are escaped because older JavaScript treats them as line breaks inside string
            // literals.
            if (value == null) return "''";

            // The capacity is the input length plus 16, which leaves room for the two quotes and a
            // few escapes without regrowing.
            var sb = new System.Text.StringBuilder(value.Length + 16);
            sb.Append('\'');
            foreach (var c in value)
            {
                switch (c)
                {
                    case '\\': sb.Append(@"\\"); break;
                    case '\'': sb.Append(@"\'"); break;
                    case '\r': sb.Append(@"\r"); break;
                    case '\n': sb.Append(@"\n"); break;
                    case '\t': sb.Append(@"\t"); break;
                    case '\u2028': sb.Append(@"\u2028"); break;
                    case '\u2029': sb.Append(@"\u2029"); break;
                    default: sb.Append(c); break;
                }
            }
            sb.Append('\'');
            return sb.ToString();
        }

        /// <summary>
        /// Steps run strictly in order on the form that NavigateCategory opens. A missing category
        /// page throws AdVerificationException and ends the fill. The method returns true whenever
        /// it reaches the end; depending on the step, a failure either escapes as an exception from
        /// HandleError or is only logged.
        /// </summary>
        public async Task<bool> FillAsync(Account account, GroupContents content, CancellationToken cancellationToken)
        {
            _log.Info("Starting FillAsync for template: " + content.Template.Title);

            await StartCookieAutoKiller(cancellationToken);

            if (await NavigateCategory(content.Category, cancellationToken)) { _log.Warn("NavigateCategory returned true, exiting FillAsync"); return true; }

            // The list holds one task, so WhenAll simply awaits ChangeAdMarktToRegular before the
            // rest of the form is touched.
            List<Task> tasks = new List<Task>
            {
                ChangeAdMarktToRegular(cancellationToken)
            };
            await Task.WhenAll(tasks);

            _log.Debug("Disabling DirectBuy option");
            await DisableDirectBuy(cancellationToken);

            _log.Debug($"Placing {content.Template.Images?.Count ?? 0} pictures");
            // Pictures come before the text fields; for a free key PlacePictures returns at once.
            await PlacePictures(content.Template.Images, cancellationToken);

            _log.Debug("Setting title: " + content.Template.Title);
            await SetTitle(content.Template.Title, cancellationToken);

            _log.Debug("Setting description and footer");
            await SetDescription(content.Template.Description, content.Template.Footer, cancellationToken);

            _log.Debug($"Setting price: {content.Template.Price} with option: {content.Template.PriceOption}");
            await SetPrice(content.Template.Price, content.Template.PriceOption, cancellationToken);

            _log.Debug($"Setting condition: {content.Template.Condition}");
            // This step gets its own ten-second child token and is wrapped in
            // CatchException(true).
            await SetCondition(content.Template.Condition, cancellationToken.CreateChild(TimeSpan.FromSeconds(10))).CatchException(true);

            _log.Debug($"Setting delivery options - Option: {content.Template.DeliveryOption}, Transport: {content.Template.Transport}");
            await SetDelivery(content.Template.DeliveryOption, content.Template.Transport, content.Template.PacketSize, content.Template.ShippingCost, cancellationToken);

            _log.Debug("Setting phone number");
            await SetPhone(cancellationToken);

            _log.Debug($"Executing {content.Template.Features?.Count ?? 0} feature scripts");
            await ExecuteFeatureScript(content, cancellationToken);

            _log.Info("FillAsync completed successfully");

            return true;
        }

        /// <summary>
        /// Does nothing when the switch label is absent. Otherwise it clicks the label only when
        /// the checkbox reads "True", then reads the state again and logs an error if it is still
        /// on. A switch that stays on never throws here.
        /// </summary>
        public async Task DisableDirectBuy(CancellationToken cancellationToken = default)
        {
            _log.Trace("Checking for DirectBuy switch");
            if (await _webView.ElementExistsAsyncNative("document.querySelector('label[for=\"syi-buy-now-switch\"]')", cancellationToken))
            {
                var active = await _webView.ExecuteJavascriptWithResult("document.querySelector('#syi-buy-now-switch').checked", cancellationToken);
                _log.Trace("DirectBuy switch current state: " + active);

                // This check expects the exact text "True"; any other text counts as off.
                if (active == "True")
                {
                    _log.Debug("Disabling DirectBuy option");
                    await _webView.ClickAsyncNative("document.querySelector('label[for=\"syi-buy-now-switch\"]')", cancellationToken);
                }

                active = await _webView.ExecuteJavascriptWithResult("document.querySelector('#syi-buy-now-switch').checked", cancellationToken);

                if (active == "True")
                    _log.Error("DirectBuy won't switch off!");
                else
                    _log.Trace("DirectBuy successfully disabled");
            }
            else
            {
                _log.Trace("DirectBuy switch not found on page");
            }
        }

        /// <summary>
        /// Integer division and the remainder split the amount, so 1250 cents gives "12,50" and 5
        /// gives "0,05". The plain "0" is returned only if formatting throws.
        /// </summary>
        private static string ConvertCentsToEuros(int cents)
        {
            try
            {
                int euros = cents / 100;
                int restCents = cents % 100;
                return String.Format("{0},{1:D2}", euros, restCents);
            }
            catch { }
            return "0";
        }

        /// <summary>
        /// Works through four sections in order: delivery method radio, carrier checkboxes, package
        /// size radio and own shipping cost, with one-second pauses between them. The last three
        /// sections each have an empty catch, so one failing section does not stop the next. The
        /// method always returns true; an exception outside those sections is logged as fatal and
        /// swallowed.
        /// </summary>
        private async Task<bool> SetDelivery(DeliveryOption templateDeliveryOption, Transport Transport, PacketSize PacketSize, int ShippingCost, CancellationToken cancellationToken)
        {

            var actionselector = "";

            _log.Trace($"Setting delivery options - Option: {templateDeliveryOption}, Transport: {Transport}, PacketSize: {PacketSize}, ShippingCost: {ShippingCost}");

            try
            {
                var tools = _webView.GetJavascript(Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(tools, false, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                // Turns off the switch labelled 'Kopersbescherming voorstellen' by its visible
                // text, using setSwitchByLabelText from the tools script loaded just above.
                await _webView.ExecuteJavascriptWithResult("setSwitchByLabelText('Kopersbescherming voorstellen',false);", false, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                var verzendmethodelabel = "";

                // Unknown gets the same label as PickupOrShipping, so the form offers both pickup
                // and shipping.
                var dict = new Dictionary<DeliveryOption, string> {
                    { DeliveryOption.Pickup,"Ophalen" },
                    { DeliveryOption.Shipping,"Verzenden" },
                    { DeliveryOption.PickupOrShipping,"Ophalen of Verzenden" },
                    { DeliveryOption.Unknown,"Ophalen of Verzenden" },
                };

                if (dict.TryGetValue(templateDeliveryOption, out verzendmethodelabel))
                {

                    // getRadioId is tried with true first and without it as a fallback. A blank or
                    // "null" answer from both leaves the delivery method untouched. Otherwise the
                    // returned id is clicked through getElementById.
                    actionselector = await _webView.ExecuteJavascriptWithResult("getRadioId('" + verzendmethodelabel + "',true);", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                    if (String.IsNullOrWhiteSpace(actionselector) || actionselector == "null")
                    {
                        actionselector = await _webView.ExecuteJavascriptWithResult("getRadioId('" + verzendmethodelabel + "');", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                    }

                    if (!String.IsNullOrWhiteSpace(actionselector) && actionselector != "null")
                    {
                        var actionselectorid = $"document.getElementById('{actionselector}')";
                        await _webView.ClickAsyncNative(actionselectorid, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                    }

                }

                await Task.Delay(1000, cancellationToken);

                // --- Carrier Selections (Only for Shipping) --- //

                // We can't use ClickRadio securely as the content of the transporteurslijst changes each time
                // You can have multiple carriers active simultanously
                try
                {
                    var carrierLabels = new Dictionary<Transport, List<string>> {
                            { Transport.DHL, new List<string>(){"DHL" } }, 
                            {Transport.PostNL,new List<string>(){"POSTNL" } }, 
                            {Transport.BothCarriers,new List<string>(){ "DHL", "POSTNL" } }, 
                            {Transport.OwnShipping,new List<string>(){ "zelf verzenden" } }
                    };



                    if (carrierLabels.TryGetValue(Transport, out List<string> transporteurlabel))
                    {
                        // Both carrier boxes are first called with false, and only the carriers
                        // listed for the chosen Transport are then called with true. Picking a
                        // single carrier therefore clears the other one even if the form had it
                        // ticked. A Transport not in the table skips this section and leaves the
                        // boxes as they were.
                        await _webView.ClickCheckboxAsyncNative("document.getElementById('DHL')", false, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                        await _webView.ClickCheckboxAsyncNative("document.getElementById('POSTNL')", false, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                        await Task.Delay(1000, cancellationToken);


                        // Each label is looked up on its own; a label that has no checkbox is
                        // skipped without a message.
                        foreach (var label in transporteurlabel)
                        {
                            actionselector = await _webView.ExecuteJavascriptWithResult("getCheckboxId('" + label + "');", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                            if (!String.IsNullOrWhiteSpace(actionselector) && actionselector != "null")
                            {
                                var actionselectorid = $"document.getElementById('{actionselector}')";
                                await _webView.ClickCheckboxAsyncNative(actionselectorid, true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                            }
                        }
                    }
                }
                catch { }

                await Task.Delay(1000, cancellationToken);


                // pakket selecteren  
                // --- Package Selection (Radio Buttons) --- //

                try
                {
                    var packetSizeLabels = new Dictionary<PacketSize, string> {
                        { PacketSize.SmallPackage,"Klein pakket" },
                        { PacketSize.MediumPackage,"Gemiddeld pakket" },
                        { PacketSize.LargePackage,"Groot pakket" },
                        { PacketSize.LetterBox,"Brievenbuspakje" },
                    };




                    // A PacketSize not in the table leaves the package choice as the form had it.
                    if (packetSizeLabels.TryGetValue(PacketSize, out string pakkettype))
                    {


                        actionselector = await _webView.ExecuteJavascriptWithResult("getRadioId('" + pakkettype + "');", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));


                        if (!String.IsNullOrWhiteSpace(actionselector) && actionselector != "null")
                        {

                            var actionselectorid = $"document.getElementById('{actionselector}')";
                            await _webView.ClickAsyncNative(actionselectorid, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                        }
                    }
                }
                catch { }

                await Task.Delay(1000, cancellationToken);



                try
                {
                    // Only own shipping gets a typed cost. For example, 395 cents is entered as
                    // "3,95" in the othersPrice field.
                    if (Transport.Equals(Transport.OwnShipping))
                    {
                        string euros = ConvertCentsToEuros(ShippingCost);

                        if (!euros.Equals("0"))
                        {
                            await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "othersPrice"), euros, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                        }
                    }
                }
                catch { }


                await Task.Delay(1000, cancellationToken);

            }
            catch (Exception)
            {
                // The exception itself is neither logged nor rethrown, so FillAsync goes on with
                // the phone number.
                _log.Fatal("DeliveryOption error");
            }
            await Task.Delay(2000, cancellationToken).Log();
            return true;
        }

        /// <summary>
        /// Returns true early when the category has no condition select. Otherwise GetBestOption
        /// from the helper script picks an option from a list of preferred labels; for Used it
        /// tries Gebruikt, Gedragen and Gelezen. The value it returns is then selected. An "error"
        /// answer or any exception goes to HandleError, which throws.
        /// </summary>
        private async Task<bool> SetCondition(Condition templateCondition, CancellationToken cancellationToken)
        {
            _log.Trace($"Setting condition: {templateCondition}");
            try
            {
                string conditionSelectorJs = "document.querySelector(\"[name = 'singleSelectAttribute[condition]']\")";
                if (!await _webView.ElementExistsAsyncNative(conditionSelectorJs, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut))))
                {
                    _log.Trace("Condition selector not available on this category");
                    return true;
                }

                var helper = _webView.GetJavascript(Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(helper, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                var search = "";
                switch (templateCondition)
                {
                    case Condition.AlmostNew:
                        search = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Zo goed als nieuw','Gereviseerd'])";
                        _log.Trace("Looking for condition: As good as new / Refurbished");
                        break;
                    case Condition.New:
                        search = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Nieuw'])";
                        _log.Trace("Looking for condition: New");
                        break;
                    // Undefined uses the same preference list as New.
                    case Condition.Undefined:
                        search = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Nieuw'])";
                        _log.Trace("Looking for condition: Undefined (defaulting to New)");
                        break;
                    case Condition.Used:
                        search = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Gebruikt','Gedragen','Gelezen'])";
                        _log.Trace("Looking for condition: Used / Worn / Read");
                        break;
                }

                var conditionResult = await _webView.ExecuteJavascriptWithResult(search, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                if (!conditionResult.Equals("error"))
                {
                    _log.Debug("Setting condition to: " + conditionResult);
                    // The option text returned by GetBestOption is selected on the same select
                    // element that was checked for existence above.
                    await _webView.SetSelectBoxAsyncNative(conditionSelectorJs, conditionResult, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                }
                else
                {
                    _log.Error("Could not find matching condition option");
                    HandleError("Error SetCondition:");
                }
            }
            catch (Exception ex)
            {
                HandleError("Error SetCondition:" + ex.Message);
            }

            return true;
        }

        /// <summary>
        /// The price is normalised to Dutch form first, for example "12.50" to "12,50", so the zero
        /// test against "0,00" works however the input wrote zero. GetDropdownSelector returns an
        /// attribute text that ParseAttribute turns into a selector. GetBestOptionByString picks
        /// the option, and OptionAlreadySelected stops a dropdown that is already set from being
        /// selected again.
        /// </summary>
        private async Task SetPrice(string price, PriceOption templatePriceOption, CancellationToken cancellationToken)
        {
            price = NormalizePrice(price);
            _log.Trace($"Setting price: {price} with option: {templatePriceOption}");

            try
            {

                var helper = _webView.GetJavascript(Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(helper, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                string toggleLabel = "setSwitchByLabelText('Direct Kopen voor de vraagprijs',false)";
                // This turns a switch off by its label text; DisableDirectBuy, earlier in
                // FillAsync, works by element id.
                await _webView.ExecuteJavascriptWithResult(toggleLabel, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                // This starting value is also the one kept for Undefined, because the switch below
                // leaves search unchanged in that case.
                var search = "['zie omschrijving']";
                var prijsinfo = "GetDropdownSelector(['vraagprijs','bieden','Gratis']);";
                var sel = await _webView.ExecuteJavascriptWithResult(prijsinfo, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                string getBestOption = String.Empty;
                string bestOption;
                string getOptionAlreadySelected = String.Empty;
                string optionAlreadySelected;

                switch (templatePriceOption)
                {
                    case PriceOption.Bidding:
                        search = "['bieden']";

                        // Bidding with a zero price selects the bid type. With any other price the
                        // asking-price type is chosen, and bidding is switched on after the price
                        // is typed. A price NormalizePrice could not read comes back as "", which
                        // is not "0,00", so it takes the asking-price branch too.
                        if (price.Equals("0,00"))
                        {
                            _log.Trace("Price option: Bidding (price is 0)");
                        }
                        else
                        {
                            search = "['vraagprijs']";

                            _log.Trace("Price option: Fixed price (bid with non-zero price)");
                        }
                        break;
                    case PriceOption.BidFrom:
                        search = "['vraagprijs']";

                        _log.Trace("Price option: Bid from");
                        break;
                    case PriceOption.FixedPrice:
                        search = "['vraagprijs']";

                        _log.Trace("Price option: Fixed price");
                        break;
                    case PriceOption.SeeDescription:
                        search = "['zie omschrijving']";

                        _log.Trace("Price option: See description");
                        break;
                    case PriceOption.Undefined:
                        _log.Trace("Price option: Undefined");
                        break;
                }

                // sel is placed inside a double-quoted JS string, so the attribute text it holds
                // has to use single quotes, as in name='...'.
                getBestOption = "GetBestOptionByString(\"" + sel + "\"," + search + ");";

                bestOption = await _webView.ExecuteJavascriptWithResult(getBestOption, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                _log.Trace("Best price option found: " + bestOption);

                getOptionAlreadySelected = "OptionAlreadySelected(\"" + sel + "\"," + search + ");";
                optionAlreadySelected = await _webView.ExecuteJavascriptWithResult(getOptionAlreadySelected, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                _log.Trace("Option already selected: " + optionAlreadySelected);


                if (!bestOption.Equals("error"))
                {
                    if (optionAlreadySelected.Equals("True"))
                        _log.Trace("Price option already correctly set, skipping");
                    else
                    {
                        (var key, var value) = ParseAttribute(sel);
                        //nu kan de eerder gemaakte prijsinfostring worden ingevuld
                        var priceSelector = _webView.CreateSelectorNative("select", key, value);
                        await _webView.SetSelectBoxAsyncNative(priceSelector, bestOption, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                    }

                    switch (templatePriceOption)
                    {
                        case PriceOption.Undefined:
                            break;
                        case PriceOption.SeeDescription:
                            break;
                        case PriceOption.Bidding:
                            if (!price.Equals("0,00"))
                            {
                                // The price is typed into the input named price.value, then the
                                // 'Bieden toestaan' switch is turned on with a two-second limit.
                                await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                                await _webView.ExecuteJavascriptWithResult("setSwitchByLabelText('Bieden toestaan',true)", cancellationToken.CreateChild(TimeSpan.FromSeconds(2)));

                            }
                            break;
                        // The same price goes first into the asking price and then, after bidding
                        // is switched on, into the minimum bid field. Half-second pauses separate
                        // the three actions.
                        case PriceOption.BidFrom:
                            {
                                await Task.Delay(500, cancellationToken).Log();

                                await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                                await Task.Delay(500, cancellationToken).Log();

                                await _webView.ExecuteJavascriptWithResult("setSwitchByLabelText('Bieden toestaan',true)", cancellationToken.CreateChild(TimeSpan.FromSeconds(2)));

                                await Task.Delay(500, cancellationToken).Log();

                                //bod vanaf
                                await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.minimumBidPrice"), price, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                            }
                            break;
                        case PriceOption.FixedPrice:
                            await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                            await _webView.ExecuteJavascriptWithResult("setSwitchByLabelText('Bieden toestaan',false)", cancellationToken.CreateChild(TimeSpan.FromSeconds(2)));
                            break;
                        default:
                            break;

                    }
                }
                else
                {
                    // This throw lands in the catch below, so the exception that leaves SetPrice
                    // carries the generic "Kan prijs niet invullen" message.
                    HandleError("Kan prijstype niet invullen");


                }
            }
            catch (Exception ex)
            {
                System.Console.WriteLine(ex);
                HandleError("Kan prijs niet invullen");
            }
        }

        /// <summary>
        /// Types FixTitle's version of the title, so the form gets square brackets and at most 60
        /// characters. A failure is logged and passed on through HandleError, which throws.
        /// </summary>
        private async Task SetTitle(string title, CancellationToken cancellationToken)
        {
            _log.Trace("Setting title: " + title);
            try
            {
                title = FixTitle(title);
                _log.Trace("Fixed title: " + title);

                // The title input is found by its id title_nl-NL.
                var titleSelector = _webView.CreateSelectorNative("INPUT", "id", "title_nl-NL");
                await _webView.SetTextBoxAsyncNative(titleSelector, title, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                _log.Debug("Title set successfully: " + title);
            }
            catch (Exception ex)
            {
                _log.Error("Failed to set title: " + ex.Message, ex);
                System.Console.WriteLine(ex);
                HandleError("Title kon niet ingevuld worden");
            }
        }

        private async Task SetPhone(CancellationToken cancellationToken)
        {
            // When SkipNAW_phoneNumber is set the step is skipped. Otherwise the number comes from
            // a new Naw instance and is typed only when it has more than 8 characters, so a
            // 10-digit number is entered and an 8-digit one is not. A null phone throws at the
            // length test, and like every failure here it is only logged, so filling goes on.
            if (SkipNAW_phoneNumber)
            {
                _log.Trace("Skipping phone number (SkipNAW_phoneNumber is true)");
                return;
            }

            try
            {
                var naw = new Naw();
                _log.Trace($"NAW phone number length: {naw.Phone?.Length ?? 0}");

                if (naw.Phone.Length > 8)
                {
                    // Only the first three characters reach the log.
                    _log.Debug("Setting phone number: " + naw.Phone.Substring(0, 3) + "***");
                    var phoneSelector = _webView.CreateSelectorNative("INPUT", "name", "contactInformation.phoneNumber");
                    await _webView.SetTextBoxAsyncNative(phoneSelector, naw.Phone, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                }
                else
                {
                    _log.Trace("Phone number too short, skipping");
                }
            }
            catch (Exception ex)
            {
                _log.Warn("Failed to set phone number: " + ex.Message);
                System.Console.WriteLine(ex);
            }
        }

        private async Task SetDescription(string description, string footer, CancellationToken cancellationToken)
        {
            _log.Trace("Setting description and footer");
            try
            {
                // The text from GetAdText loses its CR and LF characters and every \x95 character.
                // "<P>" becomes "<BR>"; the match is case-sensitive, so "<p>" is kept.
                // TryRemoveMailAddresses, TryRemoveWebAddresses and Resolve are then applied in
                // that order.
                var text = Regex.Replace(_webView.GetAdText(description, footer), @"\r|\n", "", RegexOptions.Singleline);
                text = Regex.Replace(text, @"\x95", "", RegexOptions.Singleline);

                text = text.Replace("<P>", "<BR>");
                text = text.TryRemoveMailAddresses();
                text = text.TryRemoveWebAddresses();
                text = text.Resolve();

                _log.Trace($"Setting description text (length: {text?.Length ?? 0} characters)");

                // Base64-encode the HTML on the C# side so the JS side doesn't have to
                // fight escaping.
                var base64 = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(text ?? string.Empty));

                var helper = _webView.GetJavascript(Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(helper, cancellationToken);

                // Base64 uses only letters, digits, '+', '/' and '=', so it can sit inside the
                // single-quoted literal without escaping. For example, "é" is sent as "w6k=", the
                // Base64 of its UTF-8 bytes.
                await _webView.ExecuteJavascriptWithResult(@"SetTextInLexical('" + base64 + "');", cancellationToken);

                var textcountresult = await _webView.ExecuteJavascriptWithResult(@"GetLengthFromLexical();", cancellationToken);
                // A length of "0" is only logged; the description step does not fail on it.
                if (textcountresult == "0")
                {
                    _log.Error("Text length cannot be read");
                }

                // TickleLexical runs whether or not the length check passed.
                await _webView.ExecuteJavascriptWithResult(@"TickleLexical();", cancellationToken);
            }
            catch (Exception ex)
            {
                _log.Error("Failed to set description: " + ex.Message, ex);
                HandleError("Error SetDescription : " + ex.Message);
            }
        }

        /// <summary>
        /// Uploads the images in list order. The slot number passed to the helper is the count of
        /// pictures already placed. An image is retried only when its first attempt throws. A false
        /// result from either attempt stops the loop, and an exception on the retry leaves the
        /// method. With five images where the third returns false, two are placed and the log reads
        /// 2 out of 5.
        /// </summary>
        private async Task PlacePictures(List<string> images, CancellationToken cancellationToken)
        {
            if (Get_freeKey())
            {
                _log.Trace("Skipping picture placement (free key detected)");
                return;
            }

            _log.Debug($"Starting to place {images?.Count ?? 0} pictures");
            // The helper is built once with the view and the token, and reused for every image.
            Core.NavigationAsync.Marktplaats.Helpers mpHelper = new Core.NavigationAsync.Marktplaats.Helpers(_webView, cancellationToken);
            var imageNr = 0;

            foreach (var image in images)
            {
                // Checked for each image, so a cancel stops between uploads instead of after the
                // whole list.
                cancellationToken.ThrowIfCancellationRequested();
                _log.Trace($"Placing image {imageNr + 1}/{images.Count}");

                try
                {
                    // Each upload has its own 60-second child token and is wrapped in
                    // ConvertException with "Upload image timeout".
                    if (!await mpHelper.UploadImage(imageNr, image, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(imageTimeOut))).ConvertException("Upload image timeout"))
                    {
                        _log.Warn($"Failed to upload image {imageNr + 1}, stopping image upload");
                        break;
                    }
                    _log.Trace($"Image {imageNr + 1} uploaded successfully");
                }
                catch (Exception ex)
                {
                    _log.Warn($"First attempt failed for image {imageNr + 1}, retrying: {ex.Message}");
                    if (!await mpHelper.UploadImage(imageNr, image, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(imageTimeOut))).ConvertException("Upload image timeout"))
                    {
                        _log.Error($"Retry failed for image {imageNr + 1}, stopping image upload");
                        break;
                    }
                    _log.Trace($"Image {imageNr + 1} uploaded successfully on retry");
                }

                imageNr++;
                // Two seconds between uploads; the image that breaks the loop gets no pause.
                await Task.Delay(2 * 1000, cancellationToken);

            }

            _log.Debug($"Finished placing {imageNr} out of {images?.Count ?? 0} pictures");
        }

        /// <summary>
        /// Loads the category URL and checks that the category info element exists. The script ends
        /// with an if statement, and its completion value, 'found' or 'notfound', is the answer.
        /// Every failure, including the not-found case and a null category, is rethrown as
        /// AdVerificationException("category error : "), so callers only see that message. Returns
        /// false once the form page is ready.
        /// </summary>
        private async Task<bool> NavigateCategory(PluginCategory category, CancellationToken cancellationToken)
        {
            _log.Debug("Navigating to category: " + (category?.Name ?? "Unknown") + " - URL: " + (category?.Url ?? "No URL"));

            try
            {
                // The stored category URL is used unchanged, with a 20-second limit.
                await _webView.NavigateAsync(category.Url, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
                await Task.Delay(1000, cancellationToken);

                var result = await _webView.ExecuteJavascriptWithResult(
                    @"var c=document.querySelector('.Category-module-categoryInfo');if(c){'found';}else{'notfound';}",
                    false,
                    cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));

                if (result == "notfound")
                {
                    _log.Error("Category not found: " + category?.Name);
                    throw new AdVerificationException("category niet gevonden");
                }
            }
            catch (Exception ex)
            {
                _log.Error("Category navigation error: " + ex.Message);
                throw new AdVerificationException("category error : ");
            }

            return false;
        }

        /// <summary>
        /// Each feature is first tried as a text box found by its label name through getTextboxId.
        /// If one exists, its value is typed and the feature counts as done even when typing fails.
        /// Otherwise SetFeature runs, and selectModalOption is awaited as a promise with 15
        /// seconds. Failures are logged per feature and the loop goes on; the method returns true.
        /// </summary>
        private async Task<bool> ExecuteFeatureScript(GroupContents content, CancellationToken cancellationToken)
        {

            _log.Trace($"Executing feature scripts for {content.Template.Features?.Count ?? 0} features");


            // Four seconds applies to loading both scripts and to each text box lookup and fill.
            var timeoutTime = 4 * 1000;

            var helper = _webView.GetJavascript(Resources.Helper, "helper");
            await _webView.ExecuteJavascriptWithResult(helper, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(timeoutTime)));

            var js = _webView.GetJavascript(Resources.tools, "tools");
            await _webView.ExecuteJavascriptWithResult(js, false, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(timeoutTime)));


            foreach (var feature in content.Template.Features)
            {
                _log.Trace($"Setting feature: {feature.Name} = {feature.Value}");

                var textboxId = await _webView.ExecuteJavascriptWithResult("getTextboxId(" + ToJsString(feature.Name) + ");", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(timeoutTime)));
                if (!String.IsNullOrWhiteSpace(textboxId) && textboxId != "null")
                {
                    // The id read from the page also goes through ToJsString, so an id containing
                    // a quote stays a single argument.
                    var textboxSelector = $"document.getElementById({ToJsString(textboxId)})";
                    try
                    {
                        await _webView.SetTextBoxAsyncNative(textboxSelector, feature.Value, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(timeoutTime)));
                        continue;
                    }
                    catch
                    {
                        _log.Trace("Setting TEXTBOX feature: " + feature.Name + " = " + feature.Value + " FAILED ");
                        continue;
                    }

                }

                try
                {
                    // SetFeature uses the parent token without a limit of its own, while the modal
                    // step below gets 15 seconds.
                    await _webView.ExecuteJavascriptWithResult("SetFeature(" + ToJsString(feature.Name) + "," + ToJsString(feature.Value) + ")", true, cancellationToken);

                    await _webView.EvaluateScriptAsPromiseAsync("selectModalOption(" + ToJsString(feature.Name) + "," + ToJsString(feature.Value) + ")", cancellationToken.CreateChild(TimeSpan.FromSeconds(15)));
                    _log.Trace("Modal option selected: " + feature.Name + " = " + feature.Value);
                }
                catch (Exception ex)
                {
                    _log.Warn("SelectModalOption failed for " + feature.Name + ": " + ex.Message);
                }
            }

            _log.Debug("All feature scripts executed successfully");
            return true;
        }

        /// <summary>
        /// Picks the ad package, then either submits the form or, in manual mode, waits for the
        /// user. It stores the resulting page URL and the time in content, and DeleteAsync uses
        /// that URL later. It throws when a paid package is needed but not allowed, when validation
        /// messages appear, after any paid placement, and when no URL can be read.
        /// </summary>
        public async Task<bool> ConfirmAdAsync(GroupContents content, bool manualClick, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            var paidAd = false;
            var errorcode = "";

            _log.Info($"Starting ad confirmation - Manual click: {manualClick}");

            _log.Debug("Selecting free package");
            _log.Debug("selecteer gratis pakket");

            const string freeAdNew  = "document.querySelector('#bundle-FREE')";
            const string freeAdOld  = "document.querySelector('#feature-FREE')";

            try
            {
                // The old free id is only probed when the new one is absent, and each probe has
                // five seconds. With neither free option, the basic option is clicked, new id
                // first, and the ad counts as paid.
                bool hasNewFree  = await _webView.ElementExistsAsyncNative(freeAdNew, cancellationToken.CreateChild(milliseconds: 5000));
                bool hasOldFree  = !hasNewFree && await _webView.ElementExistsAsyncNative(freeAdOld, cancellationToken.CreateChild(milliseconds: 5000));
                string freeAdSel = hasNewFree ? freeAdNew : freeAdOld;

                if (hasNewFree || hasOldFree)
                {
                    errorcode = "free";
                    _log.Debug("Clicking on free ad option (" + (hasNewFree ? "bundle-FREE" : "feature-FREE") + ")");

                    await _webView.ClickAsyncNative(freeAdSel, cancellationToken.CreateChild(milliseconds: 5000));
                }
                else
                {
                    errorcode = "paid";
                    _log.Debug("Free option not available, selecting basic paid option");

                    const string paidAdNew = "document.querySelector('#bundle-BASIC')";
                    const string paidAdOld = "document.querySelector('#feature-BASIC')";

                    if (await _webView.ElementExistsAsyncNative(paidAdNew, cancellationToken.CreateChild(milliseconds: 5000)))
                    {
                        await _webView.ClickAsyncNative(paidAdNew, cancellationToken.CreateChild(milliseconds: 5000));
                    }
                    else
                    {
                        await _webView.ClickAsyncNative(paidAdOld, cancellationToken.CreateChild(milliseconds: 5000));
                    }
                    paidAd = true;
                }


            }
            catch (Exception ex)
            {
                _log.Error($"Failed to select ad package - Error code: {errorcode}, Message: {ex.Message}", ex);

                System.Console.WriteLine(errorcode);
                // HandleError throws, so a failure to pick a package ends the method here.
                HandleError("Kan plaats button niet in drukken");
            }

            await Task.Delay(1000, cancellationToken);
            _log.Debug("Clicking confirm button");

            if (!manualClick)
            {
                if (paidAd)
                {
                    _log.Info("Paid ad detected");
                    // A paid ad without AlwaysPlacePaid on the template stops before the submit
                    // button is clicked.
                    if (!content.Template.AlwaysPlacePaid)
                    {
                        _log.Warn("Paid ad placement not enabled in template");
                        throw new AdVerificationException("Vink 'plaats betaalde advertentie' aan in het advertentie editscherm");
                    }
                    _log.Debug("Template allows paid ad placement");
                }

                _log.Trace("Scrolling to place ad button");

                // The submit button is scrolled into view and clicked by its data-testid.
                await _webView.ScrollIntoFocusAsyncNative("document.querySelector('[data-testid=\"place-listing-submit-button\"]')", cancellationToken);
                await _webView.ClickAsyncNative("document.querySelector('[data-testid=\"place-listing-submit-button\"]')", cancellationToken);

                // The wait for the next page starts before Verify runs and is awaited after it, so
                // a page load that finishes during Verify is not missed.
                var newPage = _webView.WaitForFinishAsync(cancellationToken);

                try
                {
                    _log.Debug("Verifying ad placement");
                    await Verify(cancellationToken);
                }
                catch (AdVerificationException ex1)
                {
                    _log.Error($"Ad verification failed: {ex1.Message}");
                    throw;
                }
                catch (Exception ex)
                {
                    _log.Trace($"Non-critical verification exception: {ex.Message}");
                }

                await newPage;

                if (paidAd)
                {
                    _log.Info("Paid ad placed - check shopping cart in Marktplaats account");
                    // The paid ad has been submitted by now. The exception tells the user to
                    // finish it in the site's basket, and LastPlacedUrl is not updated.
                    throw new AdVerificationException("Betaalde ad, kijk in je winkelmandje in je marktplaats acount");
                }
            }
            else
            {
                _log.Debug("Manual click mode - scrolling to place ad button");
                // Manual mode scrolls to a different button, #syi-place-ad-button, and only waits
                // for the next page; the user makes the click. The paid checks and Verify are
                // skipped on this path.
                await _webView.ScrollIntoFocusAsyncNative("document.querySelector(\"#syi-place-ad-button\")", cancellationToken);
                await _webView.WaitForFinishAsync(cancellationToken);
            }

            try
            {
                var timeout = 10 * 1000;

                if (manualClick)
                {
                    timeout = 60 * 1000;
                    _log.Debug("Extended timeout for manual click mode");
                }

                _log.Debug("Retrieving ad URL");
                // The page URL after submission is stored, and DeleteAsync later takes the ad id
                // from it. Manual mode gets 60 seconds here instead of 10.
                content.LastPlacedUrl = await _webView.ExecuteJavascriptWithResult("document.URL", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(timeout)));
                content.LastPlaced = DateTime.Now;

                // Blank text counts as a failure, because later deletion by id needs this URL.
                if (String.IsNullOrWhiteSpace(content.LastPlacedUrl))
                {
                    _log.Error("Could not retrieve ad URL - possible duplicate placement");
                    throw new Exception("Kon geen ad id vinden. Dubbelplaatsing mogelijk!");
                }

                _log.Info($"Ad placed successfully - URL: {content.LastPlacedUrl}");
            }
            catch (Exception ex)
            {
                _log.Fatal($"Could not retrieve ad id: {ex.Message}", ex);
                // LastPlaced is set even on failure, so the time of the attempt is kept while the
                // exception goes on to the caller.
                content.LastPlaced = DateTime.Now;
                throw;
            }
            return true;


        }

        /// <summary>
        /// Waits one second, then measures the joined text of all validation messages; "0" means
        /// there are none. The number is a text length, not a message count. Otherwise the messages
        /// joined with '|' become the AdVerificationException message, for example "Titel is
        /// verplicht|Prijs ontbreekt".
        /// </summary>
        private async Task<bool> Verify(CancellationToken cancellationToken)
        {
            _log.Trace("Verifying ad placement for errors");
            await Task.Delay(1000, cancellationToken);

            var result = await _webView.ExecuteJavascriptWithResult(@"Array.prototype.map.call(document.querySelectorAll(""span.invalid-message[data-sem='validationError']""),function(el){return el.innerHTML;}).join(""|"").length", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
            _log.Trace("Validation error count: " + result);

            if (result.Equals("0"))
            {
                _log.Debug("Ad verification successful - no errors found");
                return true;
            }

            var message = await _webView.ExecuteJavascriptWithResult(@"Array.prototype.map.call(document.querySelectorAll(""span.invalid-message[data-sem='validationError']""),function(el){return el.innerHTML;}).join(""|"")", true, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)));
            _log.Error("Ad verification failed with errors: " + message);
            throw new AdVerificationException(message);
        }

        /// <summary>
        /// Guess mode goes straight to the title route. Otherwise three routes are tried in order:
        /// the id from LastPlacedUrl on the seller page, a search on the SKU, and finally the
        /// template title on the sell overview.
        /// </summary>
        public async Task<DeleteResult> DeleteAsync(GroupContents content, bool guessMode, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            _log.Info($"Starting delete operation - Guess mode: {guessMode}, Title: {content.Template.Title}");

            if (guessMode)
            {
                _log.Debug("Using title-based deletion");
                return await DeleteByTitleAsync(content.Template.Title, "", cancellationToken);
            }



            var id = string.Empty;

            if (!String.IsNullOrEmpty(content.LastPlacedUrl))
            {
                // The id is the run of at least six digits after an 'm', so ".../m1234567890-lamp"
                // gives "1234567890". Without such a match, all digits in the URL are joined, so
                // "/a12/b34" gives "1234".
                var match = Regex.Match(content.LastPlacedUrl, @"m(\d{6,})");
                id = match.Success ? match.Groups[1].Value : Regex.Replace(content.LastPlacedUrl, @"[^\d]", "");
                _log.Debug($"Extracted ad ID from URL: {id} (url: {content.LastPlacedUrl})");
            }
            else
            {
                _log.Warn("Geen LastPlacedUrl opgeslagen - kan niet op id verwijderen, val terug op titel");
            }

            cancellationToken.ThrowIfCancellationRequested();
            // ConfirmNoDealScript runs on the seller view page that AdExistsAsync left open. An
            // answer other than "true" returns VerifyError without trying the other routes.
            if (!String.IsNullOrEmpty(id) && await AdExistsAsync(id, cancellationToken))
            {
                var deleteresult = await _webView.ExecuteJavascriptWithResult(ConfirmNoDealScript, true, cancellationToken);
                if (deleteresult.Trim().ToLower() != "true")
                {
                    _log.Warn("Bevestigknop voor verwijderen niet gevonden");
                    return DeleteResult.VerifyError;
                }

                _log.Debug("Waiting for new page");
                await _webView.WaitForFinishAsync(cancellationToken);
                _log.Debug("Waiting done");
                return DeleteResult.Deleted;
            }

            // SKU-fallback: zoek de advertentie via de SKU als verwijderen op id niet lukt
            if (content.Template.SKU != null && content.Template.SKU.Length > 4 && content.Template.Description.Contains(content.Template.SKU))
            {
                // This route needs a SKU longer than four characters that also appears in the
                // description. The site search runs on the quoted SKU in titles and descriptions,
                // and the first result's link is followed.
                var url = $"https://www.marktplaats.nl/z.html?query=\"{HttpUtility.UrlEncode(content.Template.SKU)}\"&searchOnTitleAndDescription=true";
                await _webView.NavigateAsync(url, cancellationToken);

                // The first result link's href is read; an empty or "undefined" answer means there
                // is no usable result.
                url = await _webView.ExecuteJavascriptWithResult($"document.querySelector('.listing-title-description .heading a').href", false, cancellationToken);

                if (!String.IsNullOrEmpty(url) && !url.Equals("undefined"))
                {
                    await _webView.NavigateAsync(url, cancellationToken);

                    var sellerEditEnabled = 0;

                    // Counts the edit controls on the opened ad. At least one means the ad is
                    // treated as the logged-in seller's own; an unreadable count stays 0.
                    int.TryParse(await _webView.ExecuteJavascriptWithResult($"document.querySelectorAll('[data-action=edit]').length", true, cancellationToken), out sellerEditEnabled);
                    if (sellerEditEnabled > 0)
                    {

                        // The id is the digits of the last breadcrumb item and the title is read
                        // from #title. Both go to DeleteByTitleAsync, which then requires that id
                        // among the listed rows.
                        id = await _webView.ExecuteJavascriptWithResult(@"document.querySelector('li .mp-Nav-breadcrumb-item, .crumb:last-child').innerHTML", true, cancellationToken);
                        id = Regex.Replace(id, @"[^\d]", "");
                        var js = $@"var ell=document.querySelector('#title'); if(ell) {{ ell.textContent; }} else {{''; }}";
                        var result = await _webView.ExecuteJavascriptWithResult(js, true, cancellationToken);

                        return await DeleteByTitleAsync(result, id, cancellationToken);
                    }
                }
                else
                {
                    _log.Debug("SKU-zoekactie leverde geen advertentie op");
                }
            }

            // Reached when there is no id, when the ad does not exist, when the SKU route did not
            // apply or found nothing, or when the opened ad has no edit controls.
            _log.Warn("Id-route leverde niets op (id: '" + id + "'); val terug op verwijderen via titel: " + content.Template.Title);

            return await DeleteByTitleAsync(content.Template.Title, "", cancellationToken);
        }

        /// <summary>
        /// Opens the sell overview, filters it by title, ticks rows and deletes them. Without a
        /// required id, rows are picked by title. With an id, only the row carrying that id is
        /// ticked, and NotFound is returned when no such row is listed. A 90-second child token
        /// covers the search, selection and delete steps; the navigation itself has 20 seconds.
        /// </summary>
        private async Task<DeleteResult> DeleteByTitleAsync(string title, string thisIdMustExist, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            var deleteToken = cancellationToken.CreateChild(TimeSpan.FromSeconds(90));

            _log.Info($"Starting delete by title - Title: {title}, Required ID: {thisIdMustExist}");

            await StartCookieAutoKiller(cancellationToken);


            var url = Protocol + Domain + "/my-account/sell/index.html";
            _log.Debug("Navigating to account page: " + url);
            await _webView.NavigateAsync(url, cancellationToken.CreateChild(TimeSpan.FromMilliseconds(normalTimeOut)), "my-account/sell");

            deleteToken.ThrowIfCancellationRequested();

            _log.Debug("Searching for ads with title: " + title);
            await SearchResultsAsync(title, deleteToken);

            deleteToken.ThrowIfCancellationRequested();

            if (thisIdMustExist == "")
            {
                _log.Debug("No specific ID required, selecting first matching result");
                if (!await SelectAdInSearchByTitle(title, deleteToken))
                {
                    _log.Warn("Ad not found with title: " + title);
                    return DeleteResult.NotFound;
                }
                deleteToken.ThrowIfCancellationRequested();
            }
            else
            {
                _log.Debug("Looking for specific ID: " + thisIdMustExist);
                // The id is checked before any click, so a missing row gives NotFound instead of a
                // wait inside SelectAdInSearchById.
                if (await SearchResultExists(thisIdMustExist, deleteToken))
                {
                    deleteToken.ThrowIfCancellationRequested();
                    _log.Debug("ID " + thisIdMustExist + " found, selecting it");
                    // Only the first run of digits is used, so "m123" gives "123".
                    if (!await SelectAdInSearchById(Regex.Match(thisIdMustExist, @"\d+").ToString(), deleteToken))
                    {
                        _log.Error("Failed to select ad with ID: " + thisIdMustExist);
                        return DeleteResult.VerifyError;
                    }
                    deleteToken.ThrowIfCancellationRequested();
                }
                else
                {
                    return DeleteResult.NotFound;
                }
            }

            deleteToken.ThrowIfCancellationRequested();
            // Deleted only when DeleteFromSearchAsync reports success; otherwise VerifyError.
            if (await DeleteFromSearchAsync(deleteToken))
            {
                return DeleteResult.Deleted;
            }

            return DeleteResult.VerifyError;
        }

        /// <summary>
        /// Returns false at once when the delete button is missing or disabled. After clicking it,
        /// WaitTask gets ten seconds, and the callback reports success in one of two ways. Either
        /// the overview shows the empty-list text, or a confirm button was clicked, no ticked rows
        /// remain after 1.5 seconds, and no dialog is open.
        /// </summary>
        public async Task<bool> DeleteFromSearchAsync(CancellationToken cancellationToken)
        {
            var result = await _webView.ExecuteJavascriptWithResult(
                "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); " +
                "btn ? (!btn.disabled).toString() : 'false';",
                true, cancellationToken);

            // Lower-cased before the comparison, so "True" and "true" both count as enabled.
            if (result.Trim().ToLower() == "true")
            {
                await _webView.ExecuteJavascriptWithResult(
                    "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); if(btn) btn.click();",
                    true, cancellationToken);

                return await Core.TimeOut.WaitTask(TimeSpan.FromSeconds(10), cancellationToken, async (timeleft) =>
                {
                    // Eerst kijken of het overzicht al leeg is; anders de
                    // bevestigdialoog wegklikken. Verschijnt er geen dialoog dan
                    // geeft het script false terug en proberen we het opnieuw.
                    var emptyListScript = "var ell = document.querySelector(\".zero-results-filter\"); if(ell) ell.textContent.trim(); else '';";
                    string emptyListText = await _webView.ExecuteJavascriptWithResult(emptyListScript, cancellationToken);

                    // The check is case-sensitive and looks for "geen advertenties" anywhere in
                    // the text.
                    if (emptyListText != null && emptyListText.Contains("geen advertenties"))
                    {
                        return true;
                    }

                    var handled = (await _webView.ExecuteJavascriptWithResult(ConfirmNoDealScript, true, cancellationToken))
                        .Trim().ToLower();
                    if (handled != "true")
                    {
                        // Nog geen dialog zichtbaar (of er waren wel knoppen maar geen
                        // bekende tekst): volgende poging in dezelfde lus.
                        return false;
                    }
                    _log.Debug("Confirm dialog bevestigd, wachten tot deze sluit");
                    // Daarna controleren we of er nog aangevinkte rijen staan en of de
                    // dialoog echt gesloten is.
                    await Task.Delay(1500, cancellationToken);
                    // Any count other than "0" means rows are still ticked; an answer of "2", for
                    // example, gives a warning and a false round.
                    var remaining = await _webView.ExecuteJavascriptWithResult(SelectedRowsRemainingScript, true, cancellationToken);
                    if (remaining.Trim() != "0")
                    {
                        _log.Warn($"Dialog bevestigd maar er staan nog {remaining} aangevinkte advertenties - opnieuw proberen");
                        return false;
                    }
                    var gesloten = (await _webView.ExecuteJavascriptWithResult(
                        "(!document.querySelector('[role=\"dialog\"]')).toString();",
                        true, cancellationToken)).Trim().ToLower();
                    // Any element with role dialog still in the page makes this round false.
                    return gesloten == "true";
                }).Log();
            }
            return false;
        }

        /// <summary>
        /// The script ticks every row whose normalised title matches, not only the first, and
        /// answers 'true' if any matched. It also defines DeleteButtonActivated in the page, and
        /// the second call needs that definition, so both calls must run on the same page with no
        /// navigation between them. Returns true only when a match was found and the delete button
        /// is enabled.
        /// </summary>
        public async Task<bool> SelectAdInSearchByTitle(string title, CancellationToken token)
        {
            // A two-second pause before the rows are read, on top of the 800 ms wait at the end of
            // SearchResultsAsync.
            await Task.Delay(2000, token);

            // De zoektitel wordt genormaliseerd zodat we overeenkomen met een titel op de pagina.
            title = TitleToFind(title);

            _log.Debug("Zoeken op genormaliseerde titel: " + title);
            // Worked example: a stored title "Lamp (rood)" was placed as "Lamp [rood]", and
            // NormalizeTitle turns both into "LAMP (ROOD)". A 21-character page title that starts
            // the searched title matches it. A 14-character page title matches only when it is
            // exactly equal.
            var script = @"

// Marktplaats is overgestapt op het 'hz-' design system met CSS-modules.
// We proberen eerst de nieuwe selectors en vallen terug op de oude,
// zodat een gefaseerde uitrol beide kanten op blijft werken.
function FindTitleElement(row){
	// nieuwe smaak
	var el = row.querySelector('.AdDescription-module-descriptionTitle a');
	if(el) return el;
	// oude smaak
	return row.querySelector('.description-title a.title span');
}

function FindCheckBox(row){
	// nieuwe smaak
	var cb = row.querySelector('input.hz-SelectionInput-Input');
	if(cb) return cb;
	// oude smaak
	return row.querySelector('input.verkopen-select');
}

function FindDeleteButton(){
	// nieuwe smaak
	var btn = document.querySelector('button[data-testid=""delete-ads-button""]');
	if(btn) return btn;
	// oude smaak
	return document.querySelector('#verkopen-delete');
}

// Titels vergelijkbaar maken. Verschillen die niets met de identiteit van de
// advertentie te maken hebben halen we eruit:
//  - NBSP en andere witruimte -> een enkele gewone spatie
//  - ronde en vierkante haakjes gelijktrekken (FixTitle zet bij plaatsen ( ) om naar [ ])
//  - typografische quotes gelijktrekken met rechte quotes
//  - hoofdletters negeren
function NormalizeTitle(s){
	if(!s) return '';
	return s
		.replace(/\u00A0/g, ' ')
		// Advertenties die met een oudere Lorvimex-versie zijn geplaatst hebben de
		// JS-escapes LETTERLIJK in de titel staan: FixTitle zette een quote om naar
		// backslash-quote en dat belandde zo in het titelveld. Die backslash hoort
		// niet bij de titel, dus die halen we weg - anders vinden we die ads nooit.
		.replace(/\\([""'])/g, '$1')
		.replace(/[‘’‚‛′]/g, ""'"")
		.replace(/[“”„‟″]/g, '""')
		.replace(/[\[\(]/g, '(')
		.replace(/[\]\)]/g, ')')
		.replace(/\s+/g, ' ')
		.trim()
		.toUpperCase();
}

// De gezochte titel kan afgekapt zijn: het titelveld van de site staat maar een
// beperkt aantal tekens toe, en FixTitle kapt bij plaatsen af op 60. De titel op
// de pagina is dan een PREFIX van de volledige titel die we zoeken.
//
// Daarom: exact gelijk, of de pagina-titel is een prefix van de gezochte titel.
// Alleen die richting - de omgekeerde variant (gezocht is prefix van de pagina-titel)
// zou 'Tafel' laten matchen op 'Tafelkleed set van zes stuks', en dan verwijderen
// we de verkeerde advertentie.
//
// De ondergrens van 15 tekens voorkomt dat een heel korte titel op de pagina
// per ongeluk als prefix van iets langers wordt gezien.
function TitlesMatch(paginaTitel, gezocht){
	if(!paginaTitel || !gezocht) return false;
	if(paginaTitel === gezocht) return true;
	if(paginaTitel.length >= 15 && gezocht.indexOf(paginaTitel) === 0) return true;
	return false;
}

function FindTitle(titletofind){
	var result = 'false';
	titletofind = NormalizeTitle(titletofind);

	// Aangepast naar de specifieke tabel-body rijen om valse matches te voorkomen
	var rows = document.querySelectorAll('.table-body .row.ad-listing');
	for(let i=0; i<rows.length; i++){
		var row = rows[i];
		var titleEl = FindTitleElement(row);
		if(titleEl){
			var title = NormalizeTitle(titleEl.textContent);
			if(TitlesMatch(title, titletofind)){
				var checkBox = FindCheckBox(row);
				if(checkBox && !checkBox.checked){
					checkBox.click();
				}
				result = 'true';
			}
		}
	}
	return result;
}

function DeleteButtonActivated(){
	var button = FindDeleteButton();
	if(button){
		// De website gebruikt disabled='disabled', in JS check je dit via de boolean .disabled
		if(button.disabled === false){
			return 'true';
		}
	}
	return 'false';
}

var titletofind = " + ToJsString(title) + @";
FindTitle(titletofind);
";
            // Both scripts answer with the strings 'true' or 'false', and the comparison is exact.
            if (await _webView.ExecuteJavascriptWithResult(script, token) == "true")
            {
                if (await _webView.ExecuteJavascriptWithResult("DeleteButtonActivated()", token) == "true")
                {
                    return true;
                }
            }
            return false;
        }


        /// <summary>
        /// Ticks the checkbox for the id. It matches value 'm&lt;id&gt;' or '&lt;id&gt;' on the new
        /// checkbox, or data-ad-id on the old one. It then clicks again every second until the box
        /// reads checked, checking the token on each round. The caller has already confirmed with
        /// SearchResultExists that the row is listed.
        /// </summary>
        public async Task<bool> SelectAdInSearchById(string id, CancellationToken token)
        {
            await Task.Delay(2000);

            var lookup = $"var cb = document.querySelector(\"input.hz-SelectionInput-Input[value='m{id}'],input.hz-SelectionInput-Input[value='{id}']\") || document.querySelector(\"input.verkopen-select[data-ad-id='{id}']\");";

            var clickScript = $"{lookup} if(cb) cb.click();";
            await _webView.ExecuteJavascriptWithResult(clickScript, token);

            var checkedScript = $"{lookup} cb ? cb.checked.toString() : 'false';";
            var cbChecked = await _webView.ExecuteJavascriptWithResult(checkedScript, false, token);
            while (!cbChecked.ToLower().Equals("true"))
            {
                await Task.Delay(1000);
                await _webView.ExecuteJavascriptWithResult(clickScript, token);
                cbChecked = await _webView.ExecuteJavascriptWithResult(checkedScript, false, token);
                token.ThrowIfCancellationRequested();
            }
            _log.Debug("checked = {0}", cbChecked);

            var deleteEnabled = "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); btn ? (!btn.disabled).toString() : 'false';";
            var result = await _webView.ExecuteJavascriptWithResult(deleteEnabled, true, token);
            _log.Debug("Delete button active: {0}", result);
            // The result is whether the delete button is enabled afterwards, found with the same
            // button lookup as DeleteFromSearchAsync.
            return result.ToLower() == "true";
        }

        /// <summary>
        /// Opens the seller view of "m" plus the id, so id 1234567890 gives
        /// /seller/view/m1234567890. It then injects the delete helper and asks AdExistsNew. Any
        /// exception goes to HandleError, which throws. So the method either returns a bool or
        /// throws, and false means the page loaded but the script did not answer "true".
        /// </summary>
        public async Task<bool> AdExistsAsync(string id, CancellationToken token)
        {
            var url = Protocol + Domain + "/seller/view/m" + id;
            try
            {
                await _webView.NavigateAsync(url, token.CreateChild(milliseconds: 10000));
                await Task.Delay(200, token).Log();
                var js = _webView.GetJavascript(Resources.delete_helper, "deletehelper");
                await _webView.ExecuteJavascriptWithResult(js, false, token.CreateChild(milliseconds: 10000));
                await Task.Delay(200, token).Log();

                var result = await _webView.ExecuteJavascriptWithResult("AdExistsNew();", true, token.CreateChild(milliseconds: 10000)).Log();
                if (result.Trim().ToLower().Equals("true"))
                {
                    return true;
                }

            }
            catch (Exception ex)
            {
                System.Console.WriteLine(ex);
                HandleError("Ad Exists failed");
            }
            return false;
        }

        /// <summary>
        /// Counts matching checkboxes in both the new and the old markup, using the same value
        /// forms as SelectAdInSearchById. Any answer other than "0" counts as present, null
        /// included.
        /// </summary>
        public async Task<bool> SearchResultExists(string id, CancellationToken token)
        {
            var script = $" (document.querySelectorAll(\"input.hz-SelectionInput-Input[value='m{id}'],input.hz-SelectionInput-Input[value='{id}']\").length + document.querySelectorAll(\"input.verkopen-select[data-ad-id='{id}']\").length).toString(); ";
            var result = await _webView.ExecuteJavascriptWithResult(script, token);
            return result != "0";
        }

        /// <summary>
        /// Waits for the listing table and only filters when there are 10 or more rows; an
        /// unreadable count also goes on to wait for the search box. Returns true whenever it
        /// finishes.
        /// </summary>
        public async Task<bool> SearchResultsAsync(string title, CancellationToken token)
        {
            _log.Trace("Wait until listing body exists");
            // The table body must exist before the rows are counted, since the count is read right
            // after.
            await _webView.WaitUntilExistsAsyncNative("document.querySelector(\"#ad-listing-table-body\")", token);

            var countScript = "document.querySelectorAll('#ad-listing-table-body .ad-listing').length;";
            var countResult = await _webView.ExecuteJavascriptWithResult(countScript, true, token);

            int rowCount = 0;
            if (countResult != null && int.TryParse(countResult, out rowCount))
            {
                _log.Trace($"Found {rowCount} ads on the page");
                if (rowCount < 10)
                {
                    _log.Trace("Less than 10 ads present. Skipping search/filter because searchbox is hidden.");
                    return true;
                }
            }

            _log.Trace("10 or more ads present. Waiting for searchbox...");

            // The search box has the id TextField- and is only waited for on this branch.
            await _webView.WaitUntilExistsAsyncNative("document.querySelector(\"#TextField-\")", token);

            var normalizedTitle = TitleToFind(title);
            // haakjes en aanhalingstekens uit de zoekterm halen
            normalizedTitle = Regex.Replace(normalizedTitle, @"[()\[\]""'']", " ");
            // Brackets and quotes become spaces and the spaces are then collapsed, so Lamp "Art"
            // (rood) becomes Lamp Art rood.
            normalizedTitle = Regex.Replace(normalizedTitle, @"\s+", " ").Trim();

            _log.Trace("Injecting search term: " + normalizedTitle);

            // Waarde via de native setter zetten en input/change afvuren zodat het
            // filter reageert. ToJsString voorkomt problemen met aanhalingstekens
            // en backslashes in de zoekterm.
            var script = @"
        (function() {
            const input = document.querySelector('#TextField-');
            if (input) {
                const setter = Object.getOwnPropertyDescriptor(window.HTMLInputElement.prototype, 'value').set;
                setter.call(input, " + ToJsString(normalizedTitle) + @");
                input.dispatchEvent(new Event('input', { bubbles: true }));
                input.dispatchEvent(new Event('change', { bubbles: true }));
            }
        })();";

            await _webView.ExecuteJavascriptWithResult(script, token).Log();

            _log.Trace("Waiting for filter to apply");

            // Nothing checks that the filter has finished. The fixed 800 ms here and the
            // two-second pause in SelectAdInSearchByTitle give it time.
            await Task.Delay(800, token);

            _log.Trace("Search completed");
            return true;
        }

        /// <summary>
        /// Looks the category up by exact URL; an unknown category gives -1. PriceInfo is split on
        /// '|'. With a single part, FreeAds is returned. Otherwise the first part is parsed as an
        /// integer, so "3|1,50" gives 3, and an unreadable first part gives 0.
        /// </summary>
        public int GetFreeAdsForCategory(string category)
        {
            var cat = _catList.Find(x => x.Url.Equals(category));
            if (cat == null)
                return -1;

            var parts = cat.PriceInfo.Split("|").ToList();
            if (parts.Count <= 1)
                return cat.FreeAds;

            int.TryParse(parts.First().Replace(",", "."), NumberStyles.Currency, CultureInfo.InvariantCulture, out var freeAds);
            return freeAds;
        }

        /// <summary>
        /// An unknown category gives 0. The price is the only part of PriceInfo, or the last one
        /// after '|'. The comma is turned into a dot and the text is parsed with the invariant
        /// culture, so "3|1,50" gives 1.5 and "2,95" gives 2.95.
        /// </summary>
        public double GetPriceForCategory(string category)
        {
            var cat = _catList.Find(x => x.Url.Equals(category));
            if (cat == null)
                return 0;
            var parts = cat.PriceInfo.Split("|").ToList();
            double.TryParse((parts.Count <= 1 ? parts.First() : parts.Last()).Replace(",", "."), NumberStyles.Currency, CultureInfo.InvariantCulture, out double retval);
            return retval;
        }

        /// <summary>
        /// Acts only when the #aurora-ad-type element exists. It clicks that element only when it
        /// is still unchecked on a second read three seconds later, so a state that became checked
        /// in the meantime is left alone. Always returns "1".
        /// </summary>
        private async Task<string> ChangeAdMarktToRegular(CancellationToken cancellationToken)
        {
            _log.Debug("Checking for admarkt account");
            if (await _webView.ElementExistsAsyncNative("document.querySelector(\"#aurora-ad-type\")", cancellationToken))
            {
                _log.Trace("Admarkt element found, checking state");
                var result = await _webView.ExecuteJavascriptWithResult("document.querySelectorAll(\"#aurora-ad-type:checked\").length", cancellationToken);
                if (result == "0")
                {
                    _log.Debug("Admarkt not checked, waiting 3 seconds for possible Ajax update");
                    // Wait a bit in case the admarkt status is still loading via Ajax
                    await Task.Delay(TimeSpan.FromSeconds(3), cancellationToken);

                    // Check again
                    result = await _webView.ExecuteJavascriptWithResult("document.querySelectorAll(\"#aurora-ad-type:checked\").length", cancellationToken);
                    if (result == "0")
                    {
                        _log.Info("Switching from admarkt to regular ad");
                        await _webView.ClickAsyncNative("document.querySelector(\"#aurora-ad-type\")", cancellationToken);
                    }
                    else
                    {
                        _log.Debug("Admarkt already checked after Ajax update");
                    }
                }
                else
                {
                    _log.Trace("Admarkt already properly set");
                }
            }
            else
            {
                _log.Trace("No admarkt element found (regular account)");
            }
            return "1";
        }

        /// <summary>
        /// No category is read from the page; the result is always null.
        /// </summary>
        public Task<PluginCategory> GetCategory()
        {
            return Task.FromResult<PluginCategory>(null);
        }

        /// <summary>
        /// Finds the first span containing "Kenmerken", climbs three parents to the surrounding
        /// block, and collects its visible checkboxes and selects as Name/Value/Values objects.
        /// Checkboxes without a label text are left out, and their Values are 'true' and 'false'.
        /// Selects with at most one option, with no label, or labelled Conditie are left out, and
        /// "Kies..." options are dropped.
        /// </summary>
        public async Task<List<PluginFeature>> ReadFeatures()
        {
            var script = @"
function IsVisible(element) {
    //style hidden is NOT reliable!
    return (element.offsetWidth > 0 && element.offsetHeight > 0);
}

function GetCheckBoxes(parent) {
    var elements = [];
    var results = parent.querySelectorAll(""input[type=checkbox]"");

    for (let i = 0; i < results.length; i++) {
        let cbx = results[i];
        if (IsVisible(cbx)) {
            var labeltext = """";
            var parent = cbx.parentElement;
            if (parent) {
                var label = parent.querySelector(""label"");
                if (label) {
                    labeltext = label.textContent.trim();
                }
            }
            var element = {
                ""Name"": labeltext,
                ""Value"": cbx.checked,
                ""Values"": ['true', 'false']
            }
            if (element.Name != '') elements.push(element);
        }
    }
    return elements;
}

function GetSelectboxes(parent) {
    var elements = [];
    var results = parent.querySelectorAll(""select"");

    for (let i = 0; i < results.length; i++) {
        var selectbox = results[i];

        if (IsVisible(selectbox)) {

            var labeltext = """";

            var attr = selectbox.closest("".attribute"");
            if (!attr) {
                attr = selectbox.closest("".fitment-entry""); //carparts exception
            }

            if (attr) {
                var label = attr.querySelector(""label"");
                if (label) {
                    var addlabel = label.querySelector("".additional-label"");
                    if (addlabel) {
                        label.removeChild(addlabel);
                    }
                    labeltext = label.textContent.trim();
                }
            }

            var element = {
                ""Name"": labeltext,
                ""Value"": selectbox.checked,
                ""Values"": []
            }

            if (selectbox.options.length > 1) {
                for (let i = 0; i < selectbox.options.length; i++) {
                    var opt = selectbox.options[i];
                    if (opt.textContent.trim() != ""Kies..."")
                        element.Values.push(opt.textContent.trim());
                }
            } else {
                element.Name = ''; //dont use empty selects
            }

            var useElement = element.Name == 'Conditie' || element.Name == '';
            if (!useElement) {
                elements.push(element);
            };

        }
    }
    return elements;
}

var xpathResult = document.evaluate(""//span[contains(., 'Kenmerken')]"", document, null, XPathResult.ANY_TYPE, null);
var kenmerkSpan = xpathResult.iterateNext();

var elements = [];
if (kenmerkSpan) {
    console.log('kenmerken gevonden');
    var kenmerkBox = kenmerkSpan.parentNode.parentNode.parentNode;
    var cbx = GetCheckBoxes(kenmerkBox);
    var sel = GetSelectboxes(kenmerkBox);
    elements = cbx.concat(sel);
    JSON.stringify(elements);
}";
            var json = await _webView.ExecuteJavascriptWithResult(script, true, CancellationToken.None);
            return JsonConvert.DeserializeObject<List<PluginFeature>>(json);
        }

        /// <summary>
        /// True for any URL that contains one of three substrings, compared in lower case. Each
        /// filtered URL is also written to the trace log.
        /// </summary>
        public bool OnBeforeResource(string url)
        {
            var filter = url.ToLower().Contains(BeforeResourceName) || url.ToLower().Contains("ebay") || url.ToLower().Contains("lorvimex");
            if (filter)
            {
                _log.Trace("Resource filtered: " + url);
            }
            return filter;
        }

        public PluginStatus Status()
        {
            _log.Trace("Status requested: OK");
            return PluginStatus.Ok;
        }

        /// <summary>
        /// Wraps the text in a plain Exception and passes it on; this never returns normally.
        /// </summary>
        private void HandleError(string errorMessage)
        {
            _log.Error("Error occurred: " + errorMessage);
            HandleError(new Exception(errorMessage));
        }

        /// <summary>
        /// Logs the exception, writes its message to trace listeners and throws it. Every
        /// HandleError call therefore ends the calling method unless an enclosing catch takes it,
        /// as in SetPrice and LoginAsync.
        /// </summary>
        private void HandleError(Exception ex)
        {
            _log.Error("Exception occurred: " + ex.Message, ex);
            Trace.WriteLine(ex.Message);
            throw ex;
        }

        /// <summary>
        /// Turns free price text into Dutch form with two decimals. The last comma is the decimal
        /// mark, or else a single dot before one or two digits; any other dot is a thousands mark:
        /// "€ 1.234,5" gives "1234,50", "1,234,56" gives "1234,56" and "12.50" gives "12,50". Empty
        /// or unparseable input gives "". A zero price comes out as "0,00", the form SetPrice
        /// compares against.
        /// </summary>
        private static string NormalizePrice(string input)
        {
            // Example with a dot used as a thousands mark: "12.345" has a single dot but three
            // digits after it, so the dot is removed and the result is "12345,00". Signs and
            // currency symbols are stripped first, so "-5" gives "5,00".
            if (string.IsNullOrWhiteSpace(input))
                return "";

            // Keep only digits, '.' and ','
            var cleaned = Regex.Replace(input, @"[^\d.,]", "");

            // Find the last comma (decimal separator)
            int lastComma = cleaned.LastIndexOf(',');
            if (lastComma >= 0)
            {
                var intPart = cleaned.Substring(0, lastComma).Replace(",", "");
                var decPart = cleaned.Substring(lastComma);
                cleaned = intPart + decPart;
            }
            else if (cleaned.Count(c => c == '.') == 1 && cleaned.Length - cleaned.IndexOf('.') - 1 <= 2)
            {
                cleaned = cleaned.Replace('.', ',');
            }

            // Remove thousands separators (dots)
            cleaned = cleaned.Replace(".", "");

            // Parse with Dutch culture and return a formatted price
            if (decimal.TryParse(cleaned, NumberStyles.Any, new CultureInfo("nl-NL"), out var value))
            {
                // The "0.00" format under nl-NL gives a comma and two decimals with no thousands
                // mark, so 1234.5 becomes "1234,50".
                return value.ToString("0.00", new CultureInfo("nl-NL"));
            }
            return "";
        }
    }
}
