' Drives a Chromium browser view by building JavaScript around selector expressions, running it in
' the page and reading back string results, so it can find, scroll to, click and fill page
' elements. It also resizes images and deletes temporary image files. Most selectors are
' JavaScript expressions, such as those built by CreateSelectorNative, pasted straight into script
' text. A typical action waits for the element by polling, scrolls it into view with the
' configured offset, measures its bounding box and clicks its centre. The text and select setters
' then assign a value and dispatch a change event. Some steps rely on script globals left behind
' by an earlier script in the same page, such as rect in ClickAsyncNative and evt in
' DispatchEventNative.
Imports Core.NavigationAsync
Imports Engine
Imports System.Threading
Imports System.IO
Imports NLog
Imports Engine.Actions
Imports Engine.Chromium
Imports Simplicode.Imaging
Imports Simplicode.Imaging.Filters

Namespace NavigationAsyncNative
    Public Class Helpers : Inherits Navigation

        ''' <summary>
        ''' The constructor's view cast to CefBrowser; every script and click in this class goes
        ''' through it.
        ''' </summary>
        Friend _webview As CefBrowser
        ''' <summary>
        ''' The constructor's token, used by the overloads without a token and by the settle delay
        ''' in ScrollIntoFocusAsyncNative even when a token is passed.
        ''' </summary>
        Private _cancelToken As CancellationToken
        Private _log As Logger = LogManager.GetCurrentClassLogger()

        Private _renameExtension As String
        ''' <summary>
        ''' A set of file paths, so a duplicate path is deleted only once by CleanTemporaryImages.
        ''' </summary>
        Private _cleanUpImages As HashSet(Of String) = New HashSet(Of String)
        Private _scrollOffsetY As Integer = 0

        ''' <summary>
        ''' The value is stored negated and read back as its absolute value. Setting 50 stores -50,
        ''' so scrollBy(0,-50) moves the page back 50 px after scrollIntoView, leaving the element
        ''' 50 px below the top edge. The getter returns 50, and it would also return 50 after
        ''' setting -50.
        ''' </summary>
        Public Property ScrollOffsetY As Integer
            Get
                Return Math.Abs(_scrollOffsetY)
            End Get
            Set(value As Integer)
                _scrollOffsetY = -value
            End Set
        End Property

        ''' <summary>
        ''' The view must be a CefBrowser, or DirectCast throws InvalidCastException.
        ''' </summary>
        Sub New(view As Object, cancel As Threading.CancellationToken)
            MyBase.New(view, cancel)
            _webview = DirectCast(view, CefBrowser)
            _cancelToken = cancel
        End Sub

        ''' <summary>
        ''' Returns a JavaScript expression, not a CSS selector: id "name" gives
        ''' document.querySelector("#name").
        ''' </summary>
        Shared Function CreateSelectorNative(id As String) As String
            Return String.Format("document.querySelector(""#{0}"")", id)
        End Function

        ''' <summary>
        ''' Example: ("input", "name", "email") gives document.querySelector("input[name='email']").
        ''' </summary>
        Shared Function CreateSelectorNative(element As String, attributeName As String, attributeValue As String) As String
            Return String.Format("document.querySelector(""{0}[{1}='{2}']"")", {element, attributeName, attributeValue})
        End Function

        ''' <summary>
        ''' The index is zero-based into all matches; an index past the end yields undefined, which
        ''' the existence checks treat as not found.
        ''' </summary>
        Shared Function CreateSelectorNative(element As String, attributeName As String, attributeValue As String, index As Integer) As String
            Return String.Format("document.querySelectorAll(""{0}[{1}='{2}']"")[{3}]", {element, attributeName, attributeValue, index.ToString})
        End Function

        ''' <summary>
        ''' Each path is copied into img so that each delegate captures its own path, and each
        ''' delete is wrapped in Actions.Retry. The set is emptied after the loop.
        ''' </summary>
        Public Shadows Sub CleanTemporaryImages()
            For Each x In _cleanUpImages
                Dim img = x
                Actions.Retry(Sub()
                                  File.Delete(img)
                              End Sub, 20, 500, True)
            Next
            _cleanUpImages.Clear()
        End Sub

        ''' <summary>
        ''' Always re-encodes as JPEG at the given quality, fitted inside a square box of pixels by
        ''' pixels.
        ''' </summary>
        Public Shared Sub ResizeImage(input As Stream, output As Stream, pixels As Integer, Optional quality As Long = 80)
            Using imageMod As New ImageProcessor()
                imageMod.OutputFormat = OutputFormat.Jpeg
                imageMod.JpegCompression = quality
                imageMod.Filters.Add(New ResizeFilter(pixels, pixels, ResizeMethod.Fit))
                imageMod.ProcessImage(input, output)
            End Using
        End Sub

        ''' <summary>
        ''' Resize image with the longest side (height or width) being resized by <paramref name="pixels"/> px and keeping aspect ratio.
        ''' Replaces the original image at provided location.
        ''' </summary>
        ''' <param name="filename">Full path to image.</param>
        ''' <param name="pixels">Max number of pixels in one of the dimensions.</param>
        Public Shared Sub ResizeImage(filename As String, pixels As Integer, Optional quality As Long = 80)
            ' The image is opened only to read its size and is disposed before the file is
            ' replaced. A 3000x2000 image with pixels 1000 is resized to fit 1000; an 800x600
            ' image is left untouched and is not re-encoded.
            Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(filename)
            If img.Height > pixels Or img.Width > pixels Then
                img.Dispose()
                ' The resized copy goes to a temporary file, then the original is deleted and the
                ' copy is moved into its place.
                Dim tempFile As String = IO.Path.GetTempFileName
                ImageProcessor.ResizeImage(filename, tempFile, pixels, pixels, ResizeMethod.Fit, AnchorLocation.Middle, quality, Nothing)
                IO.File.Delete(filename)
                IO.File.Move(tempFile, filename)
            Else
                img.Dispose()
            End If

        End Sub

        ''' <summary>
        ''' Always returns True; the trailing delay is miliseconds*2+100, so the default of 1 waits
        ''' 102 ms.
        ''' </summary>
        Public Async Function ScrollIntoFocusAsyncNative(selector As String, token As CancellationToken, Optional miliseconds As Integer = 1) As Task(Of Boolean)

            _log.Trace("ScrollIntoFocusAsync {0} - ms={1}", selector, miliseconds)

            Dim js As String = " 
var ell={0}; if(ell) {0}.scrollIntoView();
window.scrollBy(0,{1});
"

            ' The selector is pasted in twice (as ell and in the guarded call), and the stored
            ' negated offset becomes the scrollBy amount.
            js = String.Format(js, selector, _scrollOffsetY)

            Await _webview.ExecuteJavascriptWithResult(js, token)
            Await Task.Delay(miliseconds * 2 + 100, _cancelToken).Log
            _log.Trace("ScrollIntoFocusAsync done")
            Return True

        End Function

        Public Async Function WaitUntilExistsAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

            Dim found As String
            ' The script yields "0" when the expression is null or undefined, or is a NodeList
            ' (querySelectorAll without an index); otherwise it yields "1".
            Dim js As String = " var ell={0}; 
if(ell === undefined || ell === null){ 
    ""0""; 
} else {
    if(NodeList.prototype.isPrototypeOf(ell)){
        ""0"";
    }else{
        ""1""; 
    }
} 
"
            js = js.FormatString(selector)
            ' After a first 200 ms pause, the loop polls every 100 ms, and any result other than
            ' "0" ends it. There is no time limit, so only the token stops the wait.
            Await Task.Delay(200, token)

            _log.Trace("WaitUntilExistsNativeAsync {0}", selector)
            found = Await _webview.ExecuteJavascriptWithResult(js, True, token).Log

            While found = "0"

                ' Cancellation surfaces as OperationCanceledException, which callers such as
                ' SetTextBoxAsyncNative and SetSelectboxAsyncNative catch.
                token.ThrowIfCancellationRequested()
                Await Task.Delay(100, token).Log
                found = Await _webview.ExecuteJavascriptWithResult(js, True, token).Log

            End While

            Return True

        End Function

        Public Async Function ElementExistsAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

            ' Same test as WaitUntilExistsAsyncNative, run once with no waiting; a NodeList also
            ' counts as absent.
            Dim js As String = " var ell={0}; 
if(ell === undefined || ell === null){ 
    ""0""; 
} else {
    if(NodeList.prototype.isPrototypeOf(ell)){
        ""0"";
    }else{
        ""1""; 
    }
} 
"
            js = js.FormatString(selector)

            Dim ret As String = Await _webview.ExecuteJavascriptWithResult(js, True, token).Log

            Return ret = "1"

        End Function

        ''' <summary>
        ''' Until we figure out why Awesomium has issues when
        ''' text boxes are changed with script, we are manually
        ''' raising events. Lets keep an eye on this code for future
        ''' Awesomium versions to prevent unecessary code in our class.
        ''' </summary>
        Friend Async Function DispatchEventNative(selector As String, token As CancellationToken) As Task(Of Boolean)

            ' Reads the page global evt; only when this lookup yields Nothing is a new bubbling,
            ' cancelable "change" event created, otherwise the existing one is dispatched again.
            Dim ret = Await _webview.ExecuteJavascriptWithResult("evt", token)

            If ret Is Nothing Then

                Await _webview.ExecuteJavascriptWithResult("
    var evt = document.createEvent(""HTMLEvents""); 
    evt.initEvent(""change"", true, true); 
                                        ", token)

            End If


            Await _webview.ExecuteJavascriptWithResult(String.Format("{0}.dispatchEvent(evt);", selector), token)

            Return True

        End Function


        ''' <summary>
        ''' Some sites require for a text box to lose focus and then based on validation, do some sort of action.
        ''' </summary>
        Public Async Function SetTextBoxAsyncNative(selector As String, text As String, token As CancellationToken) As Task(Of Boolean)

            ' text is encoded as a JavaScript string, so apostrophes and line breaks arrive
            ' unchanged.
            Dim script As String = "var ell={0}; if(ell) ell.value ='{1}';"
            ' The steps run in order: wait, scroll, click to focus, assign the value, dispatch
            ' change. Any exception, including cancellation, makes the method return False.
            script = String.Format(script, selector, System.Web.HttpUtility.JavaScriptStringEncode(text))

            Try
                Await WaitUntilExistsAsyncNative(selector, token)
                Await ScrollIntoFocusAsyncNative(selector, token).Log
                Await ClickAsyncNative(selector, token).Log
                Await _webview.ExecuteJavascriptWithResult(script, token)
                Await DispatchEventNative(selector, token).Log
            Catch ex As Exception

                Return False

            End Try


            Return True

        End Function

        Public Async Function ClickAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

            Dim found As String
            _log.Trace("ClickAsync {0}", selector)

            Await WaitUntilExistsAsyncNative(selector, token).Log
            Await ScrollIntoFocusAsyncNative(selector, token).Log

            ' rect is declared with var at script top level, so it becomes a page global that the
            ' next four separate scripts read.
            Dim js As String = "var ell={0};if(ell){var rect=ell.getBoundingClientRect(); true;} else {false;}"
            js = js.Replace("{0}", selector)

            found = Await _webview.ExecuteJavascriptWithResult(js, True, token)

            If found.ToLower.Equals("true") Then

                Dim x_str As String = Await _webview.ExecuteJavascriptWithResult($"Math.round(rect.left)", True, token)
                Dim y_str As String = Await _webview.ExecuteJavascriptWithResult($"Math.round(rect.top)", True, token)
                Dim height_str As String = Await _webview.ExecuteJavascriptWithResult($"Math.round(rect.height)", True, token)
                Dim width_str As String = Await _webview.ExecuteJavascriptWithResult($"Math.round(rect.width)", True, token)

                ' getBoundingClientRect gives viewport coordinates, which the click uses directly.
                ' For left 100, top 40, width 81 and height 20, integer division clicks at (140,
                ' 50).
                Dim x As Integer = Convert.ToInt32(x_str)
                Dim y As Integer = Convert.ToInt32(y_str)
                Dim width As Integer = Convert.ToInt32(width_str)
                Dim height As Integer = Convert.ToInt32(height_str)

                _log.Trace("x={0} y={1} height={2} width={3}", {x, y, height, width})
                _log.Trace("ClickAsync Done")

                ' This pause does not take the token.
                Await Task.Delay(200)
                _webview.Click(x + width \ 2, y + height \ 2)
                _log.Trace("Click {0}-{1}", x + width \ 2, y + height \ 2)

                Return True

            Else

                ' False when the selector expression is falsy at measuring time, even though the
                ' wait above found it.
                Return False

            End If

        End Function


        Public Async Function ContainsAttribute(selector As String,
                                           attribute As String,
                                           text As String,
                                           token As CancellationToken) As Task(Of String)
