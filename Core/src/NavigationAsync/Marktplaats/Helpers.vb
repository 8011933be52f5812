' Drives an embedded web view through a classified-ads site's seller pages by building JavaScript
' snippets and running them through the inherited ExecuteJavascriptWithResult, with a native
' helper for clicks, existence checks and waits. Most methods inject or run a script, then poll or
' read back a DOM value to confirm the page reacted. SearchResultsAsync passes page events back to
' .NET by binding a callback, injecting a debounced DOM listener and awaiting a
' TaskCompletionSource. The constructor's token feeds the native helper, the delete timeout and
' navigation, while most methods also take their own token.
Imports System.Text.RegularExpressions
Imports PluginFrameWork
Imports System.Threading
Imports NLog
Namespace NavigationAsync.Marktplaats
    ''' <summary>
    ''' Adds site-specific selectors to the general navigation helpers; every script runs in the
    ''' page held by the inherited _webview.
    ''' </summary>
    Public Class Helpers
        Inherits Core.NavigationAsync.Helpers

        ''' <summary>
        ''' Token from the constructor, used by AdExistsAsync's navigation and the
        ''' DeleteFromSearchAsync timeout regardless of the per-call tokens.
        ''' </summary>
        Dim _cancelToken As CancellationToken
        Dim _log As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

        ''' <summary>
        ''' Built in the constructor over the same web view and token; handles native clicks,
        ''' existence checks and waits.
        ''' </summary>
        Private _nativeHelper As Core.NavigationAsyncNative.Helpers
        Public Sub New(ByVal view As IWebView, ByVal cancel As CancellationToken)
            MyBase.New(view, cancel)
            Me._cancelToken = cancel
            _nativeHelper = New NavigationAsyncNative.Helpers(_webview, _cancelToken)
        End Sub

        ''' <summary>
        ''' Returns script source only, so the caller must run it. The script scans every script
        ''' element for "userid:", takes the text after it up to the next closing brace, trimmed,
        ''' and stops at the first match; e.g. "userid: 123 }" yields "123". It returns "0" when no
        ''' script has both markers.
        ''' </summary>
        Public Shared Function GetUserId() As String
            Return <!--
