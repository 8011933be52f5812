/*
 * Drives an embedded web view to log in to a classifieds site, fill and submit its ad form, record
 * the placed ad, and later delete it. Init must run first, because it sets the web view, storage,
 * category list and daily limit that the other methods use. FillAsync checks the daily limit,
 * injects helper scripts and fills each form field in turn. ConfirmAdAsync then submits the form,
 * checks for validation errors, stores the ad's path and raises the daily counter. DeleteAsync
 * later uses that stored path. Most failures go through HandleError, which throws, while
 * DeleteAsync turns failures into a DeleteResult instead.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Threading.Tasks;
using Core;
using Core.NavigationAsyncNative;
using Engine.Strings;
using Marktplaza.nl.Properties;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using PluginFrameWork;
using PluginFrameWork.Ads;
using Console = System.Console;
using Core.NavigationAsync;

namespace Marktplaza.nl
{
    [Plugin("Marktplaza.nl", DisplayName = "Marktplaza.nl",
        DefaultDelayInDays = 0, HasDelete = true, HasPayWithOneClick = false, HasTimeSlot = true)]
    public class Plugin : IPluginAsync
    {
        /// <summary>
        /// Browser view set in Init, through which every navigation, script call and click in this
        /// class runs.
        /// </summary>
        private IWebView _webView;
        private IPluginPersistentStorage _persistentStorage;
        /// <summary>
        /// Categories loaded once in Init; the price and free-ad lookups search this list by Url.
        /// </summary>
        private List<PluginCategory> _catList;
        /// <summary>
        /// Protocol and Domain are joined with site paths to build every URL, and Domain alone is
        /// also the filter used in OnBeforeResource.
        /// </summary>
        private const string Protocol = "https://";
        private const string Domain = "marktplaza.nl";
        /// <summary>
        /// Upper bound on images per ad, enforced by the counter in UploadImagesInAd.
        /// </summary>
        private const int MaxPictures = 8;
        /// <summary>
        /// Signalled by the imageUploaded callback after each upload and then replaced, so each
        /// upload waits on a fresh, unset task.
        /// </summary>
        private TaskCompletionSource<bool> _tcsImageUploaded;
        private TaskCompletionSource<bool> _tcsUppyClosed;
        // Licensed user daily adds setting
        private const string PluginName = "Marktplaza.nl";
        /// <summary>
        /// Daily cap handed to the DailyPlaceLimit built in Init.
        /// </summary>
        private const int LicensedDailyAdds = 600;
        /// <summary>
        /// Checked by Expired at the start of FillAsync and raised by Increase after a confirmed
        /// placement, so only ads that reach the account list are counted.
        /// </summary>
        private Lorvimex.DailyPlaceLimit _dailyLimit;
        /// <summary>
        /// Reset by AttachCallbacks and updated by the imageUploaded callback: the count on a
        /// success message, the error flag on an alert or timeout message.
        /// </summary>
        private int _uploadedImages;
        private bool _uploadError;

        /// <summary>
        /// Returns true only when the Lorvimex username equals "Free key"; if reading the name
        /// throws, the exception is written to the console and false is returned.
        /// </summary>
        private bool Get_freeKey()
        {
            try
            {
                var name = Lorvimex.GetLorvimexUsername();
                return name.Equals("Free key");
            }
            catch (Exception e)
            {
                Console.WriteLine(e);
            }

            return false;
        }

        

        /// <summary>
        /// Must be called before any other member, since every other member reads the fields set
        /// here.
        /// </summary>
        public void Init(IWebView webView, IPluginPersistentStorage persistentStorage)
        {
            _webView = webView;
            _webView.SetScrollOffset(100);
            _persistentStorage = persistentStorage;
            // The true argument is passed straight to storage; the result feeds
            // GetFreeAdsForCategory and GetPriceForCategory.
            _catList = _persistentStorage.GetPluginObjects<PluginCategory>(true);
            // Declares the callback name, which AttachCallbacks binds and UploadImagesInAd unbinds
            // for each upload run.
            _webView.DefineJavascriptCallback("imageUploaded");  
            _dailyLimit = new Lorvimex.DailyPlaceLimit(PluginName,LicensedDailyAdds);
        }
        
        
        public string GetLoginUrl()
        {
            return Protocol + Domain + "/account/login";
        }

        /// <summary>
        /// Opens the home page, injects the Helper script to accept cookies, then fills the login
        /// form and submits it. It returns true only when every step succeeds, because HandleError
        /// throws on failure.
        /// </summary>
        public async Task<bool> LoginAsync(Account account, CancellationToken cancellationToken)
        {
            // Records the last step reached, so the error message shows where login stopped, for
            // example "error 3" when the user name box could not be filled.
            var errorNumber = 0;
            try
            {
                errorNumber = 0;
                await _webView.NavigateAsync(Protocol + Domain, cancellationToken);
                errorNumber = 1;
                await Task.Delay(1000, cancellationToken);
                // The Helper script is injected before AcceptCookies is called, because that
                // function is defined in the script.
                var script = _webView.GetJavascript(Properties.Resources.Helper, "Helper");
                await _webView.ExecuteJavascriptWithResult(script,false, cancellationToken);
                
                await _webView.ExecuteJavascriptWithResult("AcceptCookies();",true, cancellationToken);
                await Task.Delay(1000, cancellationToken);
                errorNumber = 2;
                var loginUrl = GetLoginUrl();
                await _webView.NavigateAsync(loginUrl, cancellationToken.CreateChild(20000), "login");
                errorNumber = 3;
                var selector = Core.NavigationAsyncNative.Helpers.CreateSelectorNative("Input_UserName");
                await _webView.SetTextBoxAsyncNative(selector, account.Name, cancellationToken.CreateChild(20000));
                errorNumber = 4;
                selector = Core.NavigationAsyncNative.Helpers.CreateSelectorNative("Input_Password");
                await _webView.SetTextBoxAsyncNative(selector, account.Password, cancellationToken.CreateChild(20000));
                errorNumber = 5;
                // The wait for the account page is started before the submit click so that a quick
                // page change is not missed; it is awaited after the click.
                var waitPage = _webView.WaitForFinishAsync(cancellationToken.CreateChild(20000), Protocol + Domain + "/account/advertenties");
                selector = "document.querySelector('button[type=submit]')";
                await _webView.ClickAsyncNative(selector, cancellationToken.CreateChild(20000));
                await waitPage;
                await Task.Delay(1000, cancellationToken);
            }
            catch (Exception e)
            {
                HandleError(new AccountException($"Fout Login: error {errorNumber} " + e.Message, e));
            }
            return true;
        }

        /// <summary>
        /// Checks the daily limit, then opens the new-ad page and fills category, title, price,
        /// condition, delivery, description and images in that order. Any step that throws stops
        /// the rest, and the error is thrown again with a "Fout FillAsync" prefix.
        /// </summary>
        public async Task<bool> FillAsync(Account account, GroupContents content, CancellationToken cancellationToken)
        {
            // When the limit is used up, HandleError throws here, before any navigation.
            if (_dailyLimit.Expired())
            {
                HandleError(new AccountException("Dag limiet bereikt"));
            }
            try
            {
                await _webView.NavigateAsync(Protocol + Domain + "/account/advertenties/plaatsen", cancellationToken.CreateChild(20000),"plaatsen");
                await Task.Delay(1000, cancellationToken);
                var script = _webView.GetJavascript(Properties.Resources.Helper, "Helper");
                await _webView.ExecuteJavascriptWithResult(script,false, cancellationToken);
                
                // The helper marks the select boxes with levels and gives the category button an
                // id; SetCategories depends on both when it looks up 'rubriekbutton' and
                // select[datalevel=...].
                await _webView.ExecuteJavascriptWithResult("SetLevelOnSelecboxes();", true,cancellationToken);
                await _webView.ExecuteJavascriptWithResult("SetRubriekButtonId('rubriekbutton');", true,cancellationToken);
                await Task.Delay(1000, cancellationToken);
                await SetCategories(content.Category.Url, cancellationToken);
                await SetTitle(content.Template.Title, cancellationToken);
                await SetPrice(content.Template.Price,content.Template.PriceOption, cancellationToken);
                await SetCondition(content.Template.Condition, cancellationToken);
                await SetDelivery(content.Template.DeliveryOption, cancellationToken);
                await SetDescription(content.Template.Description,content.Template.Footer, cancellationToken);
                await UploadImagesInAd(content, cancellationToken);
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: new ad page not found " + e.Message);
            }
            return true;
        }

        /// <summary>
        /// Reads a JSON list of MarktPlazaSelect from the category's Url and clicks one option per
        /// entry. The list position sets the select level: for three entries, the first DataNr is
        /// picked in level 1, the second in level 2 and the third in level 3.
        /// </summary>
        private async Task SetCategories(string serializedObject, CancellationToken cancellationToken)
        {
            try
            {
                await _webView.ClickAsyncNative("document.getElementById('rubriekbutton')",
                    cancellationToken.CreateChild(20000));
                var selectedCategories = JsonConvert.DeserializeObject<List<Plugin.MarktPlazaSelect>>(serializedObject);
                int dataLevel = 1;
                foreach (var s in selectedCategories)
                {
                    var dataNumber = s.DataNr;
                    var selector = $"document.querySelector(\"select[datalevel='{dataLevel}'] option[value='{dataNumber}']\")";

                    // Waits before each click, so the next level's select can appear after the
                    // previous choice.
                    await Task.Delay(1000, cancellationToken);
                    try
                    {
                        await _webView.ClickAsyncNative(selector, cancellationToken.CreateChild(20000));
                    }
                    catch (Exception e)
                    {
                         // A failed click throws here, which the outer catch logs and throws
                         // again, so the remaining levels are skipped.
                         HandleError("Fout FillAsync: listItem click failed " + e.Message);
                    }
                    dataLevel++;
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e);
                throw;
            }
          
        }

        private async Task SetTitle(string title, CancellationToken cancellationToken)
        {
            try
            {
                var selector = "document.getElementById('Input_Title')";
               // The title goes through TakeFirst(100) before it is typed into the box.
               await _webView.SetTextBoxAsyncNative(selector,title.TakeFirst(100), cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan titel niet invullen: " + e.Message);
            }
        }

        /// <summary>
        /// Maps the template's price option to a value for the selectRadioButton helper. Only Iom
        /// skips typing a price, and an option not listed below keeps the first value.
        /// </summary>
        private async Task SetPrice(string price, PriceOption templatePriceOption, CancellationToken cancellationToken)
        {
            var priceOption = "Vraagprijs";
            var FillPriceField = true;
            switch (templatePriceOption)
            {
                case PriceOption.None:
                    priceOption = "AskingPrice";
                    break;
                case PriceOption.Bid:
                    priceOption = "Bid";
                    break;
                case PriceOption.AskingPrice:
                    priceOption = "AskingPrice";
                    break;
                case PriceOption.Donate:
                    priceOption = "Bid";
                    break;
                case PriceOption.Iom:
                    priceOption = "ToBeAgreed";
                    FillPriceField = false;
                    break;
            }
            try
            {
                var functionCall = "selectRadioButton('type prijs','" + priceOption + "')";
                // The radio button is chosen before the price is typed; each of the two steps
                // reports its own error.
                await _webView.ExecuteJavascriptWithResult(functionCall, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan prijstype niet invullen: " + e.Message);
            }
            try
            {
                var selector = "document.getElementById('Input_Price')";
                if (FillPriceField)
                {
                    await _webView.SetTextBoxAsyncNative(selector,price, cancellationToken.CreateChild(20000));
                }
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan prijs niet invullen: " + e.Message);
            }
        }

        /// <summary>
        /// Maps the template condition to the value passed to selectRadioButton for the condition
        /// group. A value not listed in the switch keeps the first string.
        /// </summary>
        private async Task SetCondition(Condition templateCondition, CancellationToken cancellationToken)
        {
            var conditionString = "Nieuw";
            switch (templateCondition)
            {
                case Condition.None:
                    conditionString = "None";
                    break;
                case Condition.New:
                    conditionString = "New";
                    break;
                case Condition.Used:
                    conditionString = "Used";
                    break;
                case Condition.Mint:
                    conditionString = "Mint";
                    break;
               }
            try
            {
                var functionCall = "selectRadioButton('Staat van het product','" + conditionString + "')";
                await _webView.ExecuteJavascriptWithResult(functionCall, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan prijstype niet invullen: " + e.Message);
            }
        }

        /// <summary>
        /// Maps the delivery option the same way as SetCondition, for the delivery radio group.
        /// </summary>
        private async Task SetDelivery(DeliveryOption templateDeliveryOption, CancellationToken cancellationToken)
        {
            var deliverString = "Nieuw";
            switch (templateDeliveryOption)
            {
                case DeliveryOption.None:
                    deliverString = "None";
                    break;
                case DeliveryOption.Pickup:
                    deliverString = "Pickup";
                    break;
                case DeliveryOption.Ship:
                    deliverString = "Ship";
                    break;
                case DeliveryOption.PickupOrShip:
                    deliverString = "PickupOrShip";
                    break;
            }
            try
            {
                var functionCall = "selectRadioButton('Levering','" + deliverString  + "')";
                await _webView.ExecuteJavascriptWithResult(functionCall, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan levering niet invullen: " + e.Message);
            }
        }

        /// <summary>
        /// Builds the ad text from description and footer, cuts it down to allowed tags, and sends
        /// it to the editor as a single-quoted script argument through SetEditorText.
        /// </summary>
        private async Task SetDescription(string description,string footer, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();            
            var html = _webView.GetAdText(description, footer);
            // Only UL and LI tags are kept, and P is mapped to P; what happens to other tags
            // depends on HtmlConverter.
            var formatter = new Engine.HtmlConverter
            {
                TagsToKeep = new[] {"UL","LI"}.ToList(),
                ReplaceList = new List<Engine.Translate>
                {
                    new Engine.Translate("P", "P")
                },
                HtmlString = html
            };
            formatter.convert();
            var styledText = formatter.ConvertedHtml;
            // The break-tag forms are unified to <BR>, and all CR and LF characters are removed,
            // because the text is placed inside one quoted script string.
            styledText = styledText.Replace("</BR>", "<BR>");
            styledText = styledText.Replace("<BR/>", "<BR>");
            styledText = styledText.Replace("\r\n", "");
            styledText = styledText.Replace("\r", "");
            styledText = styledText.Replace("\n","");
            // Escapes backslashes, then single quotes, so they do not end or change the SetEditorText
            // argument.
            styledText = styledText.Replace("\\", "\\\\").Replace("'", "\\'");
            styledText = styledText.Resolve("");



            try
            {
                var functionCall = "SetEditorText('" + styledText + "')";
                await _webView.ExecuteJavascriptWithResult(functionCall, cancellationToken.CreateChild(20000));
            }
            catch (Exception e)
            {
                HandleError("Fout FillAsync: kan levering niet invullen: " + e.Message);
            }
        }


        /// <summary>
        /// Removes duplicate paths, then uploads at most MaxPictures images one by one, waiting
        /// each time for the imageUploaded callback. The callback is unbound in finally, even when
        /// an upload fails.
        /// </summary>
        private async Task<bool> UploadImagesInAd(GroupContents ad, CancellationToken cancellationToken)
        {
            cancellationToken.ThrowIfCancellationRequested();
            try
            {
                AttachCallbacks();
                var imageList = ad.Template.Images;
                // Grouping by the path itself keeps the first of each duplicate, so a list of a,
                // b, a gives a and b.
                imageList = imageList.GroupBy(p => p)
                    .Select(g => g.First()).ToList();
                var script = _webView.GetJavascript(Properties.Resources.ImageScripts, "UploadFinished");
                await _webView.ExecuteJavascriptWithResult(script, cancellationToken);
                int imageCounter = 1;
                foreach (var image in imageList)
                {
                    // The counter starts at 1 and is compared before it rises, so the ninth image
                    // sees 9 > 8 and stops the loop.
                    if (imageCounter++ > MaxPictures)
                        break;
                    await _webView.ExecuteJavascriptWithResult("ScrollFileUploader();",cancellationToken);
                    await Task.Delay(1000, cancellationToken);
                    await _webView.UploadImage("document.querySelector('div.fileuploader-thumbnails-input-inner');", 
                        image, _tcsImageUploaded.Task,cancellationToken.CreateChild(60000));
                    await Task.Delay(1000, cancellationToken);
                }
                await Task.Delay(1000, cancellationToken);
            }
            catch (Exception e)
            {
                HandleError(new AccountException("probleem: " + e.Message,e));
            }
            finally
            {
              try
              {
              _webView.UnbindJavascriptCallback("imageUploaded");
              }
              catch (Exception)
              {
                  // ignore
              }
            }
            return true;
        }

        /// <summary>
        /// Resets the upload counters, creates the first completion source and binds the
        /// imageUploaded callback. Each call from the page, whatever its message, completes the
        /// current task and installs a new one.
        /// </summary>
        private void AttachCallbacks()
        {
            _uploadedImages = 0;
            _uploadError = false;
            _tcsImageUploaded = new TaskCompletionSource<bool>();
            _webView.BindJavascriptCallback<string>("imageUploaded",
                (method,args) =>
                {
                    switch (method)
                    {
                        case "alert": _uploadError = true;
                            break;
                        case "timeout": _uploadError = true;
                            break;
                        case "succes": _uploadedImages++;
                            break;
                    }
                   
                    _tcsImageUploaded.TrySetResult(true);
                    _tcsImageUploaded = new TaskCompletionSource<bool>();
                    return "";
                });
        }

        /// <summary>
        /// Submits the form, by clicking it or by waiting for the user to click, then reads the
        /// validation summary and the resulting URL. Only on a successful placement does it look up
        /// the new ad by title, store its path and the current time, and raise the daily count.
        /// </summary>
        public async Task<bool> ConfirmAdAsync(GroupContents content, bool manualClick, CancellationToken cancellationToken)
        {
            string errorMessage = "";
            try
            {
                errorMessage = "placebutton";
                if (!manualClick)
                {
                // The wait is started before the click so the page change that follows it is
                // caught.
                var waitPage = _webView.WaitForFinishAsync(cancellationToken.CreateChild(15000));
                await _webView.ClickAsyncNative("document.querySelector('button[value=Live]')",cancellationToken.CreateChild(15000));
                await waitPage;
                }
                else
                {
                    // The page change is awaited so the result is only checked after the user has
                    // pressed the button.
                    var waitManual = _webView.WaitForFinishAsync(cancellationToken);
                    await _webView.ScrollIntoFocusAsyncNative("document.querySelector('button[value=Live]')",
                        cancellationToken.CreateChild(15000));
                    await waitManual;
                }

                await Task.Delay(1000, cancellationToken);

                errorMessage = "validation";
                const  string queryValidationSummery = "document.querySelectorAll('div.validation-summary-errors li').length";
                string queryValidationErr = "document.querySelector('div.validation-summary-errors li').textContent".Trim();
                // The script returns the number of validation items as a string; any value other
                // than "0" throws with the first item's text.
                var summeryCount = await _webView.ExecuteJavascriptWithResult(queryValidationSummery,true,cancellationToken.CreateChild(15000));
                if (!summeryCount.Equals("0"))
                {
                    var summeryErr = await _webView.ExecuteJavascriptWithResult(queryValidationErr,true,cancellationToken.CreateChild(15000));
                    throw new Exception(summeryErr);
                }

                errorMessage = "finalcheck failed";
                var url = await _webView.ExecuteJavascriptWithResult("document.URL",true,cancellationToken.CreateChild(15000));
                // The placed ad is recorded only when the current URL contains "advertenties" and is
                // not the form page. Otherwise nothing is stored and the daily counter is not raised.
                if (url.Contains("advertenties") && !url.Contains("/account/advertenties/plaatsen"))
                {
                    await Task.Delay(2000, cancellationToken);
                    await _webView.NavigateAsync(Protocol + Domain +"/account/advertenties", cancellationToken.CreateChild(15000), "advertenties");
                    await Task.Delay(2000, cancellationToken);
                    
                    // The DeleteHelper script is loaded on the account list page, so FindAdByTitle
                    // is defined when it is called.
                    var script = _webView.GetJavascript(Properties.Resources.DelHelper, "DeleteHelper");
                    await _webView.ExecuteJavascriptWithResult(script,cancellationToken.CreateChild(15000));                    
                    await Task.Delay(3000, cancellationToken);
                    
                    // Backslashes and quotes are escaped, because the title is placed inside a
                    // single-quoted script argument.
                    var secureTitle = content.Template.Title.Replace("\\", "\\\\").Replace("'", "\\'");
                    // Its result is stored as LastPlacedUrl, which DeleteAsync later appends to
                    // the domain and requires to contain the edit path.
                    var message = await _webView.ExecuteJavascriptWithResult("FindAdByTitle('" + secureTitle + "')",true, cancellationToken.CreateChild(15000));
                    content.LastPlacedUrl = message;
                    content.LastPlaced = DateTime.Now;
                    _dailyLimit.Increase();
                    
                    Console.WriteLine(message);
                }
            }
            catch (Exception e)
            {
                HandleError($"ConfirmAdAsync: {errorMessage}: {e}");
            }
            return true;
        }

        /// <summary>
        /// Opens the stored edit page and uses NotFound to check that the ad exists, then deletes
        /// it from the account list and reloads the edit page to confirm. It returns Deleted only
        /// when NotFound then reports "True"; unlike the other methods, it catches errors and
        /// returns Exception.
        /// </summary>
        public async Task<DeleteResult> DeleteAsync(GroupContents content, bool guessMode, CancellationToken cancellationToken)
        {
            var storedUrl = content.LastPlacedUrl;
            if (string.IsNullOrEmpty(storedUrl))
            {
                // not placed
                return DeleteResult.NotPlaced;
            }

            // Paths without the edit segment cannot be opened for deletion and count as not
            // placed.
            if (!storedUrl.Contains("account/advertenties/wijzigen"))
            {
                //  wrong url
                return DeleteResult.NotPlaced;
            }
            try
            {
                var helperScript = _webView.GetJavascript(Properties.Resources.DelHelper, "DeleteHelper");

                await _webView.NavigateAsync(Protocol + Domain + storedUrl, cancellationToken.CreateChild(30000), "wijzigen");
                await _webView.ExecuteJavascriptWithResult(helperScript,cancellationToken.CreateChild(30000));

                var isNotFound = await _webView.ExecuteJavascriptWithResult("NotFound();",cancellationToken.CreateChild(30000));
                // "False" means the edit page still shows the ad; any other answer skips deletion
                // and returns NotPlaced.
                if (isNotFound.Equals("False"))
                {
                    // do delete
                    await _webView.NavigateAsync(Protocol + Domain +"/account/advertenties", cancellationToken.CreateChild(30000), "advertenties");
                    // The helper is injected again after each navigation, since a new page load
                    // does not keep functions added by earlier scripts.
                    await _webView.ExecuteJavascriptWithResult(helperScript,cancellationToken.CreateChild(30000));
                    var splittedUrl = storedUrl.Split('/');
                    // The id is the last path segment, so a stored path ending in /wijzigen/123
                    // gives 123, passed unquoted to CreateDeleteButton.
                    var id = splittedUrl[splittedUrl.Length - 1];
                    await _webView.ExecuteJavascriptWithResult("CreateDeleteButton(" + id + ")",cancellationToken.CreateChild(30000));
                    

                    await Task.Delay(2000, cancellationToken);
                    
                    await _webView.ExecuteJavascriptWithResult("PushDeleteButton();",cancellationToken.CreateChild(30000));
                    
                    await Task.Delay(2000, cancellationToken);
                    await _webView.NavigateAsync(Protocol + Domain + storedUrl, cancellationToken.CreateChild(30000), "wijzigen");
                    
                    await _webView.ExecuteJavascriptWithResult(helperScript,cancellationToken.CreateChild(30000));
                    await Task.Delay(2000, cancellationToken);
                    isNotFound = await _webView.ExecuteJavascriptWithResult("NotFound();",cancellationToken.CreateChild(30000));
                    if (isNotFound.Equals("True"))
                    {
                        Console.WriteLine("Advertentie succesvol verwijderd");
                        return DeleteResult.Deleted;
                    }
                    
                    return DeleteResult.Exception;
                }
                return DeleteResult.NotPlaced;
            }
            catch (Exception e)
            {
                Console.WriteLine(" " + e.Message);
                return DeleteResult.Exception;
            }
        }

        public bool OnBeforeResource(string url)
        {
            // True only for resource URLs that contain Domain.
            return url.Contains(Domain);
        }
        public PluginStatus Status()
        {
            throw new NotSupportedException();
        }

        public Task<PluginCategory> GetCategory()
        {
            throw new NotSupportedException();
        }

        public Task<List<PluginFeature>> ReadFeatures()
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Returns the stored FreeAds for the category whose Url matches exactly, or -1 when none
        /// matches.
        /// </summary>
        public int GetFreeAdsForCategory(string category)
        {
            var cat = _catList.Find(x => x.Url.Equals(category));
            if (cat != null)
                return cat.FreeAds;
            return -1;
        }

        public double GetPriceForCategory(string category)
        {
            var cat = _catList.Find(x => x.Url.Equals(category));
            if (cat != null)
            {
                // Commas become dots before parsing with invariant culture, so "12,50" gives 12.5;
                // "1.234,50" becomes "1.234.50", which fails to parse and leaves price at 0.
                double.TryParse(cat.Price.Replace(",", "."), NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.InvariantCulture, out var price);
                return price;
            }
           // An unknown category gives 0.0, the same as a price that fails to parse.
           return 0.0;
        }
        
        private void HandleError(string errorMessage)
        {
            HandleError(new Exception(errorMessage));
        }

        /// <summary>
        /// Always throws; callers rely on this to stop at the point of failure, so code after a
        /// HandleError call runs only when no error occurred.
        /// </summary>
        private void HandleError(Exception ex)
        {
           throw ex; 
        }

        /// <summary>
        /// One entry of the category path read by SetCategories; only DataNr is used there, and
        /// Text and Children are not read in this class.
        /// </summary>
        public class MarktPlazaSelect
        {
            public string Text;
            public string DataNr;
            public bool Children;
        }
    }
}