#Region "Find element -click"
            ' Unlike the other methods, selector here is a CSS selector string passed to
            ' querySelectorAll, not a JavaScript expression; all three arguments are
            ' JavaScript-string encoded.
            Dim js As String = "
			function ContainsAttribute(selector, attribute, text){
				var elements = document.querySelectorAll(selector);
				for(let i=0;i < elements.length;i++){
					ell =  elements[i];
					let value = ell.getAttribute(attribute);
					if(value !== null && value.toLowerCase().indexOf(text.toLowerCase()) !== -1){
						return value;
						break; 
					}
				}
				return ""0"";
			}

"

            js += String.Format("ContainsAttribute('{0}','{1}','{2}');", System.Web.HttpUtility.JavaScriptStringEncode(selector), System.Web.HttpUtility.JavaScriptStringEncode(attribute), System.Web.HttpUtility.JavaScriptStringEncode(text))

            ' Returns the first attribute value that contains text, ignoring case. Elements that
            ' lack the attribute are skipped. It returns "0" when nothing matches or the script
            ' throws.
            Dim textValue As Object
            Try
                textValue = Await _webview.ExecuteJavascriptWithResult(js, True, token)
            Catch ex As Exception
                textValue = "0"
            End Try

            Return CStr(textValue)

#End Region

        End Function

        ''' <summary>
        ''' Uses the constructor's token.
        ''' </summary>
        Public Async Function SetSelectboxAsyncNative(selector As String, value As String) As Task(Of Boolean)
            Return Await SetSelectboxAsyncNative(selector, value, _cancelToken)
        End Function


        ''' <summary>
        ''' Looks for the option element of the select DOM.
        ''' </summary>
        Public Async Function SetSelectboxAsyncNative(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)

