' Wraps a Chromium browser control and a default cancellation token so callers can load pages,
' wait for loading to finish and run JavaScript. Most members forward to extension methods on the
' browser, and the overloads without a token parameter pass CancelToken. NavigateAsync and
' EnsureTaskWithScriptsAsync combine those calls in a fixed order. GetJavascript cuts named
' snippets out of a script library text and fills in arguments.
Imports CefSharp
Imports Engine.Chromium
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports NLog

Namespace NavigationAsync
Public Class Navigation

    Friend Property WebView As CefBrowser

    Private _CancelToken As CancellationToken
    Public Property CancelToken As CancellationToken
        Get
            Return _CancelToken
        End Get
        Set(value As CancellationToken)
            _CancelToken = value
        End Set
    End Property

    ''' <summary>
    ''' view is assigned through an implicit conversion to CefBrowser; Navigate and IsDocumentReady
    ''' also cast it to the WinForms ChromiumWebBrowser.
    ''' </summary>
    Sub New(view As Object, cancel As CancellationToken)
        WebView = view
        CancelToken = cancel
    End Sub

    Private _log As Logger = LogManager.GetCurrentClassLogger

    Sub Navigate(ByVal url As String)
        _log.Trace("Current url = {0}", WebView.CurrentUrl)
        _log.Trace("Navigate to {0}", url)
        CType(WebView, CefSharp.WinForms.ChromiumWebBrowser).LoadUrl(url)
    End Sub

    Function IsDocumentReady() As Boolean
        Dim browser = CType(WebView, CefSharp.WinForms.ChromiumWebBrowser)
        ' Ready means the browser has been created and no load is in progress.
        Return browser.IsBrowserInitialized AndAlso Not browser.IsLoading
    End Function

    Function WaitForFinishAsync(Optional ByVal waitForUrl As String = "", Optional ByVal callback As Action(Of String) = Nothing) As Task(Of Boolean)
        ' Uses the instance CancelToken when the caller gives none.
        Return WaitForFinishAsync(Me.CancelToken, waitForUrl, callback)
    End Function
    Function WaitForFinishAsync(ByVal token As Threading.CancellationToken, Optional ByVal waitForUrl As String = "", Optional ByVal callback As Action(Of String) = Nothing) As Task(Of Boolean)
        Return Me._WebView.WaitForFinishAsync(token, waitForUrl, callback)
    End Function

    Function ExecuteJavascriptWithResult(ByVal script As String) As Task(Of String)
        Return WebView.ExecuteJavascriptWithResult(script, CancelToken)
    End Function

    Function ExecuteJavascriptWithResult(ByVal script As String, ByVal token As CancellationToken) As Task(Of String)
        Return WebView.ExecuteJavascriptWithResult(script, token)
    End Function

    Public Function GetJavascript(ByVal java As String, ByVal snippet As String, ByVal ParamArray args() As Object) As String
        ' The library text is cut at each //$SNIPPET marker; a piece matches when, after two
        ' leading characters, it holds the snippet name (case-insensitive) followed directly by
        ' CRLF, and the length check keeps Substring in range.
        Dim methodSnippet = (From x In Split(java, "//$SNIPPET") Where x.Length >= snippet.Length + 4 AndAlso x.ToLower.Substring(2, snippet.Length + 2).Equals(snippet.ToLower & vbCrLf)).FirstOrDefault
        If Not String.IsNullOrEmpty(methodSnippet) Then
            methodSnippet = methodSnippet.Trim
            Dim lines = Split(methodSnippet, vbCrLf).ToList
            ' When the second line is a rule of ten slashes, both the name line and that rule are
            ' dropped.
            Dim firstLine = If(lines.Count > 1, lines.Item(1), String.Empty)
            If firstLine.StartsWith(New String("/"c, 10), StringComparison.Ordinal) Then
                lines.RemoveAt(0)
                lines.RemoveAt(0)
            End If
            Dim lastLine = lines(lines.Count - 1)
            ' A closing rule of ten slashes on the last line is dropped as well.
            If lastLine.Length >= 10 Then
                If lastLine.Substring(0, 10).Equals(New String("/"c, 10)) Then
                    lines.RemoveAt(lines.Count - 1)
                End If
            End If
            methodSnippet = Join(lines.ToArray, vbCrLf).Trim
            If args.Length = 0 Then
                Return methodSnippet
            Else
                ' All braces are doubled so String.Format keeps them literally, then a
                ' quote-wrapped placeholder is restored with its quotes removed; e.g. "{0}" with
                ' argument 5 becomes 5, while a block { y } stays as written.
                methodSnippet = methodSnippet.Replace("{", "{{").Replace("}", "}}").Replace("""{{", "{").Replace("}}""", "}")
                Return String.Format(methodSnippet, args)
            End If
        Else
            ' Returns an empty string when no snippet matches.
            Return String.Empty
        End If
    End Function

    Public Async Function NavigateAsync(ByVal url As String, ByVal token As CancellationToken, Optional ByVal waitForUrl As String = "", Optional ByVal callback As Action(Of String) = Nothing) As Task(Of Boolean)
        With Me
            ' The wait is started before the load is triggered, so it is already observing when
            ' navigation begins.
            Dim tsk = .WaitForFinishAsync(token, waitForUrl, callback)
            .Navigate(url)
            Await tsk
        End With
        ' Returns True once the wait completes; the wait's own result is not passed on.
        Return True
    End Function

    Public Async Function ExecuteJavascriptWithResult(ByVal script As String, ByVal avoidUndefined As Boolean) As Task(Of String)
        Return Await WebView.ExecuteJavascriptWithResult(script, avoidUndefined, CancelToken)
    End Function
    Public Async Function ExecuteJavascriptWithResult(ByVal script As String, ByVal avoidUndefined As Boolean, ByVal token As CancellationToken) As Task(Of String)
        Return Await WebView.ExecuteJavascriptWithResult(script, avoidUndefined, token)
    End Function

    Public Async Function EnsureTaskWithScriptsAsync(Of T)(ByVal tsk As Task(Of T), ByVal injectScripts As Action) As Task(Of T)
        injectScripts.Invoke

        ' Uses the default CancelToken and no URL filter.
        Dim domTask = Me.WaitForFinishAsync
        Dim finishedTask = Await Task.WhenAny(tsk, domTask).Log()
        ' If the finish wait completes first, the scripts are injected a second time; either way
        ' the result comes from tsk.
        If finishedTask.Id = domTask.Id Then
            domTask.Dispose()
            injectScripts.Invoke
        End If
        Return Await tsk.Log()
    End Function
End Class

End Namespace
