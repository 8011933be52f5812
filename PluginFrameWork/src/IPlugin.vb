Imports PluginFrameWork.Ads

''' <summary>
''' Code reads this attribute from a plugin type through the GetAttribute extension on IPluginAsync.
''' Name can only be passed to the constructor, while the other settings are writable properties
''' that can be set as named arguments in the attribute usage.
''' </summary>
Public Class PluginAttribute
    Inherits Attribute

    ''' <summary>
    ''' There is no setter, so the constructor is the only place the name is set.
    ''' </summary>
    Public ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property
    Private _Name As String

    Public Property DisplayName As String
        Get
            Return _DisplayName
        End Get
        Set(value As String)
            _DisplayName = value
        End Set
    End Property
    Private _DisplayName As String

    Public Property DefaultDelayInDays As Integer
        Get
            Return _DefaultDelayInDays
        End Get
        Set(value As Integer)
            _DefaultDelayInDays = value
        End Set
    End Property
    Private _DefaultDelayInDays As Integer

    Public Property HasDelete As Boolean
        Get
            Return _HasDelete
        End Get
        Set(value As Boolean)
            _HasDelete = value
        End Set
    End Property
    Private _HasDelete As Boolean

    Public Property HasTimeSlot As Boolean
        Get
            Return _HasTimeSlot
        End Get
        Set(value As Boolean)
            _HasTimeSlot = value
        End Set
    End Property
    Private _HasTimeSlot As Boolean

    Public Property HasPayWithOneClick As Boolean
        Get
            Return _HasPayWithOneClick
        End Get
        Set(value As Boolean)
            _HasPayWithOneClick = value
        End Set
    End Property
    Private _HasPayWithOneClick As Boolean

    Public Property HasManualLogin As Boolean
        Get
            Return _HasManualLogin
        End Get
        Set(value As Boolean)
            _HasManualLogin = value
        End Set
    End Property
    Private _HasManualLogin As Boolean

    Public Property SuppressJavascriptDialogs As Boolean
        Get
            Return _SuppressJavascriptDialogs
        End Get
        Set(value As Boolean)
            _SuppressJavascriptDialogs = value
        End Set
    End Property
    Private _SuppressJavascriptDialogs As Boolean

    ''' <summary>
    ''' Unset flags keep their defaults: JavaScript dialogs are suppressed, DefaultDelayInDays is 0
    ''' and the Has flags are False.
    ''' </summary>
    Public Sub New(ByVal pluginName As String)
        HasPayWithOneClick = False
        HasManualLogin = False
        SuppressJavascriptDialogs = True
        Me._Name = pluginName
    End Sub
End Class

Public Class HtmlHelper

    ''' <summary>
    ''' After standard HTML encoding, every character above 127 becomes a decimal character
    ''' reference, so "é" becomes "&amp;#233;" and the output is plain ASCII.
    ''' </summary>
    Public Shared Function HtmlEncode(ByVal value As String) As String
        ' HttpUtility.HtmlEncode first escapes markup characters such as <, > and &. The loop
        ' below then rewrites only what that call left non-ASCII.
        Dim chars As Char() = System.Web.HttpUtility.HtmlEncode(value).ToCharArray()
        Dim builder As System.Text.StringBuilder = New System.Text.StringBuilder()

        For i As Integer = 0 To chars.Length - 1
            Dim element As Char = chars(i)
            ' This low surrogate was already written with its high surrogate on the step before,
            ' so it is skipped to avoid writing the character twice.
            If Char.IsLowSurrogate(element) AndAlso i > 0 AndAlso Char.IsHighSurrogate(chars(i - 1)) Then
                Continue For
            ElseIf Char.IsHighSurrogate(element) AndAlso i + 1 < chars.Length AndAlso Char.IsLowSurrogate(chars(i + 1)) Then
                ' A valid surrogate pair becomes one reference to the full code point. For
                ' example, U+1F600 gives "&#128512;" instead of two separate references.
                builder.Append("&#" & Char.ConvertToUtf32(element, chars(i + 1)) & ";")
            ElseIf AscW(element) > 127 Then
                ' A lone surrogate with no partner lands here too, because every surrogate value
                ' is above 127. It is written as its own code unit number.
                builder.Append("&#" & AscW(element) & ";")
            Else
                ' ASCII characters pass through unchanged, so entities the encoder already
                ' produced, such as "&amp;", stay intact.
                builder.Append(element)
            End If
        Next

        Return builder.ToString
    End Function

End Class
