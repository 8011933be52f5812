' Drives a Chromium page from .NET by building jQuery expressions as strings and running them in
' the page through the browser wrapper, plus a few image-resizing and JSON helpers. Most public
' methods come in pairs: one uses the cancellation token given to the constructor, the other takes
' its own. Element actions run in a fixed order. The code first polls until the selector matches
' something, then scrolls it into view, then reads its on-screen rectangle and clicks its centre
' natively. Some state lives in the page between calls, such as the globals rect and evt.
Imports System.Threading
Imports System.IO
Imports NLog

Imports Simplicode.Imaging
Imports Simplicode.Imaging.Filters

Namespace NavigationAsync
    Public Class Helpers
        ''' <summary>
        ''' The view passed to the constructor must be this concrete browser type, or the DirectCast
        ''' in New throws an InvalidCastException.
        ''' </summary>
        Friend _webview As Engine.Chromium.CefBrowser
        Friend Navigation As Navigation
        ''' <summary>
        ''' Default token used by every overload that takes no token of its own.
        ''' </summary>
        Dim _cancelToken As CancellationToken
        Dim _log As Logger = LogManager.GetCurrentClassLogger

        ''' <summary>
        ''' Holds the negated offset, so the scroll script's "+ _scrollOffsetY" subtracts the
        ''' requested margin.
        ''' </summary>
        Dim _scrollOffsetY As Integer = 0
        Dim _wuiTaskSource As TaskCompletionSource(Of Boolean)
        Dim _renameExtension As String
        Dim _imageUploadCallback As Action(Of String)
        Dim _cleanUpImages As New HashSet(Of String)

        ''' <summary>
        ''' Returns a jQuery expression, not a plain CSS selector: CreateSelector("main") gives
        ''' $("#main"). Callers append .length, .val(...) or .get(0) to it, so every "selector"
        ''' argument in this class must be such an expression.
        ''' </summary>
        Shared Function CreateSelector(identifier As String) As String
            Return $"$(""#{identifier}"")"
        End Function
        ''' <summary>
        ''' For example, CreateSelector("input", "name", "q") gives $("input[name='q']"). The value
        ''' is inserted without escaping, so a value containing a single quote breaks the
        ''' expression.
        ''' </summary>
        Shared Function CreateSelector(element As String, attributeName As String, attributeValue As String) As String
            Return $"$(""{element}[{attributeName}='{attributeValue}']"")"
        End Function



        ''' <summary>
        ''' The Navigation object shares this view and token, so cancelling the token stops both.
        ''' </summary>
        Sub New(view As PluginFrameWork.IWebView, cancel As CancellationToken)
            _webview = DirectCast(view, Engine.Chromium.CefBrowser)
            _cancelToken = cancel
            'This creates a new navigation object we can use.
            Me.Navigation = New Navigation(view, _cancelToken)

        End Sub
        ''' <summary>
        ''' The getter always returns a non-negative number. Setting 50 stores -50 and setting -50
        ''' stores 50, and both read back as 50.
        ''' </summary>
        Property ScrollOffsetY As Integer
            Get
                Return Math.Abs(_scrollOffsetY)
            End Get
            Set
                _scrollOffsetY = -Value
            End Set
        End Property

        ''' <summary>
        ''' Keeps UL and LI tags and passes a P-to-P translation to the converter.
        ''' </summary>
        Shared Function GetAdText(text As String) As String
            Dim html As String = text
            Dim htmlToText As New Engine.HtmlConverter()
            Dim tagsTokeep As List(Of String) = {"UL", "LI"}.ToList
            Dim replaceList As New List(Of Engine.Translate)
            replaceList.Add(New Engine.Translate("P", "P", False))
            htmlToText.TagsToKeep = tagsTokeep
            htmlToText.ReplaceList = replaceList


            htmlToText.HtmlString = html
            htmlToText.convert()

            ' Returned unescaped: SetTextBoxAsync encodes the text for its script itself.
            Return htmlToText.ConvertedHtml

        End Function
        Public Function JSonToObject(Of T)(jsonString As String) As T
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(jsonString)
        End Function

        Function ObjectToJson(Of T)([object] As T) As String
            Return Newtonsoft.Json.JsonConvert.SerializeObject([object])
        End Function

        ''' <summary>
        ''' Constrain fits the image inside a pixels-by-pixels box and keeps its aspect ratio. The
        ''' output is always JPEG at the given compression quality.
        ''' </summary>
        Shared Sub ResizeImage(input As Stream, output As Stream, pixels As Integer, Optional quality As Long = 80)

            Using p = New ImageProcessor
                p.OutputFormat = OutputFormat.Jpeg
                p.JpegCompression = quality
                p.Filters.Add(New Simplicode.Imaging.Filters.ResizeFilter(pixels, pixels, ResizeMethod.Constrain))
                p.ProcessImage(input, output)

            End Using

        End Sub
        ''' <summary>
        ''' Does nothing when both sides are within the limit. Otherwise the file is replaced in
        ''' place by a resized copy, written in bitmap format under the original name.
        ''' </summary>
        Shared Sub ResizeImage(filename As String, pixels As Integer, Optional quality As Long = 80)
            Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(filename)
            Dim newfile As String
            If img.Height > pixels Or img.Width > pixels Then


                ' Image.FromFile keeps the file locked until disposed, so the image must be
                ' released before the file is read again and deleted.
                img.Dispose()
                ' The file is resized into a temporary file first and then moved over the
                ' original, so the original name is reused.
                newfile = Path.GetTempFileName
                ImageProcessor.ResizeImage(filename, newfile, pixels, pixels, ResizeMethod.Constrain, AnchorLocation.Center, quality, OutputFormat.Bmp)
                File.Delete(filename)
                File.Move(newfile, filename)
            Else
                img.Dispose()
            End If
        End Sub
        ''' <summary>
        ''' Click the given selector
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function ClickAsync(selector As String) As Task(Of Boolean)
            Return Await ClickAsync(selector, _cancelToken)
        End Function
        ''' <summary>
        ''' Click the given selector
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function ClickAsync(selector As String, token As CancellationToken) As Task(Of Boolean)
            _log.Trace("ClickAsync {0}", selector)
            ' Waiting and scrolling must come first: getBoundingClientRect is relative to the
            ' viewport, so the rectangle is only clickable once the element is in view.
            Await WaitUntilExistsNativeAsync(selector, token).Log
            Await ScrollIntoFocusAsync(selector, token).Log
            ' Stores the rectangle in a page-global rect so the next four calls can read its
            ' fields one at a time.
            Await _webview.ExecuteJavascriptWithResult($"var rect = {selector}.get(0).getBoundingClientRect();", True, token)
            Dim left As String = Await _webview.ExecuteJavascriptWithResult("Math.round(rect.left)", True, token)
            Dim top As String = Await _webview.ExecuteJavascriptWithResult("Math.round(rect.top)", True, token)
            Dim height As String = Await _webview.ExecuteJavascriptWithResult("Math.round(rect.height)", True, token)
            Dim width As String = Await _webview.ExecuteJavascriptWithResult("Math.round(rect.width)", True, token)
            ' A result that is not numeric text makes Convert.ToInt32 throw, so the method never
            ' reaches its click.
            Dim x As Integer = Convert.ToInt32(left)
            Dim y As Integer = Convert.ToInt32(top)
            Dim w As Integer = Convert.ToInt32(width)
            Dim h As Integer = Convert.ToInt32(height)
            _log.Trace("x={0} y={1} height={2} width={3}", x, y, h, w)
            _log.Trace("ClickAsync Done")
            Await Task.Delay(200)

            ' Clicks the centre using integer division. With left=100, top=40, width=81 and
            ' height=21, the click lands at (140, 50).
            _webview.Click(x + (w \ 2), y + (h \ 2))
            _log.Trace("Click {0}-{1}", x + (w \ 2), y + (h \ 2))
            ' Always returns True; failures surface as exceptions or as a wait that never ends.
            Return True

        End Function
        ''' <summary>
        ''' Sets the given value of the selectbox
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <param name="value">Select option value</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function SetSelectboxAsync(selector As String, value As String) As Task(Of Boolean)
            Return Await SetSelectboxAsync(selector, value, _cancelToken)
        End Function
        ''' <summary>
        ''' Sets the given value of the selectbox
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <param name="value">Select option value</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function SetSelectboxAsync(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)
            Await WaitUntilExistsNativeAsync(selector, token).Log
            ' The value is inserted inside single quotes without escaping.
            Dim script As String = $"

        {selector}.val('{value}');
                                                           "

            Debug.WriteLine(script)
            Await _webview.ExecuteJavascriptWithResult(script, token)
            ' jQuery's .val() does not fire change events, so one is dispatched afterwards for
            ' page handlers to see the new value.
            Await DispatchEvent(selector, token)
            Return True
        End Function
        Friend Async Function DispatchEvent(selector As String, token As CancellationToken) As Task(Of Boolean)
            ' Reuses a page-global evt if one exists. It is created only when the read yields
            ' Nothing, so later calls dispatch the same event object.
            Dim evt = Await _webview.ExecuteJavascriptWithResult("evt", token)
            ' Both true arguments make the change event bubble and be cancelable.
            Dim init As String = "
    var evt = document.createEvent(""HTMLEvents""); 
    evt.initEvent(""change"", true, true); 
                                        "

            If evt Is Nothing Then Await _webview.ExecuteJavascriptWithResult(init, token)
            Dim script As String = $"

        {selector}.get(0).dispatchEvent(evt);
                                                           "
            Debug.WriteLine(script)
            Await _webview.ExecuteJavascriptWithResult(script, token)
            Return True
        End Function
        ''' <summary>
        ''' Set the given text in the given textbox
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <param name="text">Text to set</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function SetTextBoxAsync(selector As String, text As String) As Task(Of Boolean)
            Return Await SetTextBoxAsync(selector, text, _cancelToken)
        End Function
        Public Async Function SetTextBoxAsync(selector As String, text As String, token As CancellationToken) As Task(Of Boolean)

            ' Clicking first also performs the existence wait and the scroll, and gives the field
            ' focus before its value is set.
            Await ClickAsync(selector, token).Log
            ' The text is encoded as a JavaScript string, so apostrophes, backslashes and line
            ' breaks arrive unchanged. No change event is dispatched here.
            Dim script As String = String.Format(selector & ".val('{0}')", System.Web.HttpUtility.JavaScriptStringEncode(text))
            Debug.WriteLine(script)
            Await _webview.ExecuteJavascriptWithResult(script, token)


            Return True
        End Function
        ''' <summary>
        ''' Clicks the given selector
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function ClickRadioAsync(selector As String) As Task(Of Boolean)
            Return Await ClickRadioAsync(selector, _cancelToken)
        End Function
        Public Async Function ClickRadioAsync(selector As String, token As CancellationToken) As Task(Of Boolean)
            Return Await ClickAsync(selector, token).Log
        End Function
        ''' <summary>
        ''' Toggles a chekcbox to the given value
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <param name="value">True for checked, false for unchecked</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function ClickCheckboxAsync(selector As String, value As Boolean) As Task(Of Boolean)
            Return Await ClickCheckboxAsync(selector, value, _cancelToken)
        End Function
        Public Async Function ClickCheckboxAsync(selector As String, value As Boolean, token As CancellationToken) As Task(Of Boolean)
            ' There is no existence wait here. If nothing matches, the result is empty or
            ' "undefined" and the method returns False without clicking.
            Dim result As String = Await _webview.ExecuteJavascriptWithResult(selector & ".prop(""checked"")", token)
            If Not String.IsNullOrEmpty(result) AndAlso Not result.Equals("undefined") Then
                ' Boolean.Parse accepts "true" or "false" in any case and throws on other text. A
                ' box already in the wanted state is left alone; otherwise one click toggles it.
                If Boolean.Parse(result) = value Then
                    Return True
                Else
                    Return Await ClickAsync(selector, token).Log
                End If
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Smoothly scrolls the given selector into focus
        ''' </summary>
        ''' <param name="selector">Any valid CSS selector</param>
        ''' <returns>True when successfull, false otherwise.</returns>
        Public Async Function ScrollIntoFocusAsync(selector As String, Optional miliseconds As Integer = 1) As Task(Of Boolean)
            Return Await ScrollIntoFocusAsync(selector, _cancelToken, miliseconds)
        End Function
        Public Async Function ScrollIntoFocusAsync(selector As String, token As CancellationToken, Optional miliseconds As Integer = 1) As Task(Of Boolean)
            _log.Trace("ScrollIntoFocusAsync")
            Dim script As String


            ' Polls every 500 ms until jQuery reports a version, because the scroll script below
            ' needs $.
            Dim result As String = Await _webview.ExecuteJavascriptWithResult("$.fn.jquery", True, token)
            If String.IsNullOrEmpty(result) Then
                _log.Trace("jQuery not found!")
            End If
            Do Until Not String.IsNullOrEmpty(result)
                result = Await _webview.ExecuteJavascriptWithResult("$.fn.jquery", True, token)
                Await Task.Delay(500)
            Loop

            _log.Trace("ScrollIntoFocusAsync {0} - ms={1}", selector, miliseconds)
            ' The target is the element's top plus the stored (negated) offset. With ScrollOffsetY
            ' = 50, an element at offset 800 scrolls to 750, leaving 50 pixels above it.
            script = "$('html, body').animate({scrollTop: " & selector & ".offset().top +" & _scrollOffsetY & "}, " & miliseconds.ToString() & ");"
            Await _webview.ExecuteJavascriptWithResult(script, token)
            script = "$('html, body').animate({scrollLeft: " & selector & ".offset().left}, " & miliseconds.ToString() & ");"
            Await _webview.ExecuteJavascriptWithResult(script, token)

            ' Waits twice the animation time plus 100 ms before returning, so later rectangle
            ' reads see the settled position. The default of 1 ms waits 102 ms, and 400 ms waits
            ' 900 ms.
            Await Task.Delay(miliseconds * 2 + 100, _cancelToken).Log
            _log.Trace("ScrollIntoFocusAsync done")
            Return True
        End Function

        Public Async Function WaitUntilExistsNativeAsync(selector As String) As Task(Of Boolean)
            Return Await WaitUntilExistsNativeAsync(selector, _cancelToken)
        End Function
        Public Async Function WaitUntilExistsNativeAsync(selector As String, token As CancellationToken) As Task(Of Boolean)
            Dim result As String
            ' The initial 200 ms pause happens even when the element already exists.
            Await Task.Delay(200, token)

            _log.Trace("WaitUntilExistsNativeAsync {0}", selector)
            result = Await _webview.ExecuteJavascriptWithResult(selector & ".length", True, token).Log
            ' Polls every 100 ms. Any result other than "0" ends the wait, including an empty one,
            ' so only the token can stop a selector that never matches. The method never returns
            ' False.
            Do Until result <> "0"
                token.ThrowIfCancellationRequested()
                Await Task.Delay(100, token).Log
                result = Await _webview.ExecuteJavascriptWithResult(selector & ".length", True, token).Log

            Loop
            Return True
        End Function
        ''' <summary>
        ''' The four overloads pass straight through to the browser. The ones without a token use
        ''' the constructor's token.
        ''' </summary>
        Public Async Function ExecuteJavascriptWithResult(script As String) As Task(Of String)
            Return Await _webview.ExecuteJavascriptWithResult(script, _cancelToken)
        End Function
        Public Async Function ExecuteJavascriptWithResult(script As String, token As CancellationToken) As Task(Of String)
            Return Await _webview.ExecuteJavascriptWithResult(script, token)
        End Function
        Public Async Function ExecuteJavascriptWithResult(script As String, avoidUndefined As Boolean) As Task(Of String)
            Return Await _webview.ExecuteJavascriptWithResult(script, avoidUndefined, _cancelToken)
        End Function
        Public Async Function ExecuteJavascriptWithResult(script As String, avoidUndefined As Boolean, token As CancellationToken) As Task(Of String)
            Return Await _webview.ExecuteJavascriptWithResult(script, avoidUndefined, token)
        End Function
        Private Async Function JavaScriptFunctionExists(functionString As String, token As CancellationToken) As Task(Of Boolean)
            ' Evaluates a typeof test in the page. A result of "undefined" or "False", or any
            ' exception, counts as absent; any other result counts as present.
            Dim jsString As String = String.Format("typeof {0}== 'function'", functionString)
            Dim functionExists As Boolean
            Try
                Dim result As String = Await _webview.ExecuteJavascriptWithResult(jsString, token)
                functionExists = Not result.Equals("undefined") AndAlso Not result.Equals(False.ToString())
            Catch
                functionExists = False
            End Try
            If Not functionExists Then _log.Trace("{0} does not exists", functionString)
            Return functionExists
        End Function
        Public Async Function InjectTextEquals(token As CancellationToken) As Task(Of Boolean)


            ' Registers a :textEquals selector on the object named jq. It matches elements whose
            ' lower-cased text, with whitespace collapsed and surrounding single quotes removed,
            ' equals the argument treated the same way. For example, :textEquals('Next page')
            ' matches text "  next   PAGE ".
            Dim textEqualSelector As String = "
function escape_regexp(text) {
      return text.replace(/[-[\]{}()*+?.,\\^$|#\s]/g, """"\\$&"""");
    };
    function trim(text) {
      return text.replace(/\s+/g,' ').trim().replace(/^\'/,'').replace(/\'$/,'').trim();
    };
    jq.expr[':'].textEquals = function (a, i, m) {
      return trim($(a).text().toLowerCase()).match(""""^"""" + escape_regexp(trim(m[3]).toLowerCase()) + """"$"""");
    };

    //$.expr[':'].textEquals = function(a, i, m) {
    //return $(a).text().match(""""^"""" + m[3] + """"$"""");
    //};

".Replace("""""", """")
            ' The script is sent with avoidUndefined set, and the method returns True whatever the
            ' page does with it.
            Await ExecuteJavascriptWithResult(textEqualSelector, True, token)
            Return True
        End Function

    End Class
End Namespace
