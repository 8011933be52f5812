' Builds jQuery expressions as strings and runs them as script in a web view. A JQueryString holds
' selector parts (id, element, attributes, class, pseudo-type, nested selectors) plus method-call
' and raw suffixes; Build joins them into text like $("input[name='q']").val(), and the string
' conversion operators let it pass wherever a string is expected. The Extensions module adds
' fluent setters that change and return the same instance, string encoding and formatting helpers,
' and Invoke/InvokeAsync, which send the built text to helper.WebView. The Kapaza Helpers class
' sets a checkbox by clicking it only when its current state differs.
Imports System.Text
Imports System.Web


Namespace NavigationAsync
Public Class JQueryString
    ''' <summary>
    ''' Rendered in insertion order as [key='value']; duplicate keys are all kept and values are not
    ''' escaped.
    ''' </summary>
    Public Property Attributes As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String))
    Public Property Id As String
    ''' <summary>
    ''' Shared by every instance, so changing it (for example through SetCharacter) changes the
    ''' prefix of every expression built afterwards.
    ''' </summary>
    Public Shared Property Character As String = "$"
    Public Property Element As String
    Public Property [Class] As String
    Public Property [Type] As String
    Private _concats As String
    Private _appends As New StringBuilder
    Private ReadOnly _inserts As New List(Of JQueryString)

    Public Shared Function Create(Optional value As String = "") As JQueryString
        Return New JQueryString(value)
    End Function

    Public Sub New(value As String)
        Id = value
    End Sub

    ''' <summary>
    ''' Each argument is wrapped in single quotes without escaping and the trailing comma is
    ''' trimmed, e.g. Concat("attr", "href", "x") adds .attr('href','x') and Concat("val") adds
    ''' .val(). Repeated calls chain in call order.
    ''' </summary>
    Public Sub Concat(name As String, ParamArray args As Object())
        _concats += "." + name + "("
        If args.Length <> 0 Then
            For Each obj In args
                _concats += "'" & obj & "'"
                _concats += ","
            Next
            _concats = _concats.Substring(0, _concats.Length - 1)
        End If
        _concats += ")"
    End Sub

    Public Sub Append(value As String)
        _appends.Append(value)
    End Sub

    ''' <summary>
    ''' A nested selector renders without its '#' prefix, so its Id is moved into Element and it
    ''' becomes a plain descendant part after a space.
    ''' </summary>
    Public Sub Insert(value As JQueryString)
        If value.Id <> "" Then
            value.Element = value.Id
            value.Id = ""
        End If

        _inserts.Add(value)
    End Sub

    ''' <summary>
    ''' A plain string converts into a JQueryString whose Id is that string.
    ''' </summary>
    Public Shared Widening Operator CType(value As String) As JQueryString
        Return New JQueryString(value)
    End Operator

    Public Shared Widening Operator CType(value As JQueryString) As String
        Return value.ToString()
    End Operator

    Public Overrides Function ToString() As String
        Return Build()
    End Function

    ''' <summary>
    ''' inLine is True only for nested selectors, which skip the prefix, the '#' and the quotes.
    ''' Example: Create().SetElement("input").AddAttribute("name","q").SetConcat("val") builds
    ''' $("input[name='q']").val().
    ''' </summary>
    Private Function Build(Optional inLine As Boolean = False) As String
        Dim s As New StringBuilder
        If Not inLine Then
            s.Append(Character)
            s.Append("(""")
            If Not String.IsNullOrEmpty(Id) Then
                s.Append("#" + Id)
            End If
        End If

        If Not String.IsNullOrEmpty(Element) Then
            s.Append(Element)
        End If

        For Each kvp In Attributes
            s.Append("[" + kvp.Key + "='" + kvp.Value + "']")
        Next

        If Not String.IsNullOrEmpty([Class]) Then
            s.Append("." + [Class])
        End If

        If Not String.IsNullOrEmpty([Type]) Then
            s.Append(":" + [Type])
        End If

        If _inserts.Count > 0 Then
            For Each jq In _inserts
                s.Append(" " + jq.Build(True))
            Next
        End If
        

        If Not inLine Then
            s.Append(""")")
        End If

        ' Concats and appends come after the closing parenthesis, so they act on the jQuery object
        ' rather than joining the selector text.
        s.Append(_concats)
        s.Append(_appends.ToString())


        Return s.ToString()
    End Function
End Class


Public Module Extensions
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddAttribute(value As JQueryString, attributename As String, attributeValue As String) As JQueryString
        value.Attributes.Add(New KeyValuePair(Of String, String)(attributename, attributeValue))
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetElement(value As JQueryString, elementName As String) As JQueryString
        value.Element = elementName
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetId(value As JQueryString, idName As String) As JQueryString
        value.Id = idName
        Return value
    End Function

    ''' <summary>
    ''' Sets the shared prefix for all instances and leaves value itself unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function SetCharacter(value As JQueryString, characterName As String) As JQueryString
        JQueryString.Character = characterName
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetClass(value As JQueryString, className As String) As JQueryString
        value.Class = className
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetType(value As JQueryString, typeName As String) As JQueryString
        value.Type = typeName
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetConcat(value As JQueryString, concat As String, ParamArray args As Object()) As JQueryString
        value.Concat(concat, args)
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetAppend(value As JQueryString, append As String) As JQueryString
        value.Append(append)
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function SetInsert(value As JQueryString, insert As JQueryString) As JQueryString
        value.Insert(insert)
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function TojQueryString(value As String) As JQueryString
        Return New JQueryString(value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function InvokeAsync(value As JQueryString, helper As Navigation, Optional avoidUndefined As Boolean = False) As Threading.Tasks.Task(Of String)
        Return helper.WebView.ExecuteJavascriptWithResult(value, avoidUndefined, Threading.CancellationToken.None)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function EscapeTextBox(ByVal value As String) As String
        ' Backslashes are doubled before quotes are escaped, so the backslash added before each
        ' quote is not doubled again: a'b\c becomes a\'b\\c.
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function HtmlDecode(ByVal value As String) As String
        Return HttpUtility.HtmlDecode(value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function HtmlEncode(ByVal value As String) As String
        Return HttpUtility.HtmlEncode(value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function UrlEncode(ByVal value As String) As String
        Return HttpUtility.UrlEncode(value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function UrlDecode(ByVal value As String) As String
        Return HttpUtility.UrlDecode(value)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function TakeFirst(value As String, characterCount As Integer) As String
        ' Enumerable.Take returns the whole string when characterCount exceeds its length and an
        ' empty string when it is zero or negative.
        Return New String(value.Take(characterCount).ToArray)
    End Function


    ''' <summary>
    ''' Only numbered placeholders are substituted and any other braces stay literal. "{0} {x}" with
    ''' "a" becomes "{{0}} {{x}}", then "{0} {{x}}", then "a {x}".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function FormatString(ByVal inputString As String, ByVal ParamArray parameters As String()) As String
        Dim regEx = New System.Text.RegularExpressions.Regex("{[0-9]+}")

        inputString = inputString.Replace("{", "{{")
        inputString = inputString.Replace("}", "}}")

        ' The matches come from the already-escaped text, so each match is a {n} inside a doubled
        ' pair, which the replace undoes.
        For Each match In regEx.Matches(inputString)
            inputString = inputString.Replace("{" & match.ToString() & "}", match.ToString())
        Next

        ' A placeholder index with no matching parameter makes String.Format throw a
        ' FormatException.
        Return String.Format(inputString, parameters)
    End Function
    
    <System.Runtime.CompilerServices.Extension()>
    Public Async Function Invoke(value As JQueryString, helper As Navigation) As Task(Of String)
        Return Await helper.WebView.ExecuteJavascriptWithResult(value, True, Threading.CancellationToken.None)
    End Function
End Module
End Namespace

namespace NavigationAsync.Kapaza
Public Class Helpers
    Inherits Core.NavigationAsync.Helpers

    Private _cancelToken As Threading.CancellationToken
    Private _log As NLog.Logger = NLog.LogManager.GetCurrentClassLogger
    Public Sub New(view As Object, cancel As Threading.CancellationToken)
        MyBase.New(view, cancel)
        _cancelToken = cancel
    End Sub

    ''' <summary>
    ''' Reads the checked property through script and compares it with the lowercase "true" or
    ''' "false" that a JavaScript boolean gives, so no click happens when the box is already in the
    ''' wanted state. Shadows hides the base method, which still runs when called through a
    ''' base-typed reference.
    ''' </summary>
    Public Shadows Async Function ClickCheckboxAsync(selector As String, checked As Boolean) As Threading.Tasks.Task(Of Boolean)
        Dim result = Await ExecuteJavascriptWithResult(selector + ".prop('checked')", _cancelToken)
        If result = checked.ToString.ToLower Then Return True
        Return Await ClickAsync(selector, _cancelToken).Log
    End Function

End Class
End Namespace
