/*
 * Drives the 2dehands.be web pages through an IWebView to log an account in, fill and submit the
 * place-ad form from a template, and later delete the placed ad. Nearly every step runs JavaScript
 * in the page, either inline strings or helper scripts from resources (tools, helper,
 * delete_helper), and those helpers are injected again after a navigation before their functions
 * are called. Init must run first, because the web view, persistent storage and category list it
 * stores are shared by all other members. FillAsync fills the form and ConfirmAdAsync submits it
 * and records the resulting page URL on the content; DeleteAsync later reads an ad id from that
 * URL, then tries an SKU search, and finally matches by title on the seller overview. Required
 * steps turn failures into thrown exceptions through HandleError, while cookie handling, delivery
 * and logout only log theirs.
 */
using Core;
using Core.NavigationAsync;
using Engine.Database;
using Engine.Strings;
using Microsoft.CSharp.RuntimeBinder;
using Newtonsoft.Json;
using PluginFrameWork;
using PluginFrameWork.Ads;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;

namespace Tweedehands.be
{
    /// <summary>
    /// All members act on the single web view, storage and category list set in Init; until Init
    /// has run those fields are null.
    /// </summary>
    [Plugin("Tweedehands.be", DisplayName = "Tweedehands.be", DefaultDelayInDays = 29, HasDelete = true, HasPayWithOneClick = false, HasTimeSlot = true)]
    public class Plugin : IPluginAsync
    {
        public Plugin() { }

        readonly NLog.Logger _log = NLog.LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Assigned once in Init and read by almost every method afterwards.
        /// </summary>
        private IWebView? _webView = null;
        private IPluginPersistentStorage? _storage = null;
        private List<PluginCategory>? _catList = null;

        /// <summary>
        /// Joined as Protocol + Domain + path for every page opened here, e.g. the seller overview
        /// at /my-account/sell/index.html.
        /// </summary>
        const string Protocol = "https://";
        const string Domain = "www.2dehands.be";
        /// <summary>
        /// OnBeforeResource looks for this substring, ignoring case, in each resource URL.
        /// </summary>
        const string BeforeResourceName = "2dehands"; //2dehands has moved to a different domain
        /// <summary>
        /// While this stays true, SetPhone returns before it touches the phone field.
        /// </summary>
        private bool SkipNAW_phoneNumber = true;

        /// <summary>
        /// Millisecond values handed to CreateChild: ordinary page steps, each image upload in
        /// PlacePictures, and the login and session checks.
        /// </summary>
        const int normalTimeOut = 20000;
        const int imageTimeOut = 60000;
        const int loginTimeOut = 60000;

        // Leest de display name van de ingelogde account uit de navigatiebalk.
        const string LoggedInNameScript = "(function(){var e=document.querySelector('.hz-Nav-dropdown-toggle span.hz-hide-lte-md');return e?e.textContent.trim():'';})();";

        // Telt hoeveel rijen in de zoekresultaten nog aangevinkt staan. Dit is de enige
        // manier om te weten of een verwijderaction echt bevestigd was. Een dialog die
        // verdwenen is, bewijst niets: sluiten, niks klikken, en hij is weg. Pas als er
        // nul rijen meer aangevinkt staan, is de verwijdering daadwerkelijk doorgevoerd.
        const string SelectedRowsRemainingScript = @"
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

        // Knop om na het aanvinken van een of meer advertenties de verwijderaction te starten.
        const string DeleteButtonLookupScript = "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete');";

        // Bevestigt verwijderen in het "Verwijderen Advertentie"-dialog.
        //
        // Let op - na een correct geslaagde verwijdering laat de site zelf
        // een nieuwe popup zien: "Goed bezig, wereldveranderaar, je hebt X artikelen
        // opgeruimd" met als primaire knop "Verkoop iets". Die popup is GEEN onderdeel
        // van dit dialog. Als we daar blind op de primaire knop klikken, stuurt de
        // plugin de gebruiker rechtstreeks naar het plaats-formulier.
        // Daarom werkt deze functie strikt op het dialog zelf:
        //   - variant 1: eén advertentie  -> knop "Niet verkocht via ..."
        //   - variant 2: meerdere         -> knop "Verwijderen" (gekleurd, rood)
        const string ConfirmNoDealScript = @"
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
        /// True only when the configured username is exactly "Free key", compared case-sensitively;
        /// any exception while reading the name counts as false. PlacePictures skips every upload
        /// when this is true.
        /// </summary>
        private bool Get_freeKey()
        {
            try
            {
                String user = Core.Lorvimex.GetLorvimexUsername();
                return user.Equals("Free key");
            }
            catch (Exception e) { Console.WriteLine(e); }

            return false;
        }

        /// <summary>
        /// Acts only when the stored address has a Dutch zip code: it switches the form to a
        /// foreign address, selects the country "Nederland" and types the city. The 500 ms pause
        /// sits between the country change and the city field. Failures are logged, never thrown,
        /// and the result is always true.
        /// </summary>
        public async Task<bool> SetDutchAddress(CancellationToken cancellationToken)
        {
            var naw = new Naw();
            if (naw.IsZipCodeDutch)
            {
                try
                {
                    await _webView.ClickAsyncNative($"document.querySelector('#syi-address-radio-abroad')", cancellationToken.CreateChild(milliseconds: 5000));
                    await _webView.SetSelectBoxTextAsyncNative($"document.querySelector(\"select[name='contactInformation.country']\")", "Nederland", cancellationToken.CreateChild(milliseconds: 5000));
                    await Task.Delay(500, cancellationToken);
                    await _webView.SetTextBoxAsyncNative($"document.querySelector(\"input[name='contactInformation.foreignCity']\")", naw.City, cancellationToken.CreateChild(milliseconds: 5000));
                }
                catch (Exception)
                {
                    _log.Fatal("set location error");
                }
            }

            return true;
        }

        /// <summary>
        /// Must run before any other member. Besides storing the view and storage it loads the
        /// category list, which GetFreeAdsForCategory and GetPriceForCategory search by URL, and
        /// registers the callback name "myMPChanged" with the view.
        /// </summary>
        public void Init(IWebView webView, IPluginPersistentStorage persistentStorage)
        {
            _webView = webView;
            _storage = persistentStorage;
            _catList = _storage.GetPluginObjects<PluginCategory>(true);
            _webView.DefineJavascriptCallback("myMPChanged");
        }

        /// <summary>
        /// LoginAsync opens this page only after AlreadyLoggedInAsync has rejected the current
        /// session.
        /// </summary>
        public string GetLoginUrl()
        {
            return $"{Protocol}{Domain}/account/login.html";
        }

        // Per-account memory of the displayed name, so AlreadyLoggedInAsync can tell a second
        // 2dehands account apart from another account (and from a stale cookie).
        static string DisplayNameStorageKey(Account account) => $"displayname_account_{account.Id}";

        /// <summary>
        /// Decides whether the browser session already belongs to this account. It opens the seller
        /// overview; a redirect to a URL containing /login or /identity means no session. Otherwise
        /// it reads the display name from the navigation bar and accepts the session only when it
        /// equals, ignoring case, the name stored for this account's Id at its last login. Any
        /// mismatch, including no stored name yet, logs out and returns false, so the first login
        /// of an account always starts from a fresh session. Exceptions also give false, which
        /// leads to a normal login.
        /// </summary>
        private async Task<bool> AlreadyLoggedInAsync(Account account, CancellationToken cancellationToken)
        {
            try
            {
                var url = $"{Protocol}{Domain}/my-account/sell/index.html";
                _log.Trace($"Checking existing login state at: {url}");
                await _webView.NavigateAsync(url, cancellationToken.CreateChild(milliseconds: loginTimeOut));
                await Task.Delay(1000, cancellationToken).Log();
                // The cookie auto-killer is started before the page's location and name are read.
                await StartCookieAutoKiller(cancellationToken);

                // A null script result becomes an empty string, so the Contains checks below never
                // see null.
                var location = (await _webView.ExecuteJavascriptWithResult("location.href", true, cancellationToken.CreateChild(milliseconds: loginTimeOut)) ?? "").Trim();
                if (location.Contains("/login") || location.Contains("/identity"))
                {
                    _log.Debug("Not logged in (redirected to login page)");
                    return false;
                }

                var displayName = (await _webView.ExecuteJavascriptWithResult(LoggedInNameScript, true, cancellationToken.CreateChild(milliseconds: loginTimeOut)) ?? "").Trim();
                if (string.IsNullOrEmpty(displayName))
                {
                    _log.Debug("Not logged in (no account name found on page)");
                    return false;
                }

                // Compare against the name this account showed last time.
                var expectedName = _storage.GetPluginSettingObject(DisplayNameStorageKey(account), "");
                // Example: a stored "Shop" and a displayed "SHOP" match; an empty stored value
                // never matches, so that session is logged out.
                if (!string.IsNullOrEmpty(expectedName) && expectedName.Equals(displayName, StringComparison.OrdinalIgnoreCase))
                {
                    _log.Info($"Already logged in as correct account ({displayName}), skipping login for {account.Name}");
                    return true;
                }

                _log.Info($"Logged in as '{displayName}' but expected account {account.Name} (known display name: '{expectedName}'). Logging out first.");
                await LogoutAsync(cancellationToken);
                return false;
            }
            catch (Exception ex)
            {
                _log.Warn($"Could not determine login state, will perform normal login: {ex.Message}");
                return false;
            }
        }