#Region "Sometimes options are loaded by ajax !"
            'If I find a select but the Option is not loaded with ajax, it will fail. So make sure that is loaded
            Dim optionSelector As String = String.Format("{0}.querySelector(""option[value='{1}']"");", selector, value)
            ' Writes the option expression to the System.Diagnostics trace listeners.
            System.Diagnostics.Trace.WriteLine(optionSelector)
            ' Waits for the select first, then for its option, because the options may be filled
            ' in later by the page. value is inserted without encoding, inside single quotes.
            Await WaitUntilExistsAsyncNative(selector, token).Log

#End Region

#Region " set selectbox and trigger change by mimicking keyboard click "

            Try
                ' Any failure while waiting for the option, including cancellation, is rethrown as
                ' SelectOptionNotFoundException.
                Await WaitUntilExistsAsyncNative(optionSelector, token).Log
            Catch ex As Exception
                Throw New SelectOptionNotFoundException($"Timeout when waiting for value: {value} in selector: {selector}")

            End Try

#Region " ------Keyboard selectbox selection trigger ------ "

            ' Assigning the value does not raise change in the page, so DispatchEventNative
            ' follows.
            Await _webview.ExecuteJavascriptWithResult($"{selector}.value = '{value}';", token)

            Await DispatchEventNative(selector, token)


