/*
 * Drives an embedded Chromium browser for form automation. Elements are addressed by JavaScript
 * expression strings, such as those CreateSelectorNative builds, and the helpers fill text, select
 * boxes, checkboxes, clicks and file uploads by mixing evaluated scripts with synthetic keyboard
 * and mouse events sent to the browser host. Most element helpers first poll with
 * WaitUntilExistsAsyncNative and scroll the element into view before acting. Script results pass
 * through ExecuteJavascriptWithResult, which turns success into a string and failure into null so
 * callers can retry until cancelled. Some scripts leave page globals (ell, rect, evt) that later
 * calls read back.
 */
using CefSharp;
using CefSharp.WinForms;
using Engine.Strings;
using HtmlAgilityPack;
using NLog;
using PluginFrameWork;
using Simplicode.Imaging;
using Simplicode.Imaging.Filters;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Runtime.ExceptionServices;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Engine.Chromium
{
    /// <summary>
    /// WinForms Chromium control that carries the page-automation helpers, JavaScript callback
    /// binding and the image upload flow behind IWebView.
    /// </summary>
    public class CefBrowser : ChromiumWebBrowser, PluginFrameWork.IWebView
    {
        /// <summary>
        /// Page address that WaitForFinishAsync polls when it is asked to wait for a particular
        /// URL.
        /// </summary>
        public string CurrentUrl;
        /// <summary>
        /// Holds the negated offset, and ScrollIntoFocusAsyncNative passes it straight to
        /// window.scrollBy. Setting ScrollOffsetY to 80 stores -80, so the page scrolls back up 80
        /// pixels after scrollIntoView, and the getter reports 80.
        /// </summary>
        private int _scrollOffsetY;
        public int ScrollOffsetY
        {
            get
            {
                return Math.Abs(_scrollOffsetY);
            }
            set
            {
                _scrollOffsetY = 0 - value;
            }
        }
        public void SetScrollOffset(int value)
        {
            ScrollOffsetY = value;
        }

        public delegate T DJavascriptCallback<T>(string methodName, List<string> arguments);

        Logger _log = LogManager.GetCurrentClassLogger();
        public CefBrowser() : base()
        {
        }

        public void ShowDevelopersTools()
        {
            this.ShowDevTools();
        }

        /// <summary>
        /// Names given to DefineJavascriptCallback, in order and without duplicates. The
        /// FrameLoadEnd handler re-injects each of them on every main-frame load.
        /// </summary>
        private readonly List<string> _javascriptCallbacks = new List<string>();

        /// <summary>
        /// Gives every page loaded from now on the function lorvimex.methodName(method, args...), which calls the
        /// callback bound under methodName with BindJavascriptCallback.
        /// </summary>
        public void DefineJavascriptCallback(string methodName)
        {
            // A repeated name is ignored, so the injection script is never emitted twice for one
            // name.
            if (_javascriptCallbacks.Contains(methodName))
                return;
            _javascriptCallbacks.Add(methodName);
            // The handler is attached only when the first name arrives. Later names reach pages
            // through the same handler because it reads the list on each load.
            if (_javascriptCallbacks.Count == 1)
                FrameLoadEnd += (sender, e) =>
                {
                    // Only main-frame loads inject. ToList iterates over a copy, so adding a name
                    // while a page loads cannot break the loop.
                    if (e.Frame.IsMain)
                        foreach (var name in _javascriptCallbacks.ToList())
                            this.ExecuteScriptAsync("window.lorvimex = window.lorvimex || {}; lorvimex." + name + " = async function(method) { var args = Array.prototype.slice.call(arguments, 1).map(String); await CefSharp.BindObjectAsync('" + name + "'); return window['" + name + "'].invoke(String(method), args); };");
                };
        }
        /// <summary>
        /// Calls the page's lorvimex.methodName (see DefineJavascriptCallback) with methodName as its method.
        /// </summary>
        public void InvokeJavascriptCallBack(string methodName)
        {
            // The guard makes this a no-op on pages where the function has not been injected yet.
            this.ExecuteScriptAsync("if (window.lorvimex && lorvimex." + methodName + ") lorvimex." + methodName + "('" + methodName + "');");
        }

        public void BindJavascriptCallback<T>(string methodName, IWebView.DJavascriptCallback<T> callback)
        {
            // A name is registered only once, so a second bind with the same name keeps the first
            // callback. isAsync makes the object's methods return promises in the page.
            if (!JavascriptObjectRepository.IsBound(methodName))
            {
                JavascriptObjectRepository.Register(methodName, callback, isAsync: true);
            }
            // Binds the object into the page that is currently loaded. Pages loaded later need
            // their own bind, which the function injected by DefineJavascriptCallback performs
            // before each call.
            string execute = @"(async function()
{
	await CefSharp.BindObjectAsync(""" + methodName + @""");
	
	//Object with name boundAsync will have been bound, you can now access
})();";
            this.ExecuteScriptAsync(execute);
        }

        public void UnbindJavascriptCallback(string methodname)
        {
            try
            {
                // Removes the object from the page and from the binding cache before the .NET side
                // forgets it.
                this.ExecuteScriptAsync("CefSharp.DeleteBoundObject('" + methodname + "');");
                this.ExecuteScriptAsync("CefSharp.RemoveObjectFromCache('" + methodname + "');");
                JavascriptObjectRepository.UnRegister(methodname);
                // After the single name is unregistered, every other registered object is removed
                // as well. Any exception from these steps is swallowed.
                JavascriptObjectRepository.UnRegisterAll();
            }
            catch (Exception e)
            {

            }
        }

        /// <summary>
        /// Types the text one UTF-16 char at a time with 10 ms gaps, so "abc" takes about 30 ms. It
        /// always returns true.
        /// </summary>
        public async Task<bool> SendString(string value)
        {

            foreach (char c in value)
            {
                KeyStroke(c);
                await Task.Delay(10);
            }
            return true;
        }

        /// <summary>
        /// Sends only a Char event, with no key-down or key-up, so the focused element receives the
        /// character directly.
        /// </summary>
        public void KeyStroke(char c)
        {
            var keyEvent = new CefSharp.KeyEvent();
            keyEvent.WindowsKeyCode = (int)c;
            keyEvent.Type = CefSharp.KeyEventType.Char;
            keyEvent.Modifiers = CefEventFlags.None;
            this.GetBrowser().GetHost().SendKeyEvent(keyEvent);
        }

        /// <summary>
        /// Sends Control down, A down, A up and Control up, selecting all text in the focused field
        /// so the typing that follows replaces it. It does nothing if the browser host is not
        /// available yet.
        /// </summary>
        private void SendCtrlA()
        {
            var host = this.GetBrowser()?.GetHost();
            if (host == null)
                return;

            host.SendKeyEvent(new CefSharp.KeyEvent
            {
                WindowsKeyCode = (int)'\x0011',
                Type = KeyEventType.KeyDown,
                Modifiers = CefEventFlags.ControlDown
            });
            host.SendKeyEvent(new CefSharp.KeyEvent
            {
                WindowsKeyCode = (int)'A',
                Type = KeyEventType.KeyDown,
                Modifiers = CefEventFlags.ControlDown
            });
            host.SendKeyEvent(new CefSharp.KeyEvent
            {
                WindowsKeyCode = (int)'A',
                Type = KeyEventType.KeyUp,
                Modifiers = CefEventFlags.ControlDown
            });
            host.SendKeyEvent(new CefSharp.KeyEvent
            {
                WindowsKeyCode = (int)'\x0011',
                Type = KeyEventType.KeyUp
            });
        }

        /// <summary>
        /// These overloads build JavaScript expressions, not CSS strings, and the other methods
        /// splice them into scripts. For example, ("input","name","email") gives
        /// document.querySelector("input[name='email']").
        /// </summary>
        public string CreateSelectorNative(string id)
        {
            return string.Format("document.querySelector('#{0}')", id);
        }

        public string CreateSelectorNative(string element, string className)
        {
            return string.Format("document.querySelector('{0}.{1}')", element, className);
        }
        public string CreateSelectorNative(string element, string attributeName, string attributeValue)
        {
            return string.Format("document.querySelector(\"{0}[{1}='{2}']\")", element, attributeName, attributeValue);
        }

        /// <summary>
        /// LoadUrl returns without waiting for the page. Use NavigateAsync or WaitForFinishAsync to
        /// wait for the load.
        /// </summary>
        public bool Navigate(string url)
        {
            this.LoadUrl(url);
            return true;
        }

        public async Task<bool> WaitForFinishAsync(CancellationToken token, string waitForUrl = "", Action<string> callback = null)
        {
            // The linked source cancels when the caller's token does. A caller passing
            // CancellationToken.None still gets a 60-second limit.
            var cts = CancellationTokenSource.CreateLinkedTokenSource(token);
            if (token == CancellationToken.None)
            {
                cts.CancelAfter(60000);
            }

            // Waits for the next main-frame load to end. A load that finished before this call is
            // not seen.
            await Task.WhenAll(LoadingFrameCompleteMainFrameAsync(cts.Token));
            if (!string.IsNullOrEmpty(waitForUrl))
            {
                // Keeps waiting through further loads, such as redirects, reporting each
                // intermediate URL to callback until CurrentUrl contains waitForUrl, with a 200 ms
                // pause per round.
                while (!this.CurrentUrl.Contains(waitForUrl))
                {
                    cts.Token.ThrowIfCancellationRequested();
                    callback?.Invoke(this.CurrentUrl);
                    await Task.WhenAll(LoadingFrameCompleteMainFrameAsync(cts.Token));
                    await Task.Delay(200, cts.Token);
                }
            }
            return true;
        }

        public Task<bool> WaitForFinishAsync(CancellationToken cancelToken)
        {
            return WaitForFinishAsync(cancelToken, "", null);
        }

        /// <summary>
        /// Completes on the first FrameLoadEnd for a valid main frame after subscribing. The
        /// handler removes itself, and cancellation also unsubscribes it, so handlers do not pile
        /// up across calls.
        /// </summary>
        public async Task<bool> LoadingFrameCompleteMainFrameAsync(CancellationToken token)
        {
            var tcs = new TaskCompletionSource<bool>();
            EventHandler<FrameLoadEndEventArgs> handler = null;
            handler = (sender, e) =>
            {
                if (e.Frame.IsValid && e.Frame.IsMain)
                {
                    this.FrameLoadEnd -= handler;
                    tcs.TrySetResult(true);
                }
            };

            this.FrameLoadEnd += handler;

            // The true argument runs the cancel callback on the captured synchronization context.
            // Awaiting a cancelled tcs throws TaskCanceledException.
            using (token.Register(() =>
          {
              this.FrameLoadEnd -= handler;
              tcs.TrySetCanceled();
          }, true))
            {
                await tcs.Task;
            }
            token.ThrowIfCancellationRequested();
            return true;
        }

        /// <summary>
        /// Evaluates with a 5-second timeout. A successful script yields its result as a string, or
        /// "" when the result is null or undefined. A failed script, for example one that throws,
        /// yields null.
        /// </summary>
        public async Task<string> ExecuteJavascriptWithResult(string script, CancellationToken cancelToken)
        {
            cancelToken.ThrowIfCancellationRequested();
            var tc = new TaskCompletionSource<string>();
            // Cancelling while the evaluation runs cancels tc. The later TrySetResult then does
            // nothing, so the await below throws once the evaluation returns.
            using (cancelToken.Register(() => tc.TrySetCanceled()))
            {
                JavascriptResponse response = await this.EvaluateScriptAsync(script, new TimeSpan(0, 0, 5)); ;
                if (response.Success)
                {
                    if (response.Result != null)
                    {
                        tc.TrySetResult(response.Result.ToString());
                    }
                    else
                    {
                        tc.TrySetResult("");
                    }

                }
                else
                {
                    tc.TrySetResult(null);
                }
                return await tc.Task.ConfigureAwait(true);
            }
        }

        /// <summary>
        /// With avoidUndefined set, retries every 200 ms while the script fails, which returns
        /// null, and stops only on success or cancellation. A script that returns undefined yields
        /// "" and is not retried.
        /// </summary>
        public async Task<string> ExecuteJavascriptWithResult(string script, bool avoidUndefined, CancellationToken cancelToken)
        {

            if (avoidUndefined)
            {
                var result = await this.ExecuteJavascriptWithResult(script, cancelToken);
                while (result == null)
                {
                    cancelToken.ThrowIfCancellationRequested();
                    result = await this.ExecuteJavascriptWithResult(script, cancelToken);
                    await Task.Delay(200);
                }
                return result;
            }
            return await ExecuteJavascriptWithResult(script, cancelToken);
        }



        /// <summary>
        /// Unlike ExecuteJavascriptWithResult, a failure here is logged and thrown as an exception
        /// rather than returned as null.
        /// </summary>
        public async Task<string> EvaluateScriptAsPromiseAsync(string script, CancellationToken cancelToken)
        {
            cancelToken.ThrowIfCancellationRequested();
            var tc = new TaskCompletionSource<string>();
            using (cancelToken.Register(() => tc.TrySetCanceled()))
            {
                var response = await this.EvaluateScriptAsPromiseAsync(script);
                if (response.Success)
                {
                    if (response.Result != null)
                    {
                        tc.TrySetResult(response.Result.ToString());
                    }
                    else
                    {
                        tc.TrySetResult("");
                    }
                }
                else
                {
                    string error = response.Message ?? "Unknown error";
                    _log.Error("EvaluateScriptAsPromiseAsync failed: " + error);
                    tc.TrySetException(new Exception("Promise execution failed: " + error));
                }
                return await tc.Task.ConfigureAwait(true);
            }
        }

        public async Task<bool> SetTextBoxAsyncNative(string selector, string text, CancellationToken token)
        {
            // JavaScriptStringEncode escapes quotes and backslashes so the text fits inside the
            // single-quoted literal.
            string script = "var ell={0}; if(ell) ell.value ='{1}';";
            script = string.Format(script, selector, System.Web.HttpUtility.JavaScriptStringEncode(text));
            try
            {
                await WaitUntilExistsAsyncNative(selector, token);


                // Focus and click come before the keystrokes so the synthetic key events reach
                // this field.
                string focusScript = $@"
                        var textField = {selector};
                        if (textField) {{
                            textField.focus();
                            textField.click();
                        }}
    ";
                this.ExecuteScriptAsync(focusScript);
                await ScrollIntoFocusAsyncNative(selector, token).Log();

                await Task.Delay(100, token);
                // Ctrl+A makes the typed text replace any existing content. The short delays give
                // the page time to react between steps.
                SendCtrlA();

                await Task.Delay(50, token);

                await SendString(text);

                await Task.Delay(200, token);
                // After the keystrokes, value is assigned directly, so the field ends up holding
                // exactly the given text whatever the key events produced.
                await ExecuteJavascriptWithResult(script, token);
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
                throw;
            }

            return true;
        }

        public async Task<bool> ClickAsyncNative(string selector, CancellationToken token)
        {
            await WaitUntilExistsAsyncNative(selector, token).Log();
            await ScrollIntoFocusAsyncNative(selector, token).Log();
            // Declares ell and rect as page globals, and the separate evaluations below read rect
            // back. Replace is used instead of string.Format because the script contains braces.
            var script = "var ell={0};if(ell){var rect=ell.getBoundingClientRect(); true;} else {false;}"; //comment not allowed, inside
            script = script.Replace("{0}", selector);
            string result = await ExecuteJavascriptWithResult(script, true, token);
            // Result is "true" only when the element exists. A missing element returns false
            // without clicking.
            if (result.ToLower().Equals("true"))
            {
                try
                {
                    var xpos = (await ExecuteJavascriptWithResult("Math.round(rect.left)", true, token))?.ToString();
                    var ypos = (await ExecuteJavascriptWithResult("Math.round(rect.top)", true, token))?.ToString();
                    var height = (await ExecuteJavascriptWithResult("Math.round(rect.height)", true, token))?.ToString();
                    var width = (await ExecuteJavascriptWithResult("Math.round(rect.width)", true, token))?.ToString();

                    var x = Convert.ToInt32(xpos);
                    var y = Convert.ToInt32(ypos);
                    var w = Convert.ToInt32(width);
                    var h = Convert.ToInt32(height);

                    await Task.Delay(200); //wait if site hase something hooked on before document.click
                    // Clicks the centre of the element's box. For left 100, top 40, width 80 and
                    // height 30, it clicks at (140, 55), with integer division.
                    Click(x + w / 2, y + h / 2);
                }
                catch (Exception e)
                {
                    Console.WriteLine(e);
                    throw;
                }
                return true;
            }
            return false;

        }

        /// <summary>
        /// Focuses the browser, moves the mouse to the point, then sends a left button down and up,
        /// each with a click count of 1.
        /// </summary>
        public void Click(int x, int y)
        {
            const CefEventFlags modifiers = CefEventFlags.None;


            // Prepare the click event
            MouseEvent mouseEvent = new MouseEvent(x, y, modifiers);
            this.GetBrowser().GetHost().SetFocus(true);
            // Move To x,y
            this.GetBrowser().GetHost().SendMouseMoveEvent(mouseEvent, true);

            // Invoke click event
            this.GetBrowser().GetHost().SendMouseClickEvent(mouseEvent, MouseButtonType.Left, false, 1);
            this.GetBrowser().GetHost().SendMouseClickEvent(mouseEvent, MouseButtonType.Left, true, 1);
        }

        public async Task<bool> NavigateAsync(string url, CancellationToken cancelToken)
        {
            return await this.NavigateAsync(url, cancelToken, "");
        }

        public async Task<bool> NavigateAsync(string url, CancellationToken cancelToken, string waitForUrl)
        {
            try
            {
                // Clearing onbeforeunload keeps a leave-page prompt from blocking the navigation.
                // A failure here is ignored.
                await this.ExecuteJavascriptWithResult("window.onbeforeunload = null;", true, cancelToken);
            }
            catch
            {
                // ignored
            }

            Navigate(url);
            await this.WaitForFinishAsync(cancelToken, waitForUrl);
            return true;
        }

        public async Task<bool> ElementExistsAsyncNative(string selector, CancellationToken cancelToken)
        {
            // Produces "1" only when the selector yields a single non-null element. A null,
            // undefined or NodeList result, such as from querySelectorAll, gives "0".
            string script = @"

var ell={0}; 
if(ell === undefined || ell === null){ 
    ""0""; 
        } else {
            if(NodeList.prototype.isPrototypeOf(ell)){
                ""0"";
            }else{
                ""1""; 
            }
        }
";
            // FormatString is needed because the script's own braces would break plain
            // string.Format.
            script = FormatString(script, selector);
            var result = await ExecuteJavascriptWithResult(script, true, cancelToken);
            return result == "1";
        }
        /// <summary>
        /// Polls every 100 ms after an initial 200 ms pause. It returns only once the element
        /// exists, so the token is the only way out for an element that never appears.
        /// </summary>
        public async Task<bool> WaitUntilExistsAsyncNative(string selector, CancellationToken token)
        {
            string script = @"var ell={0}; 
if(ell === undefined || ell === null){ 
    ""0""; 
} else {
    if(NodeList.prototype.isPrototypeOf(ell)){
        ""0"";
    }else{
        ""1""; 
    }
} 
";
            script = FormatString(script, selector);
            await Task.Delay(200, token);
            var result = await ExecuteJavascriptWithResult(script, true, token);
            while (result.Equals("0"))
            {
                token.ThrowIfCancellationRequested();
                await Task.Delay(100, token).Log();
                result = await ExecuteJavascriptWithResult(script, true, token);
            }
            return true;

        }
        public async Task<bool> ScrollIntoFocusAsyncNative(string selector, CancellationToken token, int miliseconds = 1)
        {
            // The selector is evaluated twice, once to test and once to scroll. Then the page
            // scrolls by the stored offset, whose sign is flipped by ScrollOffsetY.
            var script = @" 
var ell={0}; if(ell) {0}.scrollIntoView();
window.scrollBy(0,{1});
";
            script = string.Format(script, selector, _scrollOffsetY);
            await ExecuteJavascriptWithResult(script, token);

            // Pauses miliseconds*2+100 ms, so the default of 1 waits 102 ms.
            await Task.Delay((miliseconds * 2) + 100, token).Log();
            return true;
        }

        public async Task<bool> SetSelectBoxAsyncNative(string selector, string value, CancellationToken token)
        {
            // The option expression keeps a trailing semicolon, which is harmless once it is
            // spliced into "var ell={0};".
            var optionSelector = selector + ".querySelector(\"option[value='" + value + "']\");";
            Trace.WriteLine(optionSelector);
            await WaitUntilExistsAsyncNative(selector, token).Log();
            await ScrollIntoFocusAsyncNative(selector, token, 1);
            try
            {
                await WaitUntilExistsAsyncNative(optionSelector, token).Log();//ok
            }
            catch (Exception)
            {
                // Any failure while waiting for the option, including cancellation, surfaces as
                // SelectOptionNotFoundException.
                throw new SelectOptionNotFoundException("Timeout when waiting for value: " + value + " in selector: " + selector);
            }

            var script = selector + ".value = '" + value + "';"; //ok
            await ExecuteJavascriptWithResult(script, token);
            // A change event follows the direct value assignment so page listeners see the new
            // selection.
            await DispatchEventNative(selector, token);
            return true;
        }
        public async Task<bool> SetSelectBoxTextAsyncNative(string selector, string value, CancellationToken token)
        {
            await WaitUntilExistsAsyncNative(selector, token).Log();
            // Picks the first option whose trimmed text matches case-insensitively. If none
            // matches, the value is unchanged, but a change event is still dispatched below.
            string script = @"
function setOption(optionText){
	optionText= optionText.toLowerCase().trim();
	var arr = ADSCANSELECTOR;

	if(arr.length > 0){
		var selectBox = arr[0];
		var options = selectBox.querySelectorAll('option');
		if (options.length > 0 ){
			for(let i=0;i< options.length;i++){
				let option = options[i].textContent.toLowerCase().trim();
				let value = options[i].value;
				if(optionText === option){
					selectBox.value = value;
					break;
				}	
			}	
		}
	}
    console.log(""done"");
}
setOption(""ADSCANVALUE"");

            ";

            // The script needs a list, so the selector's querySelector call is switched to
            // querySelectorAll.
            var replacement = selector.Replace("querySelector", "querySelectorAll");
            script = script.Replace("ADSCANSELECTOR", replacement);
            script = script.Replace("ADSCANVALUE", value);
            await ExecuteJavascriptWithResult(script, token);
            await DispatchEventNative(selector, token);
            return true;
        }

        public async Task<bool> DispatchEventNative(string selector, CancellationToken token)
        {
            // Evaluating evt fails, and returns null, when no global evt exists. In that case a
            // bubbling, cancelable change event is created under that global. An existing global
            // named evt is reused as it is.
            var evt = await ExecuteJavascriptWithResult("evt", token);
            if (evt == null)
                await ExecuteJavascriptWithResult(@"
    var evt = document.createEvent(""HTMLEvents""); 
    evt.initEvent(""change"", true, true); 
                                        ", token);


            var script = selector + ".dispatchEvent(evt);"; //ok
            await ExecuteJavascriptWithResult(script, token);
            return true;
        }

        /// <summary>
        /// Returns false when checked cannot be read. It returns true without clicking if the state
        /// already equals value, and otherwise returns the result of clicking the element.
        /// </summary>
        public async Task<bool> ClickCheckboxAsyncNative(string selector, bool value, CancellationToken token)
        {
            var script = "{0}.checked;";
            script = string.Format(script, selector);
            var result = await ExecuteJavascriptWithResult(script, token);
            return !string.IsNullOrEmpty(result) && !result.Equals("undefined") && (bool.Parse(result) == value || await ClickAsyncNative(selector, token).Log());
        }

        /// <summary>
        /// Escapes every brace and then restores only numeric placeholders. "var ell={0}; if(x){ }"
        /// becomes "var ell={0}; if(x){{ }}", which string.Format turns into the selector plus the
        /// original braces.
        /// </summary>
        public string FormatString(string inputString, params string[] parameters)
        {
            Regex regex = new Regex("{[0-9]+}");
            inputString = inputString.Replace("{", "{{");
            inputString = inputString.Replace("}", "}}");
            foreach (Match match in regex.Matches(inputString))
            {
                inputString = inputString.Replace("{" + match.ToString() + "}", match.ToString());
            }
            return string.Format(inputString, parameters);
        }
        #region NEW

        public string GetAdText(string text, string footer = null)
        {
            // A footer's body content is inserted before the last closing body tag of text, and
            // its style content before the last closing style tag. Greedy (.+) makes the split
            // fall at the last occurrence.
            if (!string.IsNullOrEmpty(footer))
            {
                footer = footer.Resolve("");

                var a = @"\<body\>(.+)\<\/body\>";//bodyo cek sonra string.replace ile body custom icine koy
                var bodyCustom = Regex.Match(footer, a, RegexOptions.Singleline).ToString();
                bodyCustom = Regex.Replace(bodyCustom, a, "$1", RegexOptions.Singleline).Trim();

                var b = @"\<style.+\>(.+)\<\/style\>";
                var headAdded = Regex.Match(footer, b, RegexOptions.Singleline).ToString();
                headAdded = Regex.Replace(headAdded, b, "$1", RegexOptions.Singleline).Trim();

                var input = text;
                var pattern = @"(.+)(\<\/body.+)";
                // Dollar signs are doubled so footer text is not read as group references in the
                // replacement.
                var b1 = Regex.Replace(input, pattern, "$1" + bodyCustom.Replace("$", "$$") + "$2", RegexOptions.Singleline);
                pattern = @"(.+)(\<\/style.+)";
                text = Regex.Replace(b1, pattern, "$1" + headAdded.Replace("$", "$$") + "$2", RegexOptions.Singleline);
                footer = string.Empty;
            }

            // The HTML is run through HtmlConverter with UL and LI in its keep list and a P-to-P
            // entry in its replace list.
            var conv = new HtmlConverter();
            var tagsToKeep = new List<string> { "UL", "LI" };
            var Replacelist = new List<Translate>();
            Replacelist.Add(new Translate("P", "P", false));
            conv.TagsToKeep = tagsToKeep;
            conv.ReplaceList = Replacelist;
            conv.HtmlString = text;
            conv.convert();
            return conv.ConvertedHtml.Replace("'", "'");
        }





        /// <summary>
        /// Images at or under the limit in both dimensions are left alone. Larger ones, such as
        /// 2048x1536 with a limit of 1024, are resized into a pixels-by-pixels box using
        /// ResizeMethod.Pad with a centred anchor, and the original file is replaced.
        /// </summary>
        public static void ResizeImage(string filename, int pixels, long quality = 80)
        {
            Image img = Image.FromFile(filename);
            if (img.Height > pixels || img.Width > pixels)
            {
                // The image is disposed before the file is deleted, because Image.FromFile keeps
                // the file open while the image lives.
                img.Dispose();
                var tempResized = Path.GetTempFileName();
                ImageProcessor.ResizeImage(filename, tempResized, pixels, pixels, ResizeMethod.Pad, AnchorLocation.Center, quality);
                File.Delete(filename);
                File.Move(tempResized, filename);
            }
            else
            {
                img.Dispose();
            }
        }




        /// <summary>
        /// Runs the upload alongside a wait for awaitSelector. When that element appears, the gate
        /// task is completed so the upload can finish. A timeout of the wait or any exception
        /// returns false.
        /// </summary>
        public async Task<bool> UploadImage(string selector, string md5, string awaitSelector, CancellationToken token)
        {
            // Only the wait for awaitSelector uses this ten-second child token. The upload
            // receives the caller's token and derives its own.
            CancellationToken cancelToken = token.CreateChild(TimeSpan.FromSeconds(10));
            var task = new TaskCompletionSource<bool>();
            var imageTask = UploadImage(selector, md5, task.Task, token);
            var waitTask = WaitUntilExistsAsyncNative(awaitSelector, cancelToken);
            try
            {
                await waitTask;
                task.SetResult(true);
                await Task.WhenAll(imageTask, waitTask);
                if (!imageTask.Result)
                {
                    return false;
                }
            }
            catch (Exception e)
            {
                task.TrySetCanceled();
                task.TrySetResult(false);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Writes the stored image for md5 to a uniquely named jpg, caps it at 1024 pixels, and
        /// clicks selector with a dialog handler that answers the file chooser with that file. It
        /// then waits for complete. An empty or missing blob skips the click and only waits.
        /// </summary>
        public async Task<bool> UploadImage(string selector, string md5, Task complete, CancellationToken token)
        {
            CancellationToken cancelToken = token.CreateChild(TimeSpan.FromSeconds(10));
            var lfn = Guid.NewGuid().ToString().Replace("-", "");
            var tempFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), @"Caltetor\Lorvimex\Images");
            if (!Directory.Exists(tempFolder))
            {
                Directory.CreateDirectory(tempFolder);
            }
            var newFilename = Path.Combine(tempFolder, Path.ChangeExtension(md5 + lfn, ".jpg"));
            var imageBlob = Database.DatabaseController.GetImage(md5);
            try
            {
                if (imageBlob != null && imageBlob.Length != 0)
                {
                    File.WriteAllBytes(newFilename, imageBlob);
                    ResizeImage(newFilename, 1024);
                    var tcs = new TaskCompletionSource<bool>();
                    // The handler completes tcs when the chooser opens. A failed click sets tcs to
                    // false, and cancellation of the ten-second token cancels it.
                    this.DialogHandler = new TempFileDialogHandler(newFilename, tcs);
                    if (!await ClickAsyncNative(selector, cancelToken))
                    {
                        tcs.TrySetResult(false);
                    }
                    using (cancelToken.Register(() => tcs.TrySetCanceled()))
                    {
                        await tcs.Task.Log();
                    }
                    // The handler is cleared so later file dialogs in the page are not answered
                    // with this file.
                    this.DialogHandler = null;
                    if (!tcs.Task.Result)
                    {
                        return false;
                    }

                }
                await complete.Log();
            }
            catch (Exception e)
            {
                return false;
            }
            finally
            {
                if (!string.IsNullOrEmpty(newFilename))
                {
                    // The temp file is removed in every outcome. Deletion goes through
                    // Actions.Retry so a failing delete, such as while the file is still open, can
                    // be tried again.
                    Actions.Retry(() =>
                    {
                        File.Delete(newFilename);
                    }, 20, 500, true);
                }
            }
            return true;
        }

        public string GetJavascript(string java, string snippet, params object[] args)
        {

            // Sections are split at //$SNIPPET markers. A section is chosen when the text after
            // its first two characters is the name followed by CRLF, case-insensitive. For
            // example, "//$SNIPPET: login\r\n..." matches "login".
            string js = java.Split("//$SNIPPET").Where(x => x.Length >= snippet.Length + 4 && x.ToLower().Substring(2,snippet.Length+2).Equals(snippet.ToLower() + "\r\n")).FirstOrDefault();
            if (!(string.IsNullOrEmpty(js)))
            {
                js = js.Trim();
                // Splitting on CR and LF separately leaves an empty entry for each CRLF. That is
                // why index 2 holds the line after the header, and the empty entries come back as
                // blank lines on join.
                List<string> jslines = js.Split("\r\n".ToCharArray()).ToList();
                // When the line after the header starts with ten slashes, the first two entries
                // (the header and the empty entry) are dropped. A trailing line of ten slashes is
                // dropped as well.
                if (jslines[2].Length >= 10 && jslines[2].Substring(0, 10).Equals("".PadRight(10,'/')))
                {
                    jslines.RemoveAt(0);
                    jslines.RemoveAt(0);
                }
                if (jslines[jslines.Count-1].Length >= 10  && jslines[jslines.Count-1].Substring(0, 10).Equals("".PadRight(10, '/')))
                {
                    jslines.RemoveAt(jslines.Count-1);
                }
                js = string.Join(Environment.NewLine, jslines).Trim();
                if (args.Length == 0)
                {
                    return js;
                }
                else {
                    // Only quoted placeholders become format slots, and the quotes are consumed
                    // too. With args ("x"), var user = "{0}"; becomes var user = x;.
                    js = js.Replace("{", "{{").Replace("}", "}}").Replace("\"{{", "{").Replace("}}\"", "}");

                    return string.Format(js, args);
                }
            }
            return string.Empty;
        }

        #endregion

    }

    /// <summary>
    /// Thrown by SetSelectBoxAsyncNative when the requested option value never appears.
    /// </summary>
    public class SelectOptionNotFoundException : Exception
    {
        public SelectOptionNotFoundException(string message) : base(message) { }
    }

    /// <summary>
    /// Answers every file dialog, whatever its mode or filters, with the single file it was given,
    /// and reports through the shared completion source whether that succeeded.
    /// </summary>
    public class TempFileDialogHandler : IDialogHandler
    {
        TaskCompletionSource<bool> _mytcs = null;
        string _filename = "";
        public TempFileDialogHandler(string filename, TaskCompletionSource<bool> tsc)
        {
            _filename = filename;
            _mytcs = tsc;
        }
        public bool OnFileDialog(IWebBrowser chromiumWebBrowser, IBrowser browser, CefFileDialogMode mode, string title, string defaultFilePath, List<string> acceptFilters, IFileDialogCallback callback)
        {
            try
            {
                // If Continue throws, the result is set to false before the finally block runs, so
                // the later TrySetResult(true) has no effect.
                callback.Continue(new List<string> { _filename });
            }
            catch
            {
                _mytcs.TrySetResult(false);
                return false;
            }
            finally
            {
                _mytcs.TrySetResult(true);
            }
            return true;
        }
    }
}