        // Best-effort logout before switching accounts. Failures here must not abort the
        // subsequent login - the fresh login fields will overwrite whatever is stale.
        private async Task LogoutAsync(CancellationToken cancellationToken)
        {
            // First clicks any link whose href contains a logout path; when the script answers
            // anything other than "clicked", it opens the logout URL directly instead. Either way
            // it then waits for the page load and one more second.
            try
            {
                _log.Debug("Logging out current account");
                var clicked = await _webView.ExecuteJavascriptWithResult("(function(){var a=document.querySelector('a[href*=\\\"/identity/v2/logout\\\"],a[href*=\\\"logout\\\"]');if(a){a.click();return 'clicked';}return 'notfound';})();", true, cancellationToken.CreateChild(milliseconds: loginTimeOut));
                if (!"clicked".Equals(clicked))
                {
                    await _webView.NavigateAsync($"{Protocol}{Domain}/identity/v2/logout", cancellationToken.CreateChild(milliseconds: loginTimeOut));
                }
                await _webView.WaitForFinishAsync(cancellationToken.CreateChild(milliseconds: loginTimeOut)).Log();
                await Task.Delay(1000, cancellationToken).Log();
            }
            catch (Exception ex)
            {
                _log.Warn($"Logout failed (continuing with login anyway): {ex.Message}");
            }
        }

        /// <summary>
        /// Reuses a matching session when AlreadyLoggedInAsync allows it. Otherwise it fills email
        /// and password, verifies them, submits, and opens the seller overview to inject tools,
        /// remove promotions and store the display name. errorNumber records the last step reached
        /// and ends up in the error text, e.g. a failing submit click gives "Fout Login: error 4
        /// ..."; failures during navigation or the cookie banner, before step 2, report 0.
        /// </summary>
        public async Task<bool> LoginAsync(Account account, CancellationToken cancellationToken)
        {
            var url = GetLoginUrl();
            int errorNumber = 0;
            string selector = "";

            if (await AlreadyLoggedInAsync(account, cancellationToken))
            {
                return true;
            }

            try
            {
                await _webView.NavigateAsync(url, cancellationToken.CreateChild(milliseconds: loginTimeOut), "login");
                await Task.Delay(1000, cancellationToken).Log();
                await StartCookieAutoKiller(cancellationToken);
                await Task.Delay(500, cancellationToken).Log();

                errorNumber = 2;
                selector = _webView.CreateSelectorNative("input", "name", "email");
                await _webView.SetTextBoxAsyncNative(selector, account.Name, cancellationToken.CreateChild(milliseconds: loginTimeOut)).Log();

                errorNumber = 3;
                selector = _webView.CreateSelectorNative("input", "name", "password");
                await _webView.SetTextBoxAsyncNative(selector, account.Password, cancellationToken.CreateChild(milliseconds: loginTimeOut)).Log();

                errorNumber = 35;
                // Step 35 fails only when the fallback refill inside VerifyLoginFields throws,
                // because that method otherwise just logs unsuccessful rounds.
                await VerifyLoginFields(account, cancellationToken);

                errorNumber = 4;
                selector = _webView.CreateSelectorNative("button", "hz-Button--primary");
                await _webView.ClickAsyncNative(selector, cancellationToken.CreateChild(milliseconds: loginTimeOut)).Log();
                await _webView.WaitForFinishAsync(cancellationToken.CreateChild(milliseconds: loginTimeOut)).Log();

                errorNumber = 5;
                try
                {
                    // After this navigation the tools script is injected again, since the new page
                    // no longer has the functions from the login page; KillPromo comes from that
                    // script.
                    url = $"{Protocol}{Domain}/my-account/sell/index.html";
                    await _webView.NavigateAsync(url, cancellationToken.CreateChild(milliseconds: loginTimeOut), "my-account/sell");
                    await Task.Delay(1000, cancellationToken).Log();

                    //tools
                    var toolsScript = _webView.GetJavascript(Properties.Resources.tools, "tools");
                    await _webView.ExecuteJavascriptWithResult(toolsScript, cancellationToken.CreateChild(milliseconds: loginTimeOut));

                    // Run JavaScript to remove promos
                    await _webView.ExecuteJavascriptWithResult("KillPromo();", cancellationToken.CreateChild(milliseconds: loginTimeOut));

                    // Remember the freshly logged-in account's display name, so that a later
                    // login can tell this account apart from any other (and from a stale cookie).
                    try
                    {
                        // Stored under DisplayNameStorageKey(account) for the next
                        // AlreadyLoggedInAsync; an empty name is not stored, so any earlier value
                        // stays in place.
                        var dn = (await _webView.ExecuteJavascriptWithResult(LoggedInNameScript, true, cancellationToken.CreateChild(milliseconds: loginTimeOut)) ?? "").Trim();
                        if (!string.IsNullOrEmpty(dn))
                        {
                            _storage.SavePluginSettingObject(DisplayNameStorageKey(account), dn);
                            _log.Debug($"Stored display name '{dn}' for account {account.Name}");
                        }
                    }
                    catch (Exception dnEx) { _log.Warn($"Could not store display name: {dnEx.Message}"); }
                }
                catch (Exception ex)
                {
                    // Logs and passes the exception on unchanged, so the outer catch wraps it with
                    // errorNumber 5.
                    Console.WriteLine(ex);
                    throw;
                }

            }
            catch (Exception ex)
            {
                // The AccountException keeps the step number and the original exception as inner
                // exception; HandleError throws it.
                HandleError(new AccountException($"Fout Login: error {errorNumber} " + ex.Message, ex));
            }

            // A failed post-login step is passed on by the inner catch, so every failure, step 5
            // included, reaches HandleError, which throws.
            return true;
        }