function GetUserId(){
    var uid ="0"
    var scripts = document.querySelectorAll("script");
    for(let i=0;i<scripts.length;i++){
	    let t = scripts[i];
	    let s =  t.textContent;
	
	    var start = s.indexOf("userid:");
	    if(start != -1){
		    var buf = s.substring(start+7);
		    start = buf.indexOf("}");
		    if(start != -1){
			    buf = buf.substring(0,start).trim();
			    uid=buf;
			    break;
		    }
	    }
    }
    return uid;
}
GetUserId();
-->.Value
        End Function

        ''' <summary>
        ''' Defines checkForChanges in the page and then starts it with a separate call, so the
        ''' definition must run first. The overlay is removed, and a visible dialog is closed
        ''' through its close button. The result is always True.
        ''' </summary>
        Public Async Function InjectBlikvangerCatcher(token As CancellationToken) As Task(Of Boolean)
            Await ExecuteJavascriptWithResult(<!--
function checkForChanges()
{
    var element = document.querySelector("#overlay");
    if(element){
        element.parentNode.removeChild(element);
    }

    var element = document.querySelector("#blikvanger-dialog");
    if(element){
        if (element.style.display != "none"){
            var closebtn = document.querySelector(".mp-Dialog-close");
            if(closebtn){
                closebtn.click(); 
            }
        }
    }
    // Reschedules itself every 10 ms, so the overlay removal and dialog closing repeat for the
    // whole life of the page.
    setTimeout(checkForChanges, 10);
}
-->.Value, token)
            Await ExecuteJavascriptWithResult("checkForChanges();", token)
            Return True
        End Function

        ''' <summary>
        ''' One-shot removal of the dialog element, unlike the repeating loop above; avoidUndefined
        ''' is False because the script yields no value.
        ''' </summary>
        Public Async Function RemoveBlikvanger(token As CancellationToken) As Task(Of Boolean)
            Await ExecuteJavascriptWithResult(<!--
var element = document.querySelector("#blikvanger-dialog");
if(element) element.parentNode.removeChild(element);
-->.Value, False, token)
            Return True
        End Function

        Public Async Function DeleteFromSearchAsync(token As CancellationToken) As Task(Of Boolean)
            ' Continues only when the delete button lacks the disabled class, the same marker the
            ' select methods below treat as nothing selected; otherwise it returns False without
            ' clicking.
            If Not Await _nativeHelper.ElementExistsAsyncNative("document.querySelector(""#verkopen-delete.disabled"")", token) Then
                Await _nativeHelper.ClickAsyncNative("document.querySelector(""#verkopen-delete"")", token)
                ' Within a 10-second window bound to the constructor token, reads the zero-results
                ' filter text. If it contains "geen advertenties" the step ends; otherwise it
                ' clicks #NO_DEAL_VIA_MP. Both branches return True, so the outcome comes from
                ' TimeOut.WaitTask.
                Return Await TimeOut.WaitTask(New TimeSpan(0, 0, 0, 10), _cancelToken, Async Function(timeleft)
                                                                                          Dim script As String = "var ell = document.querySelector("".zero-results-filter""); if(ell) ell.textContent.trim();"
                                                                                          Dim r As String = Await ExecuteJavascriptWithResult(script, token)
                                                                                          If r.Contains("geen advertenties") Then Return True
                                                                                          Await _nativeHelper.ClickAsyncNative("document.querySelector(""#NO_DEAL_VIA_MP"")", token)
                                                                                          Return True
                                                                                      End Function).Log()
            End If
            Return False
        End Function


        'OK
        Public Async Function SelectAdInSearchByTitle(title As String, token As CancellationToken) As Task(Of Boolean)
            ' Fixed 2-second pause before the list is scanned.
            Await Task.Delay(2000)
            ' Escapes double quotes so the title fits the JavaScript string literal below; e.g.
            ' say "hi" becomes say \"hi\".
            title = title.Replace("""", "\""")
            ' Compares trimmed, upper-cased text only against spans in the first description
            ' column, and clicks the checkbox of the first matching listing. {0} is filled by
            ' FormatString, and the doubled quotes are VB escapes.
            Dim script As String = " 
var titletofind = ""{0}"";
var columns = document.querySelectorAll("".description-column"");
if(columns.length > 0){
	var spans = columns[0].querySelectorAll(""span""); 
	for(let i=0;i<spans.length;i++){
		var span = spans[i];
		if(span.textContent.trim().toUpperCase() === titletofind.trim().toUpperCase()){
			var al = span.closest("".ad-listing"");
			if(al){
				var cb = al.querySelector(""input.verkopen-select"");
                console.log('gevonden!');
				if(cb) cb.click();
			}
			break;
		}
	}
}
"
            Await ExecuteJavascriptWithResult(script.FormatString(title), token)
            ' The script yields the button's text while it is still disabled and an empty string
            ' otherwise, so an empty result means the selection took effect.
            script = "var ell = document.querySelector(""#verkopen-delete.disabled""); if(ell) { ell.textContent } else { """" };"
            Return (Await ExecuteJavascriptWithResult(script, token)) = ""
        End Function

        'OK
        Public Async Function SelectAdInSearchById(id As String, token As CancellationToken) As Task(Of Boolean)
            Await Task.Delay(2000)
            ' Targets one row's checkbox by its data-ad-id attribute.
            Dim query = " document.querySelector(""input.verkopen-select[data-ad-id='{0}']"") "
            query = query.FormatString(id)

            Await ExecuteJavascriptWithResult(query & ".click()", token)
            Dim checked As String = Await ExecuteJavascriptWithResult(query & ".checked", False)
            ' Retries the click once a second until the checkbox reports checked, compared
            ' case-insensitively; only cancellation ends the loop early.
            While Not checked.ToLower.Equals("true")
                Await Task.Delay(1000)
                Await ExecuteJavascriptWithResult(query & ".click()", token)
                checked = Await ExecuteJavascriptWithResult(query & ".checked", False)
                ' Checked after each retry, so cancellation throws OperationCanceledException
                ' instead of looping forever.
                token.ThrowIfCancellationRequested()
            End While

            _log.Debug("checked = {0}", checked)
            Trace.WriteLine(String.Format("checked = {0}", checked))

            ' Same empty-string test as in SelectAdInSearchByTitle: an empty result means the
            ' delete button is enabled.
            query = " var ell = document.querySelector(""#verkopen-delete.disabled""); if(ell) { ell.textContent } else { """" }; "
            Dim r As String = Await ExecuteJavascriptWithResult(query, True, token)
            _log.Debug(r)
            Trace.WriteLine(r)
            Return (r = "")
        End Function

        Public Async Function AdExistsAsync(id As String) As Task(Of Boolean)
            Dim nav As New Navigation(Me._webview, _cancelToken)
            ' Opens the edit page built from the id (id 123 gives a path ending in m123.html) and
            ' waits for loading to finish.
            nav.Navigate("http://www.marktplaats.nl/wijzigAdvertentie/m" & id & ".html")
            Await nav.WaitForFinishAsync().Log()
            Dim s As String = " var ell = document.querySelector(""#evip .mp-listing-title""); if(ell) { ell.textContent } else { """" }; "
            Dim r As String = Await ExecuteJavascriptWithResult(s, True).Log()
            ' Only this #title lookup decides the result: non-empty text means the ad exists.
            s = " var ell = document.querySelector(""#title""); if(ell) { ell.textContent } else { """" }; "
            r = Await ExecuteJavascriptWithResult(s, True).Log()
            If r <> "" Then Return True
            Return False
        End Function


        Public Async Function SearchResultExists(id As String, token As CancellationToken) As Task(Of Boolean)
            ' Counts the checkboxes carrying this data-ad-id; any result other than "0" counts as
            ' found.
            Dim script As String = " document.querySelectorAll(""input.verkopen-select[data-ad-id='{0}']"").length; "
            script = script.FormatString(id)
            Dim r = Await ExecuteJavascriptWithResult(script, token)
            Return r <> "0"
        End Function

        Public Async Function UploadImage(index As Integer, md5 As String, token As CancellationToken) As Task(Of Boolean)
            ' The third selector is 1-based, so index 0 targets uploaded-image-1.
            Return Await _webview.UploadImage("document.querySelector(""[data-testid='image-uploader-box-label']"")",
                                           md5,
                                           $"document.querySelector(""[data-testid='uploaded-image-{(index + 1).ToString()}']"")", token)
        End Function

        Public Async Function SearchResultsAsync(title As String, token As CancellationToken) As Task(Of Boolean)
            _log.Trace("Wait until searchbox exists")
            Await _nativeHelper.WaitUntilExistsAsyncNative("document.querySelector(""#filter-query.query"")", token)
            _log.Trace("Done")

            Dim outerhtml = Await ExecuteJavascriptWithResult("document.querySelector(""#filter-query.query"").outerHTML", True, token)
            _log.Trace("Outer html of box retrieved")
            ' Guards a null result before the content check below.
            If outerhtml Is Nothing Then
                _log.Error("No search box, this shouldn't happen")
                Throw New Exception("No search box, this shouldn't happen")
            End If

            ' The outerHTML must contain "input", so the matched element is the input itself or
            ' wraps one.
            If Not outerhtml.Contains("input") Then
                _log.Error("No search box")
                Throw New Exception("No search box")
            End If

            ' Debounces row insertions: the first insert sets the flag, and one second later
            ' lorvimex.myMPChanged fires once and clears it, so a burst of result rows produces a
            ' single callback.
            Dim javascript As String =
<![CDATA[
var modified = false;
function showModified(e){
    lorvimex.myMPChanged(1);
    modified=false;
}
function OnNodeInserted(e){
    if(!modified){
        modified=true;
        setTimeout(function(){showModified(e)},1000);
    }
}

var element = document.querySelector("#ad-listing-table-body");
if(element){
    element.addEventListener('DOMNodeInserted', OnNodeInserted, false);
}
]]>.Value

            Dim nav As New Navigation(Me._webview, token)
            ' Completed by the page callback; the token registration cancels it so the await below
            ' cannot hang after cancellation.
            Dim callbackDone As New TaskCompletionSource(Of Boolean)
            Dim callback = Function(e1, e2)
                         _log.Trace("Callback of searchbox")
                         callbackDone.TrySetResult(True)
                         Return True
                     End Function

            ' Disposing the registration at the end stops a late cancellation from touching the
            ' finished task.
            Using token.Register(Sub() callbackDone.TrySetCanceled())
                Try

                    _log.Trace("Bind myMPChanged")
                    ' Bound before the listener script and the search run, so the first callback
                    ' cannot be missed; the Finally unbinds it even on error or cancellation.
                    _webview.BindJavascriptCallback("myMPChanged", callback)

                    Await ExecuteJavascriptWithResult(javascript, True, token)
                    ' Runs of whitespace become one space, the ends are trimmed, e.g. "  red   bike "
                    ' becomes "red bike", and the title is then encoded as a JavaScript string.
                    Dim safeTitle As String = title
                    safeTitle = Regex.Replace(safeTitle, "\s+", " ")
                    safeTitle = System.Web.HttpUtility.JavaScriptStringEncode(safeTitle.Trim)
                    _log.Trace("Press enter and search")
                    ' Writes the cleaned title into the search box as a JavaScript string literal.
                    Await ExecuteJavascriptWithResult($"document.querySelector(""#filter-query.query"").value=""{ safeTitle }"";", token).Log()
                    ' The native click focuses the box, so the carriage-return keystroke that
                    ' follows submits the search there.
                    Await _nativeHelper.ClickAsyncNative("document.querySelector(""#filter-query.query"")", token).Log()
                    _webview.KeyStroke(Char.Parse(vbCr))
                    _log.Trace("Executed")
                    _log.Trace("Wait for callback")
                    ' Resumes about one second after the first result row is inserted, or ends
                    ' cancelled when the token fires.
                    Await callbackDone.Task.Log()
                    _log.Trace("Done")
                Finally
                    _log.Trace("Unbind myMPChanged")
                    _webview.UnbindJavascriptCallback("myMPChanged")
                End Try
            End Using
            Return True
        End Function

        Private Async Function JavaScriptFunctionExists(functionString As String, token As CancellationToken) As Task(Of Boolean)
            ' Builds e.g. "typeof foo== 'function'" for functionString "foo".
            Dim s = String.Format("typeof {0}== 'function'", functionString)
            Dim r As Boolean
            Try
                Dim resultString As String = Await ExecuteJavascriptWithResult(s, token)
                ' Any result other than "undefined" or False.ToString counts as existing; a script
                ' error counts as missing.
                If Not resultString.Equals("undefined") AndAlso
                        Not resultString.Equals(False.ToString) Then
                    r = True
                Else
                    r = False
                End If
            Catch ex As Exception
                r = False
            End Try
            If Not r Then _log.Trace("{0} does not exists", functionString)
            Return r
        End Function

        Public Async Function ClickListItem(id As String, title As String, token As CancellationToken) As Task(Of Boolean)
            ' Strips the prefix to get the hidden input's name, e.g. "syi-categories-l2" becomes
            ' "l2".
            Dim inputName As String = id.Replace("syi-categories-", "")
            _log.Debug("clicklistitem " & id & " " & title)
            ' Injected first because the selectors below use the :textEquals pseudo-selector.
            Await InjectTextEquals(token)
            Dim search As String = Trim(<!-- $("#{0}").find(":textEquals('{1}')")-->)
            search = String.Format(search, id, title.EscapeTextBox)

            ' Reads the item's data-val before clicking, then polls the hidden input until its
            ' value matches it.
            Dim orgvalue As String = Await ExecuteJavascriptWithResult(search & ".attr('data-val')", token)
            Await ExecuteJavascriptWithResult(search & ".click()", token)
            Dim newvalue As String = Await ExecuteJavascriptWithResult(String.Format(Trim(<!--$("input:hidden[name='{0}']").val()-->), inputName), token)
            Do While Not newvalue.Equals(orgvalue)
                newvalue = Await ExecuteJavascriptWithResult(String.Format(Trim(<!--$("input:hidden[name='{0}']").val()-->), inputName), token)
                Await Task.Delay(20)
                Dim cnt As String = Await ExecuteJavascriptWithResult(String.Format(Trim(<!--$("input:hidden[name='{0}']").length-->), inputName), token)
                ' Also leaves the loop when there isn't exactly one such hidden input or when
                ' data-val was "undefined".
                If Not cnt.Equals("1") OrElse orgvalue.Equals("undefined") Then Exit Do
            Loop

            ' Every level except l2 waits one more second before the item is clicked a second
            ' time.
            If inputName <> "l2" Then
                Await Task.Delay(1000)
            End If
            Await ExecuteJavascriptWithResult(String.Format(<!--$("#{0}").find(":textEquals('{1}')").click()-->.Value, id, title.EscapeTextBox), token)
            Return True
        End Function


        Public Async Function ClickSelectAsync(selector As String, text As String, token As CancellationToken) As Task(Of Boolean)
            Await WaitUntilExistsNativeAsync(selector, token).Log()
            Await InjectTextEquals(token)
            ' Sets the select's value to the value attribute of the option whose text equals text;
            ' selector is a jQuery expression inserted as it stands.
            Dim search As String = String.Format("{0}.find('select').val({0}.find(""option:textEquals('{1}')"").attr('value'))", selector, text.EscapeTextBox)
            Await ExecuteJavascriptWithResult(search, token)
            ' Fires an event on the element so page scripts see the changed value.
            Await DispatchEvent(selector, token)
            Return True
        End Function


        ''' <summary>
        ''' Logs the script and flag, then defers to the base implementation.
        ''' </summary>
        Public Overloads Async Function ExecuteJavascriptWithResult(script As String, avoidUndefined As Boolean, token As CancellationToken) As Task(Of String)
            _log.Trace("ExecuteJavascriptWithResult with avoidUndefined={0} - {1}", avoidUndefined, script)
            Return Await MyBase.ExecuteJavascriptWithResult(script, avoidUndefined, token)
        End Function

        Public Async Function SetSelectboxAsync(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)
            Await WaitUntilExistsNativeAsync(selector, token).Log()

            ' value is inserted as it stands, so a string value must carry its own quotes; e.g.
            ' value 3 gives el.value=3.
            Dim search As String = String.Format(<!--

        {0}.value={1};
                                                           -->.Value,
                                                       selector, value)
            Await ExecuteJavascriptWithResult(search, token)
            Await DispatchEvent(selector, token)
            Return True
        End Function


        ''' <summary>
        ''' Two-argument form used by most methods here; it sets avoidUndefined to True.
        ''' </summary>
        Public Overloads Async Function ExecuteJavascriptWithResult(script As String, token As CancellationToken) As Task(Of String)
            Return Await ExecuteJavascriptWithResult(script, True, token)
        End Function

    End Class

End Namespace
