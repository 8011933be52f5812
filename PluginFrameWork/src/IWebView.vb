Imports System.Threading.Tasks
Imports System.Threading

''' <summary>
''' An interface to a webview. A webview is a Chromen browser. But the details do not matter to a plugin
''' </summary>
Public Interface IWebView
    ''' <summary>
    ''' Generates a jQuery selector based on the specified element ID.
    ''' Use this to generate selectors safely, avoiding issues with special characters.
    ''' </summary>
    ''' <param name="id">The ID of the element to target.</param>
    ''' <returns>A safely escaped jQuery selector string.</returns>
    Function CreateSelectorNative(id As String) As String

    ''' <summary>
    ''' Generates a jQuery selector based on the specified element type and class name.
    ''' Use this to generate safe selectors when searching by element type and class.
    ''' </summary>
    ''' <param name="element">The type of the element (e.g., "a", "div", "li").</param>
    ''' <param name="className">The class name to target, which may include special characters.</param>
    ''' <returns>A safely escaped jQuery selector string.</returns>
    Function CreateSelectorNative(element As String, className As String) As String

    ''' <summary>
    ''' Generates a jQuery selector based on the specified element type, attribute name, and attribute value.
    ''' Use this to generate safe selectors when searching by element type and attribute.
    ''' </summary>
    ''' <param name="element">The type of the element (e.g., "a", "input", "span").</param>
    ''' <param name="attributeName">The name of the attribute to target.</param>
    ''' <param name="attributeValue">The value of the attribute, which may include special characters.</param>
    ''' <returns>A safely escaped jQuery selector string.</returns>
    Function CreateSelectorNative(element As String, attributeName As String, attributeValue As String) As String

    ''' <summary>
    ''' Navigate is synchronous and takes no token; use NavigateAsync where cancellation is needed.
    ''' </summary>
    Function Navigate(url As String) As Boolean

    ''' <summary>
    ''' The token comes first in both WaitForFinishAsync overloads but last in most other members.
    ''' </summary>
    Function WaitForFinishAsync(cancelToken As CancellationToken, url As String, Optional action As Action(Of String) = Nothing) As Task(Of Boolean)

    Function ExecuteJavascriptWithResult(script As String, avoidUndefined As Boolean, token As CancellationToken) As Task(Of String)

    Function EvaluateScriptAsPromiseAsync(script As String, token As CancellationToken) As Task(Of String)

    ''' <summary>
    ''' Build selectors with CreateSelectorNative when ids, classes or attribute values may hold
    ''' special characters.
    ''' </summary>
    Function SetTextBoxAsyncNative(selector As String, text As String, token As CancellationToken) As Task(Of Boolean)

    Function ClickAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

    Function WaitForFinishAsync(cancelToken As CancellationToken) As Task(Of Boolean)

    Function ExecuteJavascriptWithResult(script As String, token As CancellationToken) As Task(Of String)

    Function NavigateAsync(url As String, token As CancellationToken) As Task(Of Boolean)

    Function NavigateAsync(url As String, token As CancellationToken, waitForUrl As String) As Task(Of Boolean)

    Function ElementExistsAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

    Function WaitUntilExistsAsyncNative(selector As String, token As CancellationToken) As Task(Of Boolean)

    Function ScrollIntoFocusAsyncNative(selector As String, token As CancellationToken, Optional miliseconds As Integer = 1) As Task(Of Boolean)
    Sub SetScrollOffset(value As Integer)

    Function SetSelectBoxAsyncNative(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)

    Function SetSelectBoxTextAsyncNative(selector As String, value As String, token As CancellationToken) As Task(Of Boolean)


    Function ClickCheckboxAsyncNative(selector As String, value As Boolean, token As CancellationToken) As Task(Of Boolean)

    ''' <summary>
    ''' This is declared inside the interface, so outside code names it
    ''' IWebView.DJavascriptCallback(Of T); T is the callback's return type.
    ''' </summary>
    Delegate Function DJavascriptCallback(Of T)(methodName As String, arguments As List(Of String)) As T

    Sub BindJavascriptCallback(Of T)(methodName As String, callback As DJavascriptCallback(Of T))

    Sub UnbindJavascriptCallback(methodName As String)

    ''' <summary>
    ''' KeyStroke and SendString take no token, so neither can be cancelled through this interface;
    ''' KeyStroke is also not awaitable.
    ''' </summary>
    Sub KeyStroke(c As Char)

    Function SendString(value As String) As Task(Of Boolean)

    Sub DefineJavascriptCallback(methodName As String)

    Function GetAdText(text As String, Optional footer As String = Nothing) As String

    Function UploadImage(selector As String, filename As String, complete As Task, token As CancellationToken) As Task(Of Boolean)

    Function UploadImage(selector As String, filename As String, awaitSelector As String, token As CancellationToken) As Task(Of Boolean)

    ''' <summary>
    ''' ParamArray accepts any number of args, including none, which arrives as an empty array.
    ''' </summary>
    Function GetJavascript(java As String, snippet As String, ParamArray args() As Object) As String

    Function DispatchEventNative(selector As String, token As CancellationToken) As Task(Of Boolean)

End Interface