        /// <summary>
        /// Injects the tools script and calls its StartCookieAutoKiller function, each with a
        /// 3-second child token. The script is injected on every call because functions from an
        /// earlier page do not survive a navigation. Only the exact answer
        /// "CookieAutoKillerStarted" is logged as success; other answers and any exception are
        /// logged as warnings and never thrown.
        /// </summary>
        private async Task StartCookieAutoKiller(CancellationToken cancellationToken)
        {
            try
            {
                // Get the helper script
                var toolsScript = _webView.GetJavascript(Properties.Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(toolsScript, cancellationToken.CreateChild(milliseconds: 3000));

                // Start the cookie auto-killer
                var result = await _webView.ExecuteJavascriptWithResult("StartCookieAutoKiller();", cancellationToken.CreateChild(milliseconds: 3000));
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

        /// <summary>
        /// Relies on the tools script still being on the current page; only the answer
        /// "CookieAutoKillerStopped" is logged, and errors are only warned about.
        /// </summary>
        private async Task StopCookieAutoKiller(CancellationToken cancellationToken)
        {
            try
            {
                var result = await _webView.ExecuteJavascriptWithResult("StopCookieAutoKiller();", cancellationToken.CreateChild(milliseconds: 3000));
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
        /// Verify that login email and password fields are correctly filled before form submission.
        /// Uses retry mechanism up to 3 times to ensure fields are properly set.
        /// </summary>
        /// <param name="account">The account containing login credentials</param>
        /// <param name="cancellationToken">Cancellation token for the operation</param>
        private async Task VerifyLoginFields(Account account, CancellationToken cancellationToken)
        {
            // Up to three rounds. Each round passes the credentials as escaped single-quoted
            // literals to EnsureLoginFieldsFilled and expects JSON with a success flag and, on
            // failure, a message.
            const int maxAttempts = 3;
            int attempt = 1;

            while (attempt <= maxAttempts)
            {
                try
                {
                    // Execute the EnsureLoginFieldsFilled function from tools script
                    var script = $"EnsureLoginFieldsFilled({ToJsString(account.Name)}, {ToJsString(account.Password)});";
                    var result = await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(milliseconds: 5000));

                    // An empty or "undefined" answer is not parsed and simply counts as a failed
                    // round.
                    if (!string.IsNullOrEmpty(result) && !result.Equals("undefined"))
                    {
                        try
                        {
                            dynamic jsonResult = Newtonsoft.Json.JsonConvert.DeserializeObject(result);

                            // jsonResult is dynamic, so success is looked up at run time; a
                            // missing success property does not equal true and the round counts as
                            // failed.
                            if (jsonResult?.success == true)
                            {
                                _log.Debug($"Login fields verified successfully on attempt {attempt}");
                                return; // Success, exit retry loop
                            }
                            else
                            {
                                _log.Warn($"Login field verification attempt {attempt}: {jsonResult?.message}");
                            }
                        }
                        catch (Exception ex)
                        {
                            _log.Warn("Could not parse verification result: " + ex.Message);
                        }

                    }

                    // Wait before retry (except on last attempt)
                    if (attempt < maxAttempts)
                    {
                        // No pause follows the third round, because the loop ends after it.
                        await Task.Delay(500, cancellationToken);
                    }
                }
                catch (Exception ex)
                {
                    _log.Error($"Error during login field verification attempt {attempt}: {ex.Message}");

                    // On exception, try to fall back to traditional method on final attempt
                    if (attempt == maxAttempts)
                    {
                        // Only an exception in the third round leads here: both fields are typed
                        // again through SetTextBoxAsyncNative and the method returns without
                        // another check. Exceptions in rounds one and two move straight on to the
                        // next round without the 500 ms pause, and an exception thrown by this
                        // refill leaves the method.
                        var emailSelector = _webView.CreateSelectorNative("input", "name", "email");
                        var passwordSelector = _webView.CreateSelectorNative("input", "name", "password");

                        await _webView.SetTextBoxAsyncNative(emailSelector, account.Name, cancellationToken.CreateChild(milliseconds: 5000));
                        await Task.Delay(200, cancellationToken);
                        await _webView.SetTextBoxAsyncNative(passwordSelector, account.Password, cancellationToken.CreateChild(milliseconds: 5000));
                        _log.Warn("Final attempt: Re-filled login fields using traditional method");
                        return;
                    }
                }

                // Incremented after every round that did not return, whether it failed or threw.
                attempt++;
            }

            // If all attempts failed, log warning and proceed anyway
            _log.Warn($"Login fields could not be fully verified after {maxAttempts} attempts, proceeding anyway");
        }

        /// <summary>
        /// Injects tools, waits one second and calls AcceptCookie; only the answer
        /// "CookieButtonClicked" counts as a click. Every outcome, exceptions included, is only
        /// written to the console, so a page without a cookie screen passes silently.
        /// </summary>
        private async Task KillCookieWindow(CancellationToken cancellationToken)
        {
            try
            {
                //tools
                var tools = _webView.GetJavascript(Properties.Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(tools, cancellationToken.CreateChild(milliseconds: loginTimeOut));
                await Task.Delay(1000, cancellationToken).Log();
                var result = await _webView.ExecuteJavascriptWithResult("AcceptCookie();", cancellationToken.CreateChild(milliseconds: loginTimeOut));
                if (!result.Equals("CookieButtonClicked"))
                {
                    Console.WriteLine(@"cookie btn not found ");
                }
                else
                {
                    Console.WriteLine(@"cookie btn klikt ");
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(@"geen cookiescherm , niks aan de hand " + e.Message);

            }

        }

        /// <summary>
        /// Splits string format 'name = value' needed for webview callbacks
        /// </summary>
        /// <param name="attributeString"></param>
        /// <returns></returns>
        public (String, String) ParseAttribute(string attributeString)
        {
            // Example: "name='price.type'" becomes ("name", "price.type"); quotes around the value
            // are trimmed, the name is left as it is. Text without '=' makes arr[1] throw
            // IndexOutOfRangeException, and a value containing '=' keeps only the text up to that
            // second '='.
            string[] arr = attributeString.Split('=');
            string name = arr[0];
            string value = arr[1].Trim('\'', '\"');
            return (name, value);
        }

        /// <summary>
        /// Returns script text, not an id: the script reads the user id from the page's global
        /// Raven context inside try/catch and evaluates to 0 when that context is missing.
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
        /// Same pattern for the user name; its fallback is also the number 0, not an empty string.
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
        /// SetTitle types the result of this method. Whitespace runs become one space, ( and )
        /// become [ and ], Resolve is applied, then the text is trimmed and cut to 60 characters.
        /// Example, for text that Resolve leaves unchanged: "  Lamp   (rood) " becomes "Lamp
        /// [rood]".
        /// </summary>
        public string FixTitle(string title)
        {
            // Quotes are typed as they are; the title-matching script strips the backslash that older
            // ads have before them, so those can still be found.
            title = Regex.Replace(title, @"\s+", " ");
            title = title.Replace("(", "[");
            title = title.Replace(")", "]");
            title = title.Resolve();

            // Trim runs before TakeFirst, so leading spaces do not use up any of the 60
            // characters.
            return title.Trim().TakeFirst(60);
        }

        /// <summary>
        /// Gives the form of a title used for searching and matching: null becomes an empty string,
        /// otherwise Resolve, whitespace collapsing and trimming are applied without FixTitle's
        /// 60-character cut. The matching script makes up for that cut by accepting a page title
        /// that is a prefix of this one.
        /// </summary>
        private static string TitleToFind(string title)
        {
            if (title == null)
                return string.Empty;

            // The title is normalised here just as in FixTitle, apart from the bracket swap. That
            // is undone inside the matching script, as is the escaping of older ads' quotes.
            title = title.Resolve();
            title = System.Text.RegularExpressions.Regex.Replace(title, @"\s+", " ");
            return title.Trim();
        }

        /// <summary>
        /// Turns any string into a single-quoted JavaScript literal so template text can be spliced
        /// into scripts. Backslash, single quote, CR, LF, tab and the two Unicode line and
        /// paragraph separators are escaped; double quotes need no escape inside single quotes.
        /// Example: the text It's followed by a newline becomes 'It\'s\n'. Null becomes ''.
        /// </summary>
        private static string ToJsString(string? value)
        {
            if (value == null)
                return "''";

            var builder = new System.Text.StringBuilder("'");
            foreach (var ch in value)
            {
                switch (ch)
                {
                    case '\\':
                        builder.Append("\\\\");
                        break;
                    case '\'':
                        builder.Append("\\'");
                        break;
                    case '\r':
                        builder.Append("\\r");
                        break;
                    case '\n':
                        builder.Append("\\n");
                        break;
                    case '\t':
                        builder.Append("\\t");
                        break;
                    case '\u2028':
                        builder.Append("\\u2028");
                        break;
                    case '\u2029':
                        builder.Append("\\u2029");
                        break;
                    default:
                        builder.Append(ch);
                        break;
                }
            }
            builder.Append('\'');
            return builder.ToString();
        }

        /// <summary>
        /// Fills the place-ad form in a fixed order: category page, pictures, title, description,
        /// price, condition, delivery, feature values, phone. A true result from NavigateCategory
        /// ends the method at once with true and nothing filled. Title, description and price
        /// report failures through HandleError, which throws, so the later steps do not run;
        /// delivery only logs its failures.
        /// </summary>
        public async Task<bool> FillAsync(Account account, GroupContents content, CancellationToken cancellationToken)
        {
            await StartCookieAutoKiller(cancellationToken);

            if (await NavigateCategory(content.Category, cancellationToken)) return true;

            // Placing pics
            _log.Debug("Placing pictures");
            await PlacePictures(content.Template.Images, cancellationToken);

            // Title
            _log.Debug("Set title");
            await SetTitle(content.Template.Title, cancellationToken);

            // Description
            _log.Debug("SetDescription");
            await SetDescription(content.Template.Description, content.Template.Footer, cancellationToken);

            // Price
            _log.Debug("Set price");
            await SetPrice(content.Template.Price, content.Template.PriceOption, cancellationToken);

            // Condition
            _log.Debug("Set condition");
            // Condition is the only step with its own 10-second child token and the CatchException
            // wrapper.
            await SetCondition(content.Template.Condition, cancellationToken.CreateChild(TimeSpan.FromSeconds(10))).CatchException();

            _log.Debug("Set delivery");
            await SetDelivery(content.Template.DeliveryOption, content.Template.Transport, content.Template.PacketSize, content.Template.ShippingCost, cancellationToken);

            _log.Debug("Execute features");
            await ExecuteFeatureScript(content, cancellationToken);

            _log.Debug("phone");
            await SetPhone(cancellationToken);

            _log.Debug("dutch address");

            return true;
        }

        /// <summary>
        /// Splits cents into whole euros and a two-digit remainder joined by a comma, e.g. 1250
        /// becomes "12,50" and 7 becomes "0,07"; zero gives "0,00".
        /// </summary>
        private static string ConvertCentsToEuros(int cents)
        {
            try
            {
                int euros = cents / 100;               // deel in euro's
                int remainderCents = cents % 100;      // overschot in cent

                return $"{euros},{remainderCents:D2}"; // euro's ,  en altijd 2 cijfers voor cents
            }
            catch
            {
            }
            return "0";
        }

        /// <summary>
        /// Picks pickup or shipping on the form and then, when the page shows them, the own-carrier
        /// option and a custom shipping price. NoBuyerProtection, getRadioId, GetShippingMethode
        /// and GetCustomShipping all come from the tools script injected first. Every failure is
        /// only logged, and the method always ends with a 2-second pause and true.
        /// </summary>
        private async Task<bool> SetDelivery(DeliveryOption templateDeliveryOption, Transport Transport, PacketSize PacketSize, int ShippingCost, CancellationToken cancellationToken)
        {
            string elementId = "";

            try
            {
                //tools
                var toolsScript = _webView.GetJavascript(Properties.Resources.tools, "tools");
                await _webView.ExecuteJavascriptWithResult(toolsScript, false, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                await _webView.ExecuteJavascriptWithResult("NoBuyerProtection();", false, cancellationToken.CreateChild(milliseconds: normalTimeOut)); //uitzetten  buyerprotection als die er is

                // Undefined is treated like Both.
                Dictionary<DeliveryOption, string> verzendRecord = new Dictionary<DeliveryOption, string>
                {
                    { DeliveryOption.Pickup, "Ophalen" },
                    { DeliveryOption.Shipping, "Verzenden" },
                    { DeliveryOption.Both, "Ophalen of Verzenden" },
                    { DeliveryOption.Undefined, "Ophalen of Verzenden" }
                };

                // De oude hardcoded id's, als terugval wanneer de radio niet via het label te vinden is
                Dictionary<DeliveryOption, string> oldIdMap = new Dictionary<DeliveryOption, string>
                {
                    { DeliveryOption.Pickup, "Ophalen" },
                    { DeliveryOption.Shipping, "Verzenden" },
                    { DeliveryOption.Both, "Ophalen_of_Verzenden" },
                    { DeliveryOption.Undefined, "Ophalen_of_Verzenden" }
                };

                // The radio is first looked up by its label with exact matching, then with loose
                // matching; the text "null" counts as not found, just like an empty answer.
                if (verzendRecord.TryGetValue(templateDeliveryOption, out string verzendmethodelabel))
                {
                    // First use getRadioId to find the exact id
                    elementId = await _webView.ExecuteJavascriptWithResult($"getRadioId('{verzendmethodelabel}',true);", true, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                    
                    // If not found with exact match, try without exact match
                    if (string.IsNullOrWhiteSpace(elementId) || elementId == "null")
                    {
                        elementId = await _webView.ExecuteJavascriptWithResult($"getRadioId('{verzendmethodelabel}');", true, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                    }
                    
                    // If still not found, fall back to the old hardcoded ID if it exists
                    if (string.IsNullOrWhiteSpace(elementId) || elementId == "null")
                    {
                        // Example: Both with no label found falls back to the id
                        // "Ophalen_of_Verzenden", used only when document.getElementById finds it
                        // on the page.
                        if (oldIdMap.TryGetValue(templateDeliveryOption, out var oldId))
                        {
                            var elementExistsScript = $"document.getElementById('{oldId}')";
                            if (await _webView.ElementExistsAsyncNative(elementExistsScript, cancellationToken.CreateChild(milliseconds: normalTimeOut)))
                            {
                                elementId = oldId;
                            }
                        }
                    }
                    
                    // Click the element if we have an ID (any value)
                    if (!string.IsNullOrWhiteSpace(elementId) && elementId != "null")
                    {
                        var selector = $"document.getElementById('{elementId}')";
                        await _webView.ClickAsyncNative(selector, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                    }
                }



                await Task.Delay(1000, cancellationToken);

                await Task.Delay(1000, cancellationToken);

                // The "carrier_diy" option is clicked only when GetShippingMethode answers exactly
                // "found"; a failed click is ignored.
                if ((await _webView.ExecuteJavascriptWithResult("GetShippingMethode();", true, cancellationToken.CreateChild(milliseconds: normalTimeOut))).Equals("found"))
                {
                    try
                    {
                        await _webView.ClickAsyncNative($"document.getElementById('carrier_diy')", cancellationToken.CreateChild(milliseconds: normalTimeOut));
                        await Task.Delay(500, cancellationToken);
                    }
                    catch { }

                    await Task.Delay(1000, cancellationToken);
                }


                await Task.Delay(1000, cancellationToken);

                if ((await _webView.ExecuteJavascriptWithResult("GetCustomShipping();", true, cancellationToken.CreateChild(milliseconds: normalTimeOut))).Equals("found"))
                {
                    try
                    {
                        // ShippingCost is in cents, e.g. 495 is typed as "4,95" into the
                        // othersPrice field.
                        var shippingCost = ConvertCentsToEuros(ShippingCost);
                        if (!shippingCost.Equals("0"))
                        {
                            var selector = _webView.CreateSelectorNative("INPUT", "name", "othersPrice");
                            await _webView.SetTextBoxAsyncNative(selector, shippingCost, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                        }
                    }
                    catch { }

                    await Task.Delay(1000, cancellationToken);
                }
            }
            catch (Exception)
            {
                _log.Fatal("DeliveryOption error");
            }

            await Task.Delay(2000, cancellationToken).Log();
            return true;
        }

        /// <summary>
        /// Does nothing and returns true when the condition select is absent. Otherwise it injects
        /// the helper script and lets GetBestOption choose among candidate labels for the template
        /// condition, treating Undefined like New. An "error" answer or any exception ends in
        /// HandleError; the exception from the "error" branch is caught below and thrown again with
        /// the prefix added.
        /// </summary>
        private async Task<bool> SetCondition(Condition templateCondition, CancellationToken cancellationToken)
        {
            try
            {
                string selector = "document.querySelector(\"[name = 'singleSelectAttribute[condition]']\")";

                // If the attribute is not there, skip the step
                if (!await _webView.ElementExistsAsyncNative(selector, cancellationToken.CreateChild(milliseconds: 50000)))
                {
                    return true;
                }

                var script = _webView.GetJavascript(Properties.Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(milliseconds: 50000));

                var GetOption = "";

                switch (templateCondition)
                {
                    case Condition.AsNew:
                        // Each array lists the option texts that may stand for this condition on
                        // the page; GetBestOption's answer is passed to SetSelectBoxAsyncNative.
                        GetOption = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Zo goed als nieuw','Gereviseerd'])";
                        break;
                    case Condition.New:
                        GetOption = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Nieuw'])";
                        break;
                    case Condition.Undefined:
                        GetOption = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Nieuw'])";
                        break;
                    case Condition.Used:
                        GetOption = "GetBestOption(\"name = 'singleSelectAttribute[condition]'\",['Gebruikt','Gedragen','Gelezen'])";
                        break;
                }
                var option = await _webView.ExecuteJavascriptWithResult(GetOption, cancellationToken.CreateChild(milliseconds: 50000));
                if (!option.Equals("error"))
                {
                    await _webView.SetSelectBoxAsyncNative(selector, option, cancellationToken.CreateChild(milliseconds: 50000));
                }
                else
                {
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
        /// Prijzen kunnen alleen : prijzen bevatten.
        /// Bedragen heel bedrag zonder centen of 1 decimaal kun je 2 van maken ( bv 39 word 39,00 of 4.5 word 4,50)
        /// </summary>
        /// <param name="input"></param>
        /// <returns></returns>
        private static string NormalizePrice(string? input)
        {
            // Returns the price as Dutch text with exactly two decimals, or an empty string when
            // nothing parseable remains. A comma is the decimal separator, a single dot with at
            // most two digits after it is read as one, and any other dots are thousands
            // separators. Examples: "€ 39" gives "39,00", "1.234" gives "1234,00" because three
            // digits follow the dot, and "gratis" gives "".
            if (string.IsNullOrWhiteSpace(input))
                return "";

            // Keep only digits, dots and commas
            var cleaned = Regex.Replace(input, @"[^\d.,]", "");

            // Find the last comma (which typically separates decimal places in NL format)
            int lastComma = cleaned.LastIndexOf(',');

            // Examples: '1.234,5' becomes '1234,5', which gives '1234,50', and '39' gives '39,00'.
            // A single dot followed by one or two digits is a decimal point, so '4.5' gives '4,50'.
            if (lastComma >= 0)
            {
                // Remove all dots and commas except the last comma (keep it as decimal separator)
                cleaned = cleaned.Substring(0, lastComma).Replace(",", "")
                        + cleaned.Substring(lastComma);
            }
            else if (cleaned.Count(c => c == '.') == 1 && cleaned.Length - cleaned.IndexOf('.') - 1 <= 2)
            {
                cleaned = cleaned.Replace('.', ',');
            }

            // Remove remaining dots (thousand separators)
            cleaned = cleaned.Replace(".", "");

            // nl-NL reads the comma as the decimal point; the regex has already removed signs and
            // currency symbols that NumberStyles.Any would otherwise allow.
            if (decimal.TryParse(
                    cleaned,
                    NumberStyles.Any,
                    new CultureInfo("nl-NL"),
                    out var number))
            {
                // The "0.00" format rounds to two decimals, e.g. "12,346" becomes "12,35".
                return number.ToString("0.00", new CultureInfo("nl-NL"));
            }

            return "";
        }

        /// <summary>
        /// Sets the price type and amount. It turns off the direct-buy switch, asks
        /// GetDropdownSelector for the attribute of the price-type select, maps the template option
        /// to a search label and selects the best matching option unless OptionAlreadySelected
        /// reports it. Amount and the "Bieden toestaan" switch then depend on the option: best
        /// offer with price "0,00" only turns bidding on, from-price also fills a minimum bid equal
        /// to the price, fixed turns bidding off, price-on-request fills nothing. Any failure ends
        /// in HandleError.
        /// </summary>
        private async Task SetPrice(string price, PriceOption templatePriceOption, CancellationToken cancellationToken)
        {
            price = NormalizePrice(price);

            try
            {
                var script = _webView.GetJavascript(Properties.Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(milliseconds: normalTimeOut));

                // Zet direct kopen uit 
                string directbuy = $"clickSwitch('syi-buy-now-switch', false, 'Direct Kopen voor de vraagprijs')";
                await _webView.ExecuteJavascriptWithResult(directbuy, cancellationToken.CreateChild(milliseconds: normalTimeOut));

                // Bepaal de select optie
                string search = "['zie omschrijving']";
                // sel comes back as attribute text of the form name=value; ParseAttribute splits
                // it below to build the select's selector.
                string getSelect = $"GetDropdownSelector(['vraagprijs','bieden','Gratis']);";
                string sel = await _webView.ExecuteJavascriptWithResult(getSelect, cancellationToken.CreateChild(milliseconds: normalTimeOut));

                switch (templatePriceOption)
                {
                    case PriceOption.Price_bestoffer:
                        // Example: a best-offer template with price "0,00" looks for the "bieden"
                        // option instead of "vraagprijs".
                        if (price.Equals("0,00"))
                        {
                            search = "['bieden']";
                        }
                        else
                        {
                            search = "['vraagprijs']";
                        }
                        break;
                    case PriceOption.Price_fromprice: search = "['vraagprijs']"; break;
                    case PriceOption.Price_fixed: search = "['vraagprijs']"; break;
                    case PriceOption.PriceInfo: search = "['zie omschrijving']"; break;
                }

                // Selecteer de beste optie
                string getBestOption = $"GetBestOptionByString(\"{sel}\",{search});";
                var bestOption = await _webView.ExecuteJavascriptWithResult(getBestOption, cancellationToken.CreateChild(milliseconds: normalTimeOut));

                // Controleer of de beste optie al geselecteerd is
                string getOptionAlreadySelected = $"OptionAlreadySelected(\"{sel}\",{search});";
                var optionAlreadySelected = await _webView.ExecuteJavascriptWithResult(getOptionAlreadySelected, cancellationToken.CreateChild(milliseconds: normalTimeOut));


                if (!bestOption.Equals("error"))
                {
                    // Only the exact text "True" skips setting the select.
                    if (!optionAlreadySelected.Equals("True"))
                    {
                        var r = ParseAttribute(sel);
                        var sel_name = r.Item1;
                        var sel_value = r.Item2;
                        var sel_css = _webView.CreateSelectorNative("select", sel_name, sel_value);


                        await _webView.SetSelectBoxAsyncNative(sel_css, bestOption, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                    }

                    switch (templatePriceOption)
                    {
                        case PriceOption.Price_bestoffer:
                            if (!price.Equals("0,00"))
                            {
                                await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                            }
                            await _webView.ExecuteJavascriptWithResult($"setSwitchByLabelText('Bieden toestaan',true)", cancellationToken.CreateChild(milliseconds: 2000));
                            break;
                        case PriceOption.PriceInfo: break;
                        case PriceOption.Price_fromprice:
                            await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                            await _webView.ExecuteJavascriptWithResult($"setSwitchByLabelText('Bieden toestaan',true)", cancellationToken.CreateChild(milliseconds: 2000));
                            await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.minimumBidPrice"), price, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                            break;
                        case PriceOption.Price_fixed:
                            await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "price.value"), price, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                            await _webView.ExecuteJavascriptWithResult($"setSwitchByLabelText('Bieden toestaan',false)", cancellationToken.CreateChild(milliseconds: 2000));
                            break;
                    }
                }
                else
                {
                    HandleError("Kan prijstype niet invullen");
                }

            }
            catch (Exception x)
            {
                Console.WriteLine(x);
                HandleError("Kan prijs niet invullen");
            }
        }

        /// <summary>
        /// Types the FixTitle result into the field with id title_nl-BE; errors are written to the
        /// console and then thrown as "Title kon niet ingevuld worden".
        /// </summary>
        private async Task SetTitle(string title, CancellationToken cancellationToken)
        {
            try
            {
                title = FixTitle(title);

                var input = _webView.CreateSelectorNative("INPUT", "id", "title_nl-BE");
                await _webView.SetTextBoxAsyncNative(input, title, cancellationToken.CreateChild(milliseconds: normalTimeOut));
            }
            catch (Exception x)
            {
                Console.WriteLine(x);
                HandleError("Title kon niet ingevuld worden");
            }
        }


        /// <summary>
        /// Returns at once while SkipNAW_phoneNumber is true. Otherwise only a stored phone number
        /// longer than 8 characters is typed; shorter ones leave the field as the page has it, and
        /// errors only go to the console.
        /// </summary>
        private async Task SetPhone(CancellationToken cancellationToken)
        {
            if (SkipNAW_phoneNumber)
            {
                return;
            }

            try
            {
                var naw = new Naw();

                if (naw.Phone.Length > 8)
                {
                    await _webView.SetTextBoxAsyncNative(_webView.CreateSelectorNative("INPUT", "name", "contactInformation.phoneNumber"), naw.Phone, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                }
            }
            catch (Exception x)
            {
                Console.WriteLine(x);
            }
        }

        /// <summary>
        /// Builds the ad text from description and footer with GetAdText, removes CR, LF and the
        /// 0x95 character, turns &lt;P&gt; into &lt;BR&gt;, runs the two address-removal helpers
        /// and Resolve, and writes the result into the page editor through SetTextInLexical. A
        /// length of "0" read back is only logged and TickleLexical still runs. Failures are logged
        /// and then thrown through HandleError.
        /// </summary>
        private async Task SetDescription(string description, string footer, CancellationToken cancellationToken)
        {
            _log.Trace("Setting description and footer");

            try
            {
                var adtext = _webView.GetAdText(description, footer);
                // After this step only markup such as <BR> carries line structure.
                var cleaned = Regex.Replace(adtext, @"\r|\n", "", RegexOptions.Singleline);
                cleaned = Regex.Replace(cleaned, @"\x95", "", RegexOptions.Singleline);
                cleaned = cleaned.Replace("<P>", "<BR>");

                cleaned = cleaned.TryRemoveMailAddresses();
                cleaned = cleaned.TryRemoveWebAddresses();
                cleaned = cleaned.Resolve();

                _log.Trace($"Setting description text (length: {cleaned?.Length ?? 0} characters)");

                // UTF8-encode de platte tekst en maak er een Base64-string van, zodat
                // niet-ASCII-tekens en quotes veilig in het script terechtkomen.
                var base64Description = Convert.ToBase64String(Encoding.UTF8.GetBytes(cleaned ?? string.Empty));

                // Example: "é" is the UTF-8 bytes C3 A9 and reaches SetTextInLexical as "w6k=";
                // that function comes from the helper script injected here.
                var script = _webView.GetJavascript(Properties.Resources.Helper, "helper");
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken);
                await _webView.ExecuteJavascriptWithResult($"SetTextInLexical('{base64Description}');", cancellationToken);

                // Controleer of de editor daadwerkelijk tekst bevat.
                if (await _webView.ExecuteJavascriptWithResult("GetLengthFromLexical();", cancellationToken) == "0")
                {
                    _log.Error("Text length cannot be read");
                }
                await _webView.ExecuteJavascriptWithResult("TickleLexical();", cancellationToken);
            }
            catch (Exception ex)
            {
                _log.Error("Failed to set description: " + ex.Message, ex);
                HandleError("Error SetDescription : " + ex.Message);
            }
        }

        /// <summary>
        /// Skipped entirely for the "Free key" username. Images are uploaded in list order with a
        /// running index that rises only after a successful upload. A thrown exception gets exactly
        /// one retry of the same image, and a false result, first or on retry, ends the loop so
        /// later images are not uploaded. Cancellation is checked before each image, and each
        /// success is followed by a 2-second pause.
        /// </summary>
        private async Task PlacePictures(List<string> images, CancellationToken cancellationToken)
        {
            if (Get_freeKey())
            {
                return;
            }

            Core.NavigationAsync.Marktplaats.Helpers mpHelper = new Core.NavigationAsync.Marktplaats.Helpers(_webView, cancellationToken);

            int imageNr = 0;
            foreach (var image in images)
            {
                cancellationToken.ThrowIfCancellationRequested();

                _log.Trace("plaatje");

                try
                {
                    if (!await mpHelper.UploadImage(imageNr, image, cancellationToken.CreateChild(milliseconds: imageTimeOut)).ConvertException("Upload image timeout"))
                    {
                        break;
                    }

                }
                catch (Exception)
                {
                    // A second exception here is not caught and leaves PlacePictures.
                    if (!await mpHelper.UploadImage(imageNr, image, cancellationToken.CreateChild(milliseconds: imageTimeOut)).ConvertException("Upload image timeout"))
                    {
                        break;
                    }
                }

                imageNr++;
                await Task.Delay(2000, cancellationToken);
            }
        }

        /// <summary>
        /// Opens the category URL and checks the page. An error-page div, or a first
        /// .message-content about the free-ad maximum whose text holds exactly two equal numbers,
        /// is rejected with an AdVerificationException. Any other message makes the method return
        /// true, which ends FillAsync without filling; no message returns false and filling goes
        /// on. Every exception inside leaves as an AdVerificationException.
        /// </summary>
        private async Task<bool> NavigateCategory(PluginCategory category, CancellationToken cancellationToken)
        {
            try
            {
                await _webView.NavigateAsync(category.Url, cancellationToken.CreateChild(milliseconds: normalTimeOut));

                // The script's value is its last evaluated expression, so the if/else yields
                // "notfound" or "oke" without a return.
                var categoryPage = await _webView.ExecuteJavascriptWithResult("var err=document.querySelector('div.mp-ErrorPage');if(err){'notfound';}else{ 'oke';}", false, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                if (categoryPage == "notfound")
                {
                    throw new AdVerificationException("category niet gevonden");
                }

                var message = await _webView.ExecuteJavascriptWithResult("var ell=document.querySelectorAll('.message-content')[0];if(ell){ell.textContent;}else{ 'niks';}", false, cancellationToken.CreateChild(milliseconds: normalTimeOut));
                if (message != "niks")
                {

                    if (message.Contains("Het maximum voor gratis"))
                    {
                        var matches = Regex.Matches(message, @"\d+");

                        // Example: a message containing the numbers 3 and 3 is rejected; 2 and 3,
                        // or three numbers, are not.
                        if (matches.Count == 2 && matches[0].Value == matches[1].Value)
                        {
                            //FreeAds = format 1x gratis
                            throw new AdVerificationException(message);
                        }
                    }
                    else
                    {
                        //geen problemen met de catlog
                        return true;
                    }

                }
            }
            catch (Exception ex)
            {
                throw new AdVerificationException("category error");
            }
            return false;
        }

        /// <summary>
        /// Injects the helper script, then calls SetFeature once per template feature with name and
        /// value escaped by ToJsString. Answers are ignored and the result is true unless a call
        /// throws.
        /// </summary>
        private async Task<bool> ExecuteFeatureScript(GroupContents content, CancellationToken cancellationToken)
        {
            var script = _webView.GetJavascript(Properties.Resources.Helper, "helper");
            await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(milliseconds: 4000));

            foreach (var feature in content.Template.Features)
            {
                await _webView.ExecuteJavascriptWithResult($"SetFeature({ToJsString(feature.Name)},{ToJsString(feature.Value)})", true, cancellationToken);
            }

            return true;
        }

        /// <summary>
        /// Confirm Ad: click on the place-ad button.
        /// This also checks any errors that appear
        /// </summary>
        /// <param name="content"></param>
        /// <param name="manualClick"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        /// <exception cref="AdVerificationException"></exception>
        public async Task<bool> ConfirmAdAsync(GroupContents content, bool manualClick, CancellationToken cancellationToken)
        {
            // Selects an ad package, submits, handles payment when the package is paid and records
            // the resulting page URL on the content.
            cancellationToken.ThrowIfCancellationRequested();

            // paidAd picks the payment branch after submitting; errorcode only labels the log line
            // when package selection fails.
            var paidAd = false;
            var errorcode = "";

            _log.Debug("selecteer gratis pakket");

            // Verschillende varianten:
            //  - nieuwe smaak:    #bundle-FREE
            //  - oude smaak:      #feature-FREE
            var freeAdNew    = "document.querySelector('#bundle-FREE')";
            var freeAdOld    = "document.querySelector('#feature-FREE')";
            try
            {
                var hasNewFree = await _webView.ElementExistsAsyncNative(freeAdNew, cancellationToken.CreateChild(milliseconds: 5000));
                // The old id is looked for only when the new one is absent, so at most one free
                // option is clicked.
                var hasOldFree = !hasNewFree && await _webView.ElementExistsAsyncNative(freeAdOld, cancellationToken.CreateChild(milliseconds: 5000));

                if (hasNewFree)
                {
                    errorcode = "free";
                    _log.Debug("Clicking on free ad option (bundle-FREE)");
                    await _webView.ClickAsyncNative(freeAdNew, cancellationToken.CreateChild(milliseconds: 5000));
                }
                else if (hasOldFree)
                {
                    errorcode = "free";
                    _log.Debug("Clicking on free ad option (feature-FREE)");
                    await _webView.ClickAsyncNative(freeAdOld, cancellationToken.CreateChild(milliseconds: 5000));
                }
                else
                {
                    // Without a free option the basic package is chosen, the new id when it exists
                    // and otherwise the old id, which is clicked without an existence check.
                    errorcode = "paid";
                    _log.Debug("Free option not available, selecting basic paid option");
                    var paidNew = "document.querySelector('#bundle-BASIC')";
                    var paidOld = "document.querySelector('#feature-BASIC')";

                    if (await _webView.ElementExistsAsyncNative(paidNew, cancellationToken.CreateChild(milliseconds: 5000)))
                    {
                        await _webView.ClickAsyncNative(paidNew, cancellationToken.CreateChild(milliseconds: 5000));
                    }
                    else
                    {
                        await _webView.ClickAsyncNative(paidOld, cancellationToken.CreateChild(milliseconds: 5000));
                    }

                    paidAd = true;
                }
            }
            catch (Exception ex)
            {
                _log.Error($"Failed to select ad package - Error code: {errorcode}, Message: {ex.Message}", ex);
                Console.WriteLine(errorcode);
                // HandleError throws, so a failed package selection ends the method before the
                // submit button is touched.
                HandleError("Kan plaats button niet in drukken");
            }

            await Task.Delay(1000, cancellationToken);

            _log.Debug("confirm button click");

            // nieuwe plaatsknop 
            if (!manualClick)
            {
                // With manualClick false the plugin scrolls to the submit button and clicks it
                // itself.
                await _webView.ScrollIntoFocusAsyncNative("document.querySelector('[data-testid=\"place-listing-submit-button\"]')", cancellationToken, 1);

                await _webView.ClickAsyncNative($"document.querySelector('[data-testid=\"place-listing-submit-button\"]')", cancellationToken);
                // The wait for the next page starts before Verify and is awaited after it, so the
                // page load is already being tracked while validation messages are read.
                var newPage = _webView.WaitForFinishAsync(cancellationToken);

                try
                {
                    // Only an AdVerificationException, raised when the form shows validation
                    // errors, stops placement; any other failure of the check is ignored.
                    await Verify(cancellationToken);
                }
                catch (AdVerificationException)
                {
                    throw;
                }
                catch (Exception)
                {
                }

                await newPage;

                // bij betaalde plaatsing
                if (paidAd)
                {
                    // Paid placement needs the "paywithoneclick" setting at "True" or
                    // AlwaysPlacePaid, otherwise it throws. With only the setting on it still
                    // throws asking for AlwaysPlacePaid, so payment is clicked only when
                    // AlwaysPlacePaid is set.
                    if (_storage.GetPluginSetting("paywithoneclick", "False").Equals("True") || content.Template.AlwaysPlacePaid)
                    {
                        // Als we geset hebben om altijd een betaalde ad te plaatsen dan klikken we zelf op betaal met 1 klik. Alleen als dat vinkje AAN staat
                        if (content.Template.AlwaysPlacePaid)
                        {
                            // The account reference element must exist to pay with one click;
                            // without it placement is refused.
                            await Task.Delay(1000);

                            // klik op het rekeningnummer om met 1 klik te betalen
                            if (!await _webView.ElementExistsAsyncNative($"document.querySelector(\"[data-ref='reference']\")", cancellationToken))
                            {
                                throw new AdVerificationException("Betalen met 1 klik staat niet ingeschakeld.");
                            }
                            await _webView.ClickAsyncNative($"document.querySelector(\"[data-ref='reference']\")", cancellationToken);
                            await Task.Delay(1000);

                            // klikt nu op Wilt u betalen


                            if (await _webView.ElementExistsAsyncNative($"document.querySelector(\"[data-ref='pay']\")", cancellationToken))
                            {
                                await _webView.ClickAsyncNative($"document.querySelector(\"[data-ref='pay']\")", cancellationToken);
                            }



                            // The pay button is clicked only when present, and this wait for the
                            // page load follows either way.
                            newPage = _webView.WaitForFinishAsync(cancellationToken);

                            await newPage;

                        }
                        else
                        {
                            throw new PluginFrameWork.AdVerificationException("Vink 'plaats betaalde advertentie' aan in het advertentie editscherm");
                        }
                    }
                    else
                    {
                        throw new PluginFrameWork.AdVerificationException("Betaalde ad. Schakel 'Met 1 klik betalen in' in Lorvimex");
                    }
                }
            }
            else
            {
                // With manualClick the button is only scrolled into view; WaitForFinishAsync then
                // waits for the page load that the user's own click causes.
                await _webView.ScrollIntoFocusAsyncNative("document.querySelector(\"#syi-place-ad-button\")", cancellationToken, 1);
                await _webView.WaitForFinishAsync(cancellationToken);
            }

            // A page header containing "Betaal je bestelling" means the site still asks for
            // payment, so placement is refused; a missing header gives null and the check is
            // false.
            if ((await _webView.ExecuteJavascriptWithResult("document.querySelector('.page-header').textContent", false, cancellationToken))?.Contains("Betaal je bestelling") ?? false)
            {
                throw new AdVerificationException($"Dit is een betaalde ad");
            }
            try
            {
                // The URL read gets 10 seconds, or 60 when the user clicks by hand.
                var timeoutInMilliSeconds = 10000;

                if (manualClick)
                {
                    timeoutInMilliSeconds = 60000;
                }

                // The URL of the page after placing becomes LastPlacedUrl, from which DeleteAsync
                // later takes the ad id.
                content.LastPlacedUrl = await _webView.ExecuteJavascriptWithResult($"document.URL", true, cancellationToken.CreateChild(milliseconds: timeoutInMilliSeconds));
                content.LastPlaced = DateTime.Now;
                if (string.IsNullOrWhiteSpace(content.LastPlacedUrl))
                {
                    throw new Exception("Kon geen ad id vinden. Dubbelplaatsing mogelijk!");
                }
            }
            catch (Exception x)
            {
                _log.Fatal("Could not retrieve ad id!");
                // LastPlaced is stamped even when the URL could not be read, before the exception
                // goes on.
                content.LastPlaced = DateTime.Now;
                throw;
            }

            return true;
        }

        /// <summary>
        /// Waits one second, then joins the innerHTML of all validation-error spans with "|" and
        /// checks the length. Length "0" returns true; otherwise the joined text, e.g. "Titel is
        /// verplicht|Prijs ontbreekt", becomes the message of an AdVerificationException. The
        /// script runs a second time to build that message, so it reflects the page at that second
        /// read.
        /// </summary>
        private async Task<bool> Verify(CancellationToken cancellationToken)
        {
            await Task.Delay(1000, cancellationToken);

            if ((await this._webView.ExecuteJavascriptWithResult("Array.prototype.map.call(document.querySelectorAll(\"span.invalid-message[data-sem='validationError']\"),function(el){return el.innerHTML;}).join(\"|\").length", true, cancellationToken.CreateChild(milliseconds: normalTimeOut))).Equals("0"))
            {
                return (true);
            }

            throw new AdVerificationException(await this._webView.ExecuteJavascriptWithResult("Array.prototype.map.call(document.querySelectorAll(\"span.invalid-message[data-sem='validationError']\"),function(el){return el.innerHTML;}).join(\"|\")", true, cancellationToken.CreateChild(milliseconds: normalTimeOut)));
        }


        /// <summary>
        /// Chooses the delete route. guessMode goes straight to title matching. Otherwise an id is
        /// taken from LastPlacedUrl, and if AdExistsAsync finds that ad, the confirm-dialog script
        /// runs on the ad page it opened; success requires that script to have clicked a button.
        /// Failing that, an SKU found in the description is searched for; every other path ends in
        /// deleting by the template title.
        /// </summary>
        public async Task<DeleteResult> DeleteAsync(GroupContents content, bool guessMode, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();

            if (guessMode)
            {
                return await DeleteByTitleAsync(content.Template.Title, "", cancellationToken);
            }

            var id = string.Empty;

            if (!string.IsNullOrEmpty(content.LastPlacedUrl))
            {
                // "m" followed by at least six digits, e.g. a URL ending in /m2045678901-fiets
                // gives 2045678901.
                var idmatch = Regex.Match(content.LastPlacedUrl, @"m(\d{6,})");
                if (idmatch.Success)
                {
                    id = idmatch.Groups[1].Value;
                }
                else
                {
                    // Backup: alle cijfers uit de url (bijv. /12345678)
                    id = Regex.Replace(content.LastPlacedUrl, @"[^\d]", "");
                }
                _log.Debug($"Extracted ad ID from URL: {id} (url: {content.LastPlacedUrl})");
            }
            else
            {
                _log.Warn("Geen LastPlacedUrl opgeslagen - kan niet op id verwijderen, val terug op titel");
            }

            cancellationToken.ThrowIfCancellationRequested();
            var adExists = !string.IsNullOrEmpty(id);
            if (adExists)
            {
                adExists = await AdExistsAsync(id, cancellationToken);
            }

            if (adExists)
            {
                // Klikt bij zowel de nieuwe (variant 1) als de bevestigdialoog (variant 2)
                // op de juiste knop. Retourneert 'true' als er iets geklikt is.
                var confirmResult = await _webView.ExecuteJavascriptWithResult(ConfirmNoDealScript, true, cancellationToken);

                // "true" in any case and with any surrounding spaces counts; anything else reports
                // Failed without trying another route.
                if (confirmResult.Trim().ToLower() != "true")
                {
                    _log.Warn("Bevestigknop voor verwijderen niet gevonden");
                    return DeleteResult.Failed;
                }

                _log.Debug("Waiting for new page");
                await _webView.WaitForFinishAsync(cancellationToken);
                _log.Debug("Waiting done");
                return DeleteResult.Success;
            }

            // The SKU route needs a non-null SKU longer than four characters that also appears in
            // the description; the search covers title and description and follows the first
            // result's link.
            if (content.Template.SKU is not null && content.Template.SKU.Length > 4 && content.Template.Description.Contains(content.Template.SKU))
            {
                var searchurl = "https://www.2dehands.be/z.html?query=\"" + System.Web.HttpUtility.UrlEncode(content.Template.SKU) + "\"&searchOnTitleAndDescription=true";
                await _webView.NavigateAsync(searchurl, cancellationToken);
                searchurl = await _webView.ExecuteJavascriptWithResult($"document.querySelector('.listing-title-description .heading a').href", false, cancellationToken);
                if (!string.IsNullOrEmpty(searchurl) && !searchurl.Equals("undefined"))
                {
                    await _webView.NavigateAsync(searchurl, cancellationToken);
                    // At least one edit control must be on the opened ad page before it is
                    // deleted; an unparseable count stays 0 and skips the deletion.
                    var editvisible = await _webView.ExecuteJavascriptWithResult($"document.querySelectorAll('[data-action=edit]').length", true, cancellationToken);
                    int.TryParse(editvisible, out int edits);
                    if (edits > 0)
                    {
                        // The digits of the last breadcrumb become the id that DeleteByTitleAsync
                        // must then find among the seller's listings.
                        id = await _webView.ExecuteJavascriptWithResult($"document.querySelector('li .mp-Nav-breadcrumb-item, .crumb:last-child').innerHTML", true, cancellationToken);
                        // Alleen de cijfers overhouden
                        id = Regex.Replace(id, @"[^\d]", "");
                        var script = "var ell=document.querySelector('#title'); if(ell) { ell.textContent; } else {''; }";
                        var title = await _webView.ExecuteJavascriptWithResult(script, true, cancellationToken);
                        return await DeleteByTitleAsync(title, id, cancellationToken);
                    }
                }
                else
                {
                    _log.Debug("SKU-zoekactie leverde geen advertentie op");
                }
            }

            _log.Warn($"Id-route leverde niets op (id: '{id}'); val terug op verwijderen via titel: {content.Template.Title}");
            return await DeleteByTitleAsync(content.Template.Title, "", cancellationToken);
        }

        /// <summary>
        /// Deletes one listing from the seller overview. After opening the overview and filtering
        /// it by title, an empty thisIdMustExist selects rows by title, while a given id must be
        /// present and is selected by its checkbox. A title with no match or an absent id gives
        /// NotFound, an id that cannot be selected gives Failed, and Success comes only from a
        /// confirmed DeleteFromSearchAsync. The 90-second deleteToken covers the search, selection
        /// and delete steps.
        /// </summary>
        private async Task<DeleteResult> DeleteByTitleAsync(string title, string thisIdMustExist, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();

            // Verwijdering MOET bevestigd zijn voordat we 'Success' teruggeven.
            var deleteToken = cancellationToken.CreateChild(milliseconds: 90000);

            await StartCookieAutoKiller(cancellationToken);
            var url = $"{Protocol}{Domain}/my-account/sell/index.html";
            await _webView.NavigateAsync(url, cancellationToken.CreateChild(milliseconds: normalTimeOut), "my-account/sell");

            deleteToken.ThrowIfCancellationRequested();
            await SearchResultsAsync(title, deleteToken);

            deleteToken.ThrowIfCancellationRequested();
            if (thisIdMustExist == "")
            {
                // De zoekactie vond de advertentie niet. Dan valt er niets
                // te verwijderen en is NotFound het juiste antwoord.
                if (!await SelectAdInSearchByTitle(title, deleteToken))
                {
                    return DeleteResult.NotFound;
                }
                deleteToken.ThrowIfCancellationRequested();
            }
            else
            {
                if (await SearchResultExists(thisIdMustExist, deleteToken))
                {
                    deleteToken.ThrowIfCancellationRequested();
                    // Only the first run of digits is used, e.g. "m2045678901" gives 2045678901.
                    if (!await SelectAdInSearchById(Regex.Match(thisIdMustExist, @"\d+").ToString(), deleteToken))
                    {
                        return DeleteResult.Failed;
                    }
                    deleteToken.ThrowIfCancellationRequested();
                }
                else
                {
                    return DeleteResult.NotFound;
                }
            }

            deleteToken.ThrowIfCancellationRequested();
            if (await DeleteFromSearchAsync(deleteToken))
            {
                return DeleteResult.Success;
            }

            return DeleteResult.Failed;
        }

        /// <summary>
        /// Verwijdert de geselecteerde(n) advertentie(s) vanuit de zoekresultaten,
        /// en bevestigt dit.
        /// </summary>
        public async Task<bool> DeleteFromSearchAsync(CancellationToken cancellationToken)
        {
            // De knop is een <button> met data-testid="delete-ads-button" (of de oude #verkopen-delete).
            var isEnabled = await _webView.ExecuteJavascriptWithResult(
                "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); btn ? (!btn.disabled).toString() : 'false';",
                true,
                cancellationToken);

            // The button state is read as text; anything other than "true", in any case, returns
            // false without a click.
            if (isEnabled.Trim().ToLower() == "true")
            {
                // .click() werkt niet op een disabled knop, maar deze is hier bewezen actief.
                await _webView.ExecuteJavascriptWithResult(
                    "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); if(btn) btn.click();",
                    true,
                    cancellationToken);

                // Het bevestigdialoog kan pas verschijnen nadat de web-component hem
                // geladen heeft, daarom pollen we ruim (10 s) in plaats van met vaste delays.
                //
                // BELANGRIJK: een verdwenen dialoog is GEEN bewijs dat de verwijdering gelukt is.
                // Daarom controleren we actief dat er na afloop geen advertentie meer
                // aangevinkt staat in de zoekresultaten. Staat er nog ergens een vinkje,
                // dan geven we false terug zodat de aanroeper niets succesvols rapporteert.
                return await Core.TimeOut.WaitTask(new TimeSpan(0, 0, 0, 10), cancellationToken, async (timeleft) =>
                {
                    // Eerst kijken of de success-melding al zichtbaar is (bijv. na een race)
                    var successMsg = "var ell = document.querySelector(\".zero-results-filter\"); if(ell) ell.textContent.trim(); else '';";
                    var result = await _webView.ExecuteJavascriptWithResult(successMsg, cancellationToken);

                    // A results message containing "geen advertenties" counts as success at once,
                    // e.g. when the last selected ad was already removed.
                    if (result != null && result.Contains("geen advertenties"))
                        return true;

                    // Bevestigen via de dialog (herkent zowel nieuwe knoppen als de dialog zelf)
                    var confirmResult = await _webView.ExecuteJavascriptWithResult(
                        ConfirmNoDealScript,
                        true, cancellationToken);

                    // No recognised confirm button means this round did not confirm the deletion.
                    if (confirmResult.Trim().ToLower() != "true")
                        return false;

                    _log.Debug("Confirm dialog bevestigd, wachten tot deze sluit");

                    // Geef de dialoog even ruimte om daadwerkelijk te sluiten en de actie uit te voeren
                    await Task.Delay(1500, cancellationToken);

                    // Controle: staan er nog aangevinkte advertentie-rijen over?
                    var remaining = await _webView.ExecuteJavascriptWithResult(SelectedRowsRemainingScript, true, cancellationToken);
                    // Any count other than "0", e.g. "1", means a selected row survived and the
                    // round fails.
                    if (remaining.Trim() != "0")
                    {
                        _log.Warn($"Dialog bevestigd maar er staan nog {remaining} aangevinkte advertenties - opnieuw proberen");
                        return false;
                    }

                    // Alleen 'geslaagd' als de dialoog weg is EN er niets meer aangevinkt staat.
                    var dialogGone = await _webView.ExecuteJavascriptWithResult(
                        "(!document.querySelector('[role=\"dialog\"]')).toString();",
                        true, cancellationToken);

                    // True only when no element with role dialog remains after the checks above.
                    return dialogGone.Trim().ToLower() == "true";
                }).Log();
            }

            return false;
        }

        /// <summary>
        /// Controleert in de zoekresultaten of de verwachte advertentie aanwezig is
        /// via de opgegeven titel. Bij aanwezigheid wordt het selectievakje
        /// aangevinkt, zodat deze ad verwijderd kan worden
        /// </summary>
        /// <param name="title"></param>
        /// <param name="token"></param>
        public async Task<bool> SelectAdInSearchByTitle(string title, CancellationToken token)
        {
            await Task.Delay(2000, token);

            // The title is normalised as for the search box, and the script normalises both sides
            // again, so brackets, quote style, spacing and case do not affect matching.
            title = TitleToFind(title);


            _log.Debug("Zoeken op genormaliseerde titel: " + title);

            // Every row whose title matches gets its checkbox ticked, so two listings with the
            // same title are selected together. The script answers "true" when at least one row
            // matched, even if its box was already ticked.
            var findTitleScript = @"

// 2dehands is overgestapt op het 'hz-' design system met CSS-modules.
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

var titletofind = {0};
FindTitle(titletofind);
";
            // The placeholder is replaced with a ToJsString literal rather than using
            // string.Format, which would fail on the script's many braces.
            findTitleScript = findTitleScript.Replace("{0}", ToJsString(title));
            // A match alone is not enough: DeleteButtonActivated, defined by the script just run,
            // must also report the delete button as enabled.
            if(await _webView.ExecuteJavascriptWithResult(findTitleScript, token) == "true")
            {
                var result = await _webView.ExecuteJavascriptWithResult("DeleteButtonActivated()", token);

                if(result == "true")
                {
                    return (true);
                }
            }

            return (false);
        }


        public async Task<bool> SelectAdInSearchById(string id, CancellationToken token)
        {
            await Task.Delay(2000);

            // Selectie via het advertentie-id:
            //  - nieuwe lijst:  value="m{id}" of value="{id}"
            //  - oude lijst:    data-ad-id="{id}"
            var lookup =
                $"var cb = document.querySelector(\"input.hz-SelectionInput-Input[value='m{id}'],input.hz-SelectionInput-Input[value='{id}']\")" +
                $" || document.querySelector(\"input.verkopen-select[data-ad-id='{id}']\");";

            // lookup declares cb anew in each script run; it tries the new list's value "m{id}" or
            // "{id}", then the old list's data-ad-id. Example: id 2045678901 matches value
            // "m2045678901".
            await _webView.ExecuteJavascriptWithResult(
                lookup + " if(cb) cb.click();",
                token
            );

            var cbChecked = await _webView.ExecuteJavascriptWithResult(
                lookup + " cb ? cb.checked.toString() : 'false';",
                false, token);

            // Clicks again once a second until the checkbox reads "true"; there is no attempt
            // limit, and the token, checked after each round, is the only other way out.
            while (!cbChecked.ToLower().Equals("true"))
            {
                await Task.Delay(1000);
                await _webView.ExecuteJavascriptWithResult(lookup + " if(cb) cb.click();", token);
                cbChecked = await _webView.ExecuteJavascriptWithResult(
                    lookup + " cb ? cb.checked.toString() : 'false';",
                    false, token);
                token.ThrowIfCancellationRequested();
            }

            _log.Debug("checked = {0}", cbChecked);

            var deleteEnabled = "var btn = document.querySelector('button[data-testid=\"delete-ads-button\"]') || document.querySelector('#verkopen-delete'); btn ? (!btn.disabled).toString() : 'false';";
            var enabled = await _webView.ExecuteJavascriptWithResult(deleteEnabled, true, token);

            _log.Debug("Delete button active: {0}", enabled);
            // The result is the enabled state of the delete button, not of the checkbox.
            return (enabled.ToLower() == "true");
        }


        /// <summary>
        /// Opens the seller view of ad m{id}, injects the delete helper and asks AdExistsNew; only
        /// a trimmed, case-insensitive "true" returns true. Errors are printed and then thrown
        /// through HandleError as "Ad Exists failed", so false means the page answered with
        /// something other than "true".
        /// </summary>
        public async Task<bool> AdExistsAsync(string id, CancellationToken token)
        {
            var url = $"{Protocol}{Domain}/seller/view/m{id}";
            try
            {
                await _webView.NavigateAsync(url, token.CreateChild(milliseconds: 10000));
                await Task.Delay(200, token).Log();
                var script = _webView.GetJavascript(Properties.Resources.delete_helper, "deletehelper");
                await _webView.ExecuteJavascriptWithResult(script, false, token.CreateChild(milliseconds: 10000));
                await Task.Delay(200, token).Log();
                var r = await _webView.ExecuteJavascriptWithResult($"AdExistsNew();", true, token.CreateChild(milliseconds: 10000)).Log();
                if (r.Trim().ToLower().Equals("true"))
                {
                    return true;
                }
            }
            catch (Exception e) { Console.WriteLine(e); HandleError("Ad Exists failed"); }
            return false;
        }

        /// <summary>
        /// Counts checkboxes for the id in both list designs and reports true for any answer other
        /// than "0".
        /// </summary>
        public async Task<bool> SearchResultExists(string id, CancellationToken token)
        {
            var script = $@" (document.querySelectorAll(""input.hz-SelectionInput-Input[value='m{id}'],input.hz-SelectionInput-Input[value='{id}']"").length + document.querySelectorAll(""input.verkopen-select[data-ad-id='{id}']"").length).toString(); ";
            var result = await _webView.ExecuteJavascriptWithResult(script, token);
            return result != "0";
        }
        /// <summary>
        /// Narrows the seller overview to a title and always returns true. After the listing body
        /// appears, fewer than ten rows end the method at once; an unreadable count goes on to the
        /// search box. The search term is TitleToFind's result with brackets and quotes turned into
        /// spaces, e.g. Lamp [rood] "XL" becomes Lamp rood XL.
        /// </summary>
        public async Task<bool> SearchResultsAsync(string title, CancellationToken token)
        {
            _log.Trace($"Wait until listing body exists");
            await _webView.WaitUntilExistsAsyncNative("document.querySelector(\"#ad-listing-table-body\")", token);

            var countScript = "document.querySelectorAll('#ad-listing-table-body .ad-listing').length;";
            var countStr = await _webView.ExecuteJavascriptWithResult(countScript, true, token);

            int adCount = 0;
            if (countStr != null && int.TryParse(countStr, out adCount))
            {
                _log.Trace($"Found {adCount} ads on the page");

                // Less than 10 -> skip search box
                if (adCount < 10)
                {
                    _log.Trace($"Less than 10 ads present. Skipping search/filter because searchbox is hidden.");
                    return true;
                }
            }

            _log.Trace($"10 or more ads present. Waiting for searchbox...");
            await _webView.WaitUntilExistsAsyncNative("document.querySelector(\"#TextField-\")", token);

            var t = TitleToFind(title);
            // Brackets and quotes are swapped for spaces because FixTitle turned ( ) into [ ] and
            // older ads have escaped quotes. The page's filter would otherwise miss the listing.
            t = Regex.Replace(t, @"[()\[\]""']", " ");
            t = Regex.Replace(t, @"\s+", " ").Trim();

            _log.Trace("Injecting search term: " + t);

            // The value is set through the HTMLInputElement prototype setter and then input and
            // change events are fired, so a framework that tracks the field's value notices the
            // new text; assigning input.value directly can go unnoticed by such frameworks.
            var setInputValue = $@"
        (function() {{
            const input = document.querySelector('#TextField-');
            if (input) {{
                const setter = Object.getOwnPropertyDescriptor(window.HTMLInputElement.prototype, 'value').set;
                setter.call(input, {ToJsString(t)});
                input.dispatchEvent(new Event('input', {{ bubbles: true }}));
                input.dispatchEvent(new Event('change', {{ bubbles: true }}));
            }}
        }})();";

            await _webView.ExecuteJavascriptWithResult(setInputValue, token).Log();

            _log.Trace("Waiting for filter to apply");
            // No check follows this pause; the selection methods scan the rows after their own
            // two-second wait.
            await Task.Delay(800, token);

            _log.Trace("Search completed");
            return true;
        }

        /// <summary>
        /// Looks up the category by exact URL in the list loaded by Init; an unknown URL gives -1.
        /// With PriceInfo of the form free|price the first part is the free count, e.g. "3|1,95"
        /// gives 3; PriceInfo without "|" falls back to the category's FreeAds, and a first part
        /// that does not parse gives 0.
        /// </summary>
        public int GetFreeAdsForCategory(string category)
        {
            PluginCategory cat = _catList.Find(x => x.Url.Equals(category));
            if (cat is null) return -1;

            var split = cat.PriceInfo.Split("|").ToList();

            if (split.Count() <= 1) { return cat.FreeAds; }

            int.TryParse(split.First().Replace(",", "."), NumberStyles.Currency, CultureInfo.InvariantCulture, out int p);
            return p;
        }

        /// <summary>
        /// Same lookup; an unknown URL gives 0. The price is the last "|" part, or the whole
        /// PriceInfo when there is no "|", with a comma read as the decimal point, e.g. "3|1,95"
        /// gives 1.95 and "2,50" gives 2.5; unparseable text gives 0.
        /// </summary>
        public double GetPriceForCategory(string category)
        {
            PluginCategory cat = _catList.Find(x => x.Url.Equals(category));
            if (cat is null) return 0;

            var split = cat.PriceInfo.Split("|").ToList();
            double.TryParse((split.Count() <= 1 ? split.First() : split.Last()).Replace(",", "."), NumberStyles.Currency, CultureInfo.InvariantCulture, out double p);
            return p;
        }
        /// <summary>
        /// When the ad-type control exists, reads it twice three seconds apart and clicks it only
        /// if both reads give "0"; the result is always "1".
        /// </summary>
        private async Task<string> ChangeAdMarktToRegular(CancellationToken cancellationToken)
        {
            _log.Debug("Checking for admarkt account");
            if (await _webView.ElementExistsAsyncNative("document.querySelector(\"#aurora-ad-type\")", cancellationToken))
            {
                if (await _webView.ExecuteJavascriptWithResult("document.querySelector(\"#aurora-ad-type:checked\").length", cancellationToken) == "0")
                {
                    await Task.Delay(TimeSpan.FromSeconds(3), cancellationToken);
                    if (await _webView.ExecuteJavascriptWithResult("document.querySelector(\"#aurora-ad-type:checked\").length", cancellationToken) == "0")
                    {
                        await _webView.ClickAsyncNative($"document.querySelector(\"#aurora-ad-type\")", cancellationToken);
                    }
                }
            }
            return "1";
        }

        /// <summary>
        /// Always completes with null.
        /// </summary>
        public Task<PluginCategory> GetCategory()
        {
            return Task.FromResult<PluginCategory>(null);
        }

        /// <summary>
        /// Collects the visible checkboxes and select boxes inside the block three parent levels
        /// above the first span containing "Kenmerken" and returns them as PluginFeature objects
        /// deserialised from JSON. Checkboxes carry their checked state and the values true and
        /// false; selects carry their option texts without the "Kies..." placeholder. Selects
        /// labelled "Conditie", unlabelled ones and those with at most one option are left out, so
        /// condition stays with SetCondition.
        /// </summary>
        public async Task<List<PluginFeature>> ReadFeatures()
        {
            var readFeaturesScript = @"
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


            // The JSON text is the script's last expression and is produced only when the
            // "Kenmerken" span was found; the call runs without cancellation.
            var jsonstring = await _webView.ExecuteJavascriptWithResult(readFeaturesScript, true, CancellationToken.None);
            return JsonConvert.DeserializeObject<List<PluginFeature>>(jsonstring);
        }

        /// <summary>
        /// True when the URL contains, ignoring case, BeforeResourceName or either of two other
        /// fixed substrings.
        /// </summary>
        public bool OnBeforeResource(string url)
        {
            return (url.ToLower().Contains(BeforeResourceName) ||
                url.ToLower().Contains("ebay") ||
                url.ToLower().Contains("lorvimex"));
        }

        /// <summary>
        /// Always reports Ok.
        /// </summary>
        public PluginStatus Status() => PluginStatus.Ok;

        /// <summary>
        /// Both overloads always throw: this one wraps the text in a plain Exception and the other
        /// throws the given one. Code after a HandleError call never runs, and the stack trace
        /// starts in HandleError.
        /// </summary>
        private void HandleError(string errorMessage)
        {
            HandleError(new Exception(errorMessage));
        }
        private void HandleError(Exception ex)
        {
            throw ex;
        }
    }
}
