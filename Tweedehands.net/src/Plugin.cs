/*
 * Drives an embedded web view to log in to Tweedehands.net, fill in and submit the ad form, and
 * delete an ad by its title. LoginAsync must run first: it tries to sign out, types the account
 * credentials, waits for the "mijn_advertenties" page and injects the Helper script. FillAsync
 * then loads the placement page with up to ten tries and fills category, title, price, condition,
 * features, website and description through injected JavaScript functions. It also uploads up to
 * eight distinct images, waiting on a JavaScript callback and a TaskCompletionSource for each one.
 * ConfirmAdAsync submits the form, checks the confirmation text and counts the ad against a daily
 * limit that FillAsync and DeleteAsync also check. Most failures go to HandleError, which logs
 * them and throws, ending the current operation.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Core;
using NLog;
using Engine.Strings;
using Newtonsoft.Json;
using PluginFrameWork;
using PluginFrameWork.Ads;
using Tweedehands.net.Properties;

namespace Tweedehands.net
{
    /// <summary>
    /// Registers the plugin with the framework under this name, with delete support and no time
    /// slot, default delay or one-click payment.
    /// </summary>
    [PluginFrameWork.Plugin("Tweedehands.net",
                            DisplayName         = "Tweedehands.net",
                            HasTimeSlot         = false,
                            DefaultDelayInDays  = 0,
                            HasDelete           = true,
                            HasPayWithOneClick  = false)]

    public class Plugin : IPluginAsync
    {
        /// <summary>
        /// Shared by every method; HandleError writes each error here at Fatal level before
        /// throwing it.
        /// </summary>
        private readonly NLog.Logger _log = NLog.LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Set in Init; every page action goes through it, so Init must run before any other
        /// method.
        /// </summary>
        private IWebView                   _webView;
        private IPluginPersistentStorage   _persistentStorage;
        /// <summary>
        /// Categories loaded from persistent storage in Init; the price and free-ads lookups match
        /// a category string against their Url.
        /// </summary>
        private List<PluginCategory>       _catList;

        private const string  Protocol = "http://www.";
        private const string  Domain   = "tweedehands.net";
        /// <summary>
        /// The upload loop passes images 1 to 8 and breaks on the ninth.
        /// </summary>
        private const int     MaxPictures = 8;
        /// <summary>
        /// Used to pick this plugin's features out of the template and to name the daily limit.
        /// </summary>
        private const string  PluginName = "Tweedehands.net";
        
        /// <summary>
        /// Image upload callback
        /// </summary>
        private TaskCompletionSource<bool> _tcsImageUploaded;
        
        /// <summary>
        /// Stores the dependencies, loads the categories and registers the callback names that page
        /// scripts may call; AttachCallbacks later binds a handler to "imageUploaded".
        /// </summary>
        public void Init(PluginFrameWork.IWebView webView, IPluginPersistentStorage persistentStorage)
        {
            _webView           = webView; 
            _persistentStorage = persistentStorage;
            _catList           = _persistentStorage.GetPluginObjects<PluginFrameWork.Ads.PluginCategory>(true);
            _webView.DefineJavascriptCallback("ScanPage");
            _webView.DefineJavascriptCallback("imageUploaded");
            _webView.DefineJavascriptCallback("imageDelete");
            // The LicensedDailyAdds field initializer has already run when Init executes, so the
            // limit is created with 600.
            _dailyLimit = new Core.Lorvimex.DailyPlaceLimit(PluginName, LicensedDailyAdds);
            _log.Debug("init ready");

        }

        /// <summary>
        /// Shape of each entry in the JSON list kept in a category's Url; SetCategories uses only
        /// Text.
        /// </summary>
        public class TweedehandsNetSelect
        {
            public string Text;
            public string Id;
        }

        /// <summary>
        /// Fixed login page address, navigated to by LoginAsync.
        /// </summary>
        public string GetLoginUrl()
        {
            return $"http://www.tweedehands.net/login.php";
        }
        
        /// <summary>
        /// Login:
        /// - go to the login page
        /// - login
        /// Note: all of the "await"'S are not neccesary, you could replace it with a return statement
        /// </summary>
        /// <param name="account"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        public async Task<bool> LoginAsync(Account account, CancellationToken cancellationToken)
        {
            _log.Debug("LoginAsync");
            await _webView.NavigateAsync($"{Protocol}{Domain}", cancellationToken);

            try
            {
                // The logout attempt gets its own 10 s child token, and any failure is ignored so
                // a session that is not logged in still continues.
                await _webView.NavigateAsync($"{Protocol}{Domain}/loguit.php", cancellationToken.CreateChild(10000));
            }
            catch
            {
                //remember, not all of the website have this page : just continue on error
            }
            
            try
            {
                var url = GetLoginUrl();
                await _webView.NavigateAsync(url, cancellationToken.CreateChild(700000), "login");
            }
            catch (Exception e)
            {
                // Each step wraps its failure in an AccountException, and HandleError throws it,
                // so a failed step ends the login before later fields are touched.
                HandleError(new AccountException("Fout Login: loginpage not found " + e.Message, e));
            }

            try
            {
                var selector = Core.NavigationAsyncNative.Helpers.CreateSelectorNative("usrname");
                await _webView.SetTextBoxAsyncNative(selector, account.Name, cancellationToken.CreateChild(700000));
            }
            catch (Exception e)
            {
                HandleError(new AccountException("Fout Login: email field " + e.Message, e));
            }

            try
            {
                var selector = Core.NavigationAsyncNative.Helpers.CreateSelectorNative("passwd");
                await _webView.SetTextBoxAsyncNative(selector, account.Password, cancellationToken.CreateChild(700000));
            }
            catch (Exception e)
            {
                HandleError(new AccountException("Fout Login: password field " + e.Message, e));
            }

            try
            {
                // The wait for the "mijn_advertenties" page is created before the click and
                // awaited after it, so a rejected login shows up as a failure of this wait.
                var waitPage = _webView.WaitForFinishAsync(cancellationToken.CreateChild(700000), "mijn_advertenties");
                // Finds the first button whose text, lower-cased, is exactly "inloggen" and clicks
                // it.
                await _webView.ClickAsyncNative("Array.from(document.querySelectorAll('button')).find(el => el.textContent.toLowerCase() === 'inloggen')", cancellationToken.CreateChild(700000));
                await waitPage;
            }
            catch (Exception e)
            {
                // Reads the text of the first div.alert, or the literal text 'null' when there is
                // none, so the thrown AccountException carries the site's own alert message when
                // one is shown.
                var errorMessage = await _webView.ExecuteJavascriptWithResult(
                   "(document.querySelector('div.alert') ? document.querySelector('div.alert').textContent : 'null')",
                    true, 
                    cancellationToken.CreateChild(700000));
                
                if (errorMessage != "null")
                {
                    HandleError(new AccountException(errorMessage, e));//an alert is shown - stop login proces
                }

                HandleError(new AccountException(errorMessage, e));
            }

            // The Helper resource defines CloseCookieDialog, which is called next; FillAsync
            // injects Helper again after its own navigation, because loading a new page drops
            // injected functions.
            var helperScript = _webView.GetJavascript(Properties.Resources.Helper, "Helper");
            await _webView.ExecuteJavascriptWithResult(helperScript, false, cancellationToken.CreateChild(700000));
            await _webView.ExecuteJavascriptWithResult("CloseCookieDialog()", true, cancellationToken.CreateChild(700000));

            _log.Debug("LoginAsync succesfull");
            // Reached only when no step threw, so failures surface as exceptions and never as
            // false.
            return true;
        }

        private readonly int              LicensedDailyAdds = 600;
        /// <summary>
        /// Checked by FillAsync and DeleteAsync through Expired, and raised by ConfirmAdAsync only
        /// after a confirmed placement.
        /// </summary>
        private Core.Lorvimex.DailyPlaceLimit  _dailyLimit;

        /// <summary>
        /// Fill in the ad - no confirm!
        /// Note: all of the "await"'S are not neccesary, you could replace it with return statement
        /// </summary>
        /// <param name="content"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        public async Task<bool> FillAsync(Account account, GroupContents content, CancellationToken cancellationToken)
        {
            _log.Debug("FillAsync");
            const string Url = Protocol + Domain + "/plaats_advertentie.php";
            
            // Once the daily limit is reached, HandleError throws here and nothing is navigated or
            // filled.
            if (_dailyLimit.Expired())
            {
                HandleError(new AccountException("Dag limiet bereikt"));
            }
            
            var HelperScript = _webView.GetJavascript(Properties.Resources.Helper, "Helper");
            // Stays true only if all ten tries report a load error.
            var dead = true;
            // Each try navigates with a 1 s child token, waits 1 s, injects Helper and calls
            // CheckLoadError; an exception from NavigateAsync is not caught here and ends
            // FillAsync at once.
            for (var i = 0; i < 10; i++)
            {
                await _webView.NavigateAsync(Url, cancellationToken.CreateChild(1000), "plaats_advertentie");
                await Task.Delay(1000, cancellationToken);
                await _webView.ExecuteJavascriptWithResult(HelperScript, false, cancellationToken.CreateChild(10000));
                var loadError = await _webView.ExecuteJavascriptWithResult("CheckLoadError();", true, cancellationToken.CreateChild(10000));
                // The script result arrives as text; only "False" counts as a good load, and any
                // other text, including an empty one, leads to another try.
                if (loadError.Equals("False"))
                {
                    dead = false;
                    break;
                }
                
            }
            if (dead)
            {
                HandleError("website not loaded");
            }
            // Fields are filled in this fixed order, each step awaiting the previous one;
            // SetCondition injects the SetFeature script that SetFeatures and SetUrl call
            // afterwards, and an exception from any step leaves the form partly filled.
            await SetCategories(content.Category.Url, cancellationToken);
            await SetTitle(content.Template.Title, cancellationToken);
            await SetPrice(content.Template.Price, content.Template.PriceOption, cancellationToken);
            await SetCondition(content.Template.Condition, cancellationToken);
            await SetFeatures(content.Template.Features, cancellationToken);
            await SetUrl(content.Template.Url, cancellationToken);
            await SetDescription(content.Template.Description, content.Template.Footer, cancellationToken);
            await UploadImagesInAd(content, cancellationToken);

            _log.Debug("FillAsync succes");
            return true;
        }

        /// <summary>
        /// The category's Url holds a JSON list of TweedehandsNetSelect entries; each entry's Text
        /// is passed in list order to the page's SetRubriek function.
        /// </summary>
        private async Task SetCategories(string serializedObject, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            try
            {         
                // Invalid JSON throws here and reaches the outer catch, which writes it to the
                // console and rethrows it.
                var setCatObjects = JsonConvert.DeserializeObject<List<TweedehandsNetSelect>>(serializedObject);

                foreach (var item in setCatObjects)
                {
                    cancellationToken.ThrowIfCancellationRequested();
                    try
                    {
                        // EscapeJs keeps the text a single-quoted JavaScript literal, e.g. Auto's
                        // becomes Auto\'s.
                        string script = $"SetRubriek('{EscapeJs(item.Text)}')";
                        await _webView.ExecuteJavascriptWithResult(script, true, cancellationToken.CreateChild(20000));
                    }
                    catch (Exception e)
                    {    
                        HandleError($"Fout FillAsync: Listitem: {item.Text} niet gevonden" + e.Message);
                    }
                    // Waits one second after each selection before sending the next one.
                    await Task.Delay(1000,cancellationToken);
                }
            }
            catch (Exception e)
            {
                // The exception from HandleError is rethrown here, so it still ends FillAsync.
                Console.WriteLine(e);
                throw;
            }
            cancellationToken.ThrowIfCancellationRequested();
        }

        private async Task SetTitle(string title, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();

            try
            {
                // A failure to set the "titel" field throws through HandleError.
                var selector = _webView.CreateSelectorNative("titel");
                await _webView.SetTextBoxAsyncNative(selector, title, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan titel niet invullen: " + e.Message);
            }
        }

        /// <summary>
        /// The price text is always typed as given; the price option then decides whether a second
        /// field is also set.
        /// </summary>
        private async Task SetPrice(string price, PriceOption templatePriceOption, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            try
            {
                var selector = _webView.CreateSelectorNative("prijs");
                await _webView.SetTextBoxAsyncNative(selector, price, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan prijs niet invullen: " + e.Message);
            }
            // On_Demand chooses "n.v.t." in the "altprijs" select box.
            if (templatePriceOption == PriceOption.On_Demand)
            {
                try
                {
                    var selector = _webView.CreateSelectorNative("altprijs");
                    await _webView.SetSelectBoxAsyncNative(selector, "n.v.t.", cancellationToken.CreateChild(20000));
                }
                catch (Exception e)
                {
                    HandleError("Fout FillAsync: lan prijstype niet invullen " + e.Message);
                }
            }
            // From and Fixed_Bid_Possible tick the "adstoestaan" checkbox; other options set only
            // the price text.
            if (templatePriceOption == PriceOption.From || templatePriceOption == PriceOption.Fixed_Bid_Possible)
            {
                try
                {
                    var selector = _webView.CreateSelectorNative("adstoestaan");
                    await _webView.ClickCheckboxAsyncNative(selector, true, cancellationToken.CreateChild(20000)); 
                }
                catch (Exception e)
                {
                    HandleError("Fout FillAsync: kan bieden toestaan niet zetten : " + e.Message);
                }
            }
        }

        private async Task SetCondition(Condition templateCondition, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            
            // Injects the SetFeature resource script on the current page before any SetFeature
            // call, including those in SetFeatures and SetUrl.
            var featureScript = _webView.GetJavascript(Properties.Resources.SetFeature, "SetFeature");

            await _webView.ExecuteJavascriptWithResult(featureScript, false, cancellationToken.CreateChild(20000));
            var condition = "";

            // Maps the condition to the site's Dutch option text; None, and any value not listed,
            // leave the text empty so nothing is set.
            switch (templateCondition)
            {
                case Condition.Used_like_new:
                    condition = "Zo goed als nieuw";
                    break;
                case Condition.New:
                    condition = "Nieuw";
                    break;
                case Condition.Used:
                    condition = "Gebruikt";
                    break;
                case Condition.None:
                    condition = "";
                    break;
            }

            if (!string.IsNullOrEmpty(condition))
            {
                // Errors here are caught and not rethrown, so a condition that cannot be set does
                // not stop the fill.
                try
                {
                    var script = "SetFeature('staat','" + condition + "')";
                    await _webView.ExecuteJavascriptWithResult(script, true, cancellationToken.CreateChild(20000));
                }
                catch (Exception e)
                {
                    var logText = "Fout FillAsync: kan staat niet invullen: " + e.Message;
                }
            }
        }

        private async Task SetFeatures(List<PluginFeatureValue> features, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            
            // Only features whose Plugin equals PluginName are sent; name and value are escaped
            // for the single-quoted literals in the SetFeature call.
            foreach (var feature in features.Where(x => x.Plugin.Equals(PluginName)))
            {
                var pluginScript = "SetFeature('" + EscapeJs(feature.Name) + "','" + EscapeJs(feature.Value) + "')";
                await _webView.ExecuteJavascriptWithResult(pluginScript, cancellationToken.CreateChild(20000));
            }
            
        }
        private async Task SetDescription(string description, string footer, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            
            // GetAdText joins description and footer; the converter then keeps UL and LI tags and
            // applies a P to P translation.
            var templateDescription = _webView.GetAdText(description, footer);
            Engine.HtmlConverter conv = new Engine.HtmlConverter();
            conv.TagsToKeep = new List<string>() {"UL", "LI"};
            conv.ReplaceList = new List<Engine.Translate>() {new Engine.Translate("P", "P", false)};
            conv.HtmlString = templateDescription;
            conv.convert();
            var convertedHtml = conv.ConvertedHtml;
            // Line breaks are removed because a raw newline inside the single-quoted setContent
            // literal below would break the script.
            convertedHtml = convertedHtml.Replace("</BR>", "<BR>");
            convertedHtml = convertedHtml.Replace("<BR/>", "<BR>");
            convertedHtml = convertedHtml.Replace("\r\n", "");
            convertedHtml = convertedHtml.Replace("\r", "");
            convertedHtml = convertedHtml.Replace("\n", "");
            // Backslashes are doubled before quotes are escaped, so the backslash added before a
            // quote is not doubled again: it's becomes it\'s.
            convertedHtml = convertedHtml.Replace("\\", "\\\\").Replace("'", "\\'");
            convertedHtml = convertedHtml.Resolve();
            
            var counter = 0;
            // Loops while the editor is empty: each pass waits 500 ms and calls setContent, and
            // the check comes first, so an editor that already has content is left unchanged.
            while ((await _webView.ExecuteJavascriptWithResult("tinyMCE.activeEditor.getContent()", true, cancellationToken.CreateChild(20000))).Equals(""))
            {
                cancellationToken.ThrowIfCancellationRequested();
                await Task.Delay(500, cancellationToken);
                var script = $"tinyMCE.activeEditor.setContent('{convertedHtml}')";
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken);
                // counter reaches 51 on the 52nd pass, so after about 26 s of waiting HandleError
                // throws.
                if (counter > 50)
                {
                   HandleError("Fout tinymce: could not be filled ");
                }
                counter = counter + 1;
            }
        }
        private async Task SetUrl(string url, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            // An empty or null URL skips both steps; otherwise SetFeature('website','true') runs
            // first and the escaped URL is then written into the element with id website.
            if (!string.IsNullOrEmpty(url))
            {
                var script = "SetFeature('website','true')";
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(20000));
                script = "document.getElementById('website').value = '" + EscapeJs(url) + "'";
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken.CreateChild(20000));
            }
        }
        
        private async Task<bool> UploadImagesInAd(GroupContents ad, CancellationToken cancellationToken)
        {
            try
            {
                // Resets the counters and creates the first TaskCompletionSource before any upload
                // starts.
                AttachCallbacks();
                
                cancellationToken.ThrowIfCancellationRequested();
                
                var imageScript = _webView.GetJavascript(Properties.Resources.ImageScripts, "UploadFinished");
                await _webView.ExecuteJavascriptWithResult(imageScript, cancellationToken);
                
                var images = ad.Template.Images;
                // Removes duplicate images and keeps first occurrences in order, e.g. [a, b, a, c]
                // becomes [a, b, c].
                images = images.GroupBy(p => p).Select(g => g.First()).ToList();
                var imageCounter = 1;
            
                foreach (var img in images)
                {
                    cancellationToken.ThrowIfCancellationRequested();
                    // Post-increment: images 1 to 8 pass the check, and the ninth sees 9 > 8 and
                    // breaks.
                    if (imageCounter++ > MaxPictures)
                    {
                        break;
                    } 
                    
                    // The Task is read when the call starts; the callback completes it and swaps
                    // in a new source, so each upload waits on the source that was current when it
                    // began.
                    await _webView.UploadImage("document.querySelector('#pluploadBrowse')", img, _tcsImageUploaded.Task, cancellationToken.CreateChild(30000));
                    await Task.Delay(2000, cancellationToken);
                }
            }
            catch(Exception e)
            {
                // Any exception here, cancellation included, only sets _uploadError; whether it
                // becomes an error is decided after the finally block.
                Trace.WriteLine(e.Message);
                _uploadError = true;
            }
            finally
            {
                // Unbinding stops later page events from changing the counters; the next
                // AttachCallbacks call binds the handler again.
                _webView.UnbindJavascriptCallback("imageUploaded");
            }

            // Fails only when an error occurred and no image succeeded; for example, three
            // successes followed by a timeout still return true.
            if (_uploadError && _uploadedImages == 0)
            {
                HandleError("image upload error");
            }

            return true;
        }
                
        /// <summary>
        /// Shared between the JavaScript callback and UploadImagesInAd, and reset by
        /// AttachCallbacks on each upload run.
        /// </summary>
        private int  _uploadedImages   = 0;
        private bool _uploadError      = false;
        
        
        /// <summary>
        /// The handler treats "alert" and "timeout" as errors and counts "succes" as an upload; any
        /// other method name only releases the waiting upload.
        /// </summary>
        private void AttachCallbacks()
        {
            _uploadedImages = 0;
            _uploadError = false;
            _tcsImageUploaded = new TaskCompletionSource<bool>();
            
            _webView.BindJavascriptCallback<string>("imageUploaded",
                (string method, List<string> args) =>
                {
                    switch (method)
                    {
                        case ("alert"):
                        {
                            _uploadError = true;
                            Trace.WriteLine($"alert detected : uploaded images: {_uploadedImages}");
                            break;
                        }
                        case ("timeout"):
                        {
                            _uploadError = true;
                            Trace.WriteLine($"timeout uploaded images: {_uploadedImages}");
                            break;
                        }
                        case ("succes"):
                        {
                            _uploadedImages++;
                            Trace.WriteLine($"succes uploaded images: {_uploadedImages}");
                            break;
                        }
                    }
                    // Completing the current source releases the UploadImage call waiting on it,
                    // and the fresh source serves the next image.
                    _tcsImageUploaded.TrySetResult(true);
                    _tcsImageUploaded = new TaskCompletionSource<bool>();
                    return "";
                });
        }

        /// <summary>
        /// No click on the submit button it it (manualClick)
        /// Note: all of the "await"'S are not neccesary, you could replace it with a return statement
        /// </summary>
        /// <param name="manualClick"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        public async Task<bool> ConfirmAdAsync(GroupContents content, bool manualClick, CancellationToken cancellationToken)
        {
            try
            {
                // Created before the click so the page load that follows is awaited; in manual
                // mode the same 10 s limit means the user's own click must reach
                // "mijn_advertenties" in time.
                var waitPage = _webView.WaitForFinishAsync(cancellationToken.CreateChild(10000), "mijn_advertenties");
                if (!manualClick)
                {
                    await _webView.ClickAsyncNative("document.querySelector('#versturen')", cancellationToken.CreateChild(10000));
                }
                else
                {
                    await _webView.ScrollIntoFocusAsyncNative("document.querySelector('#versturen')", cancellationToken);
                }

                await waitPage;
            }
            catch (Exception) 
            {
                // On failure the whole page text becomes the error message.
                HandleError(await _webView.ExecuteJavascriptWithResult("document.body.textContent", true, cancellationToken.CreateChild(10000)));
            }
            // The value of the last expression is returned, so the result is true only when
            // div.confirm exists and contains "succesvol geplaatst".
            var script = @"
                                     var ell = document.querySelector('div.confirm');
                                     if(ell){
            	                        ell.textContent.includes('succesvol geplaatst');
                                     }else{
            	                        false;
                                     } 
                                ";
            
            // The returned text is lower-cased and trimmed before being compared with "true".
            if ((await _webView.ExecuteJavascriptWithResult(script, true, cancellationToken.CreateChild(10000))).ToLower().Trim().Equals("true"))
            {
                // Records the placement time and a LastPlacedUrl built from a fixed prefix and the
                // current time; only this branch raises the daily count.
                content.LastPlaced = DateTime.Now;
                content.LastPlacedUrl = "tweedehandnet_ " + DateTime.Now.ToString(CultureInfo.CurrentCulture);
                _dailyLimit.Increase();
            }
            else
            {
                HandleError("Kan plaatsing niet controleren");
            }
            await Task.Delay(2000, cancellationToken);
            return true;
        }

        /// <summary>
        /// Delete the ad
        /// </summary>
        /// <param name="content"></param>
        /// <param name="guessMode"></param>
        /// <param name="cancellationToken"></param>
        /// <returns></returns>
        public async Task<DeleteResult> DeleteAsync(GroupContents content, bool guessMode, CancellationToken cancellationToken)
        {
            _log.Debug("DeleteAsync");
            // With the daily limit reached, the site is not touched and NotFound is returned.
            if (_dailyLimit.Expired())
            {
                _log.Debug("DeleteAsync dailyLimit reached");
                return DeleteResult.NotFound;
            }
            
            var title = content.Template.Title; //have feeling that the subject is a better option 

            try
            {
                var url = $"{Protocol}{Domain}" + "/mijnadvertentielijst.php";
                await _webView.NavigateAsync(url, cancellationToken.CreateChild(20000), "mijnadvertentielijst");
            }
            catch (Exception e)
            {
                HandleError("Fout DeleteAsync: mijnadvertentielijst not found " + e.Message);
            }

            try
            {
                // The ad title goes into the search box, and the wait after the click expects an
                // address containing "php?q=".
                var selector = "document.querySelector('#searchBoxOne input[type=text]')";
                await _webView.SetTextBoxAsyncNative(selector, title , cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError(new AccountException("Fout DeleteAsync: searchbox " + e.Message, e));
            }

            try
            {
                var waitPage = _webView.WaitForFinishAsync(cancellationToken.CreateChild(20000), "php?q=");//page name 
                var selector = "document.querySelector('#searchBoxOne input[type=submit]')";
                await _webView.ClickAsyncNative(selector, cancellationToken.CreateChild(20000));
                await waitPage; 
            }
            catch (Exception e)
            {
                HandleError(new AccountException("Fout DeleteAsync: searchbutton " + e.Message, e));
            }
            
            // Compares each listing link's lower-cased, trimmed text with the title and uses only
            // the first match; the delete address is built from the matched text with spaces
            // turned into hyphens, e.g. "Rode Fiets" gives verwijder.php?a=rode-fiets.
            var findByTitleScript = @" 
                            function FindByTitle(title){
            	                var articles = document.querySelectorAll('div.listBox ul.admin h3 a');
            	                var candidates = Array.from(articles,obj=>{return {text:obj.textContent.toLowerCase().trim(),url:obj.href}});
            	                var result = candidates.find(x => x.text===title.toLowerCase().trim());
            	                if(result !== undefined){
            		                var id = 'https://www.tweedehands.net/verwijder.php?a=' + result.text.replace(/ /g, '-');
            		                return(id);
            	                }	
            	                return('none');
                            }		
                            ";  
            // Appends an escaped call, and the script's final expression gives the result, either
            // a delete address or "none".
            findByTitleScript = findByTitleScript + "FindByTitle('" + EscapeJs(title) + "');"; 
            try
            {
                var url = await _webView.ExecuteJavascriptWithResult(findByTitleScript, true, cancellationToken.CreateChild(20000));
                if (!url.Equals("none"))
                {
                    // Navigating to the delete address is the delete itself; Deleted is returned
                    // once the list page loads again.
                    await _webView.NavigateAsync(url, cancellationToken.CreateChild(20000), "mijnadvertentielijst");
                    _log.Debug("DeleteResult.Deleted");
                    return DeleteResult.Deleted;
                }
            }
            catch
            {
                // Any exception from the script or from the delete navigation is rethrown through
                // HandleError.
                HandleError("Fout DeleteAsync: findByTitleScript never returned");
            }

            _log.Debug("DeleteResult.NotFound");
            return DeleteResult.NotFound;            
        }


        /// <summary>
        /// Doorgeven dat de website geblokt moet worden 
        /// </summary>
        /// <param name="url"></param>
        /// <returns>true for block the website</returns>
        public bool OnBeforeResource(string url) => url.Contains(Domain);

        /// <summary>
        /// Doorgeven dat er een error is
        /// </summary>
        /// <returns></returns>
        public PluginStatus Status() => PluginStatus.DefaultValue;

        /// <summary>
        /// Scannen van de categorieën wordt niet ondersteund
        /// </summary>
        /// <returns></returns>
        public Task<PluginCategory> GetCategory() => throw new System.NotSupportedException();

        /// <summary>
        /// specials: lees de features in van de gekozen categorie
        /// met deze feautures kan de templateWriter de templates aanpassen
        /// </summary>
        /// <returns></returns>
        public async Task<List<PluginFeature>> ReadFeatures()
        {
            // Walks the labels inside #placead, lower-cases them and drops the first asterisk and
            // colon from each. A SELECT with more than one option gives its options minus the
            // first one, a text INPUT gives no values, and a label without a for attribute that
            // holds a checkbox gives true and false. Names in notWantedFeatures are skipped, and
            // only Name and Values are returned, as JSON text.
            var script = @"
            {   
                var labels = document.querySelectorAll('#placead label');
                labels = Array.from(labels); 

                var notWantedFeatures = ['hoofdrubriek','subrubriek','titel','prijs','website'];
                var features = [];

                for(let i=0; i < labels.length; i++){
	                let required = false;
	                let label = labels[i];
	                let labelText = label.textContent.trim().toLowerCase();
	                labelText = labelText.replace('*', '');
	                labelText = labelText.replace(':', '');
	                labelText = labelText.trim();
		                
	                let writeFeature = false;
	                let featureType = '';
	                let values = [];
	                
	                if(labelText.endsWith('*')){
		                labelText = labelText.substr(0,labelText.length-1); 
		                required = true;
	                }
	                
	                let forId = label.getAttribute('for');
	                
	                if(forId){
		                let baseEll = document.getElementById(forId);

		                if(baseEll){

			                switch(baseEll.tagName) {

				                case 'SELECT':
					                let optionEllements = baseEll.querySelectorAll('option');
					                values = Array.from(optionEllements, function(obj) { return obj.textContent.trim()});

					                if(values.length > 1){
						                values.shift();
						                featureType = 'SELECT';
						                writeFeature = true;
					                }
					                break;

				                case 'INPUT':
					                if(baseEll.getAttribute('type')==='text'){
						                featureType = 'TEXT';
						                writeFeature = true;
					                }
					                break;
			                }
		                }
	                }
	                else{ 
		                if(label.querySelector('input[type=checkbox]')){
			                featureType = 'CHECKBOX';
			                values.push('true');
			                values.push('false');
			                writeFeature = true;
		                }	
	                }
	                
	                if(writeFeature){
		                
		                if(notWantedFeatures.indexOf(labelText) === -1){
			                let feature = {
				                'Name'  : labelText,
				                'Values': values
			                }
			                console.log(labelText);
			                features.push(feature);
		                }	
	                }
                }
                JSON.stringify(features);
            }";

            // Any failure, whether in the script or in the JSON, gives an empty list;
            // CancellationToken.None means this call cannot be cancelled.
            try { return JsonConvert.DeserializeObject<List<PluginFeature>>(await _webView.ExecuteJavascriptWithResult(script, CancellationToken.None)); }
            catch { return new List<PluginFeature>(); }
        }

        /// <summary>
        /// Aantal periodes gratis voor het plaatsen
        /// </summary>
        /// <param name="category"></param>
        /// <returns></returns>
        public int GetFreeAdsForCategory(string category)
        {
            // Returns -1 when no stored category has this Url.
            var catObject = _catList.Find(x => x.Url.Equals(category));
            return catObject != null ? catObject.FreeAds : -1;
        }

        public double GetPriceForCategory(string category)
        {
            // Returns 0.0 for an unknown category.
            var catObject = _catList.Find(x => x.Url.Equals(category));
            if (catObject == null)
                return 0.0;
            // A comma is replaced by a dot before invariant parsing, so "2,50" gives 2.5; text
            // that cannot be parsed leaves 0.
            double.TryParse(catObject.Price.Replace(",", "."), NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture, out var fPrice);
            return fPrice;
        }

        private static string EscapeJs(string value)
        {
            // Null passes through as null; backslashes are doubled before quotes are escaped, so
            // "C:\a's" becomes "C:\\a\'s".
            return value?.Replace("\\", "\\\\").Replace("'", "\\'");
        }

        private void HandleError(string errorMessage)
        {
            // Wraps the message in a plain Exception so it follows the same log-and-throw path.
            HandleError(new Exception(errorMessage));
        }
        
        private void HandleError(Exception ex)
        {
            // Logs at Fatal and then throws the same exception, so code after a HandleError call
            // never runs.
            _log.Fatal(ex.Message);
            throw ex;
        }

    }
}