#End Region

#End Region

            Return True

        End Function

        ''' <summary>
        ''' Many select boxes now have options that look like drop downs.
        ''' But the drop down options are in reality do not have the selectbox as the parent
        ''' This code will handle set selectbox text and dispatch event.
        ''' 
        ''' Warning: Make sure that the selectbox text is unique!
        ''' </summary>
        ''' <param name="selector">Make sure value=""</param>
        Public Async Function SetSelectboxTextAsyncNative(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)

            Await WaitUntilExistsAsyncNative(selector, token).Log

            ' Browsers read the <!-- and --> lines as line comments, so the function still runs.
            ' Option text is compared lowercased and trimmed, and the first exact match sets the
            ' select's value; with no match, the value stays as it was.
            Dim js As String = "<!--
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
setOption('ADSCANVALUE');

            -->"

            ' The select is read as arr[0], so the element the selector yields (by querySelector
            ' or an indexed querySelectorAll) is put in a list, empty when nothing matched.
            Dim query As String = $"[{selector}].filter(Boolean)"

            ' The placeholders are replaced as plain text: the selector goes in raw, while the
            ' option text is encoded to fit the single-quoted string.
            js = js.Replace("ADSCANSELECTOR", query)
            js = js.Replace("ADSCANVALUE", System.Web.HttpUtility.JavaScriptStringEncode(value))

            Await _webview.ExecuteJavascriptWithResult(js, token)

            ' The change event is dispatched whether or not an option matched, and the method
            ' always returns True.
            Await DispatchEventNative(selector, token)

            Return True

        End Function


        ''' <summary>
        ''' Uses the constructor's token.
        ''' </summary>
        Public Async Function ClickRadioAsyncNative(selector As String) As Task(Of Boolean)

            Return Await ClickRadioAsyncNative(selector, _cancelToken)

        End Function

        ''' <summary>
        ''' A radio button is chosen by a plain centre click, with no check of its current state.
        ''' </summary>
        Public Async Function ClickRadioAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

            Return Await ClickAsyncNative(selector, token).Log

        End Function

        Public Async Function ClickCheckboxAsyncNative(selector As String, value As Boolean) As Task(Of Boolean)
            Return Await ClickCheckboxAsyncNative(selector, value, _cancelToken)
        End Function

        ''' <summary>
        ''' Reads checked as a string. Empty or "undefined" returns False without clicking. If the
        ''' state already equals value, it returns True; otherwise one click toggles it.
        ''' Boolean.Parse throws FormatException on any other text.
        ''' </summary>
        Public Async Function ClickCheckboxAsyncNative(selector As String, value As Boolean, token As CancellationToken) As Task(Of Boolean)

            Dim attr As String = "{0}.checked;"
            attr = String.Format(attr, selector)

            Dim ret As String
            ret = Await _webview.ExecuteJavascriptWithResult(attr, token)


            If String.IsNullOrEmpty(ret) OrElse ret.Equals("undefined") Then
                Return False
            End If

            If Boolean.Parse(ret) = value Then
                Return True
            End If

            Return Await ClickAsyncNative(selector, token).Log

        End Function

    End Class
End Namespace
