' Engine holds the one built copy of Translate, StyleItem, HtmlStyle and HtmlConverter, and
' PluginFrameWork the one HtmlHelper; Core's callers use those, so these copies are not built.
#If False Then
''' <summary>
''' A Translation has a from and too. The from string is found within the html orginal and should be replaced by the too string 
''' when the addclosetag is true the translated must get an closing token
''' </summary>
Public Class Translate
    Property From As String
    Property Too As String
    Property AddCloseTag As Boolean

    Public Sub New(ByVal from As String, ByVal too As String, ByVal AddCloseTag As Boolean)
        Me.From = from
        Me.Too = too
        Me.AddCloseTag = AddCloseTag
    End Sub
End Class

Public Class StyleItem
    Property Name As String
    Property Value As String
    Public Sub New(Name As String, Value As String)
        Me.Name = Name
        Me.Value = Value
    End Sub
End Class

Public Class HtmlStyle
    Property Name As String
    Property StyleItems As New List(Of StyleItem)

    Public ReadOnly Property Bold As Boolean
        Get
            ' Contains is used on both sides, so untrimmed text such as " FONT-WEIGHT" and " BOLD"
            ' still matches. The upper-case literals only match because CleanupStyleString
            ' upper-cases the whole stylesheet before parsing.
            If StyleItems.Find(Function(x) (x.Name.Contains("FONT-WEIGHT") And x.Value.Contains("BOLD"))) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property Italic As Boolean
        Get
            If StyleItems.Find(Function(x) (x.Name.Contains("FONT-STYLE") And x.Value.Contains("ITALIC"))) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property Underlined As Boolean
        Get
            If StyleItems.Find(Function(x) (x.Name.Contains("TEXT-DECORATION") And x.Value.Contains("UNDERLINE"))) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' ExtractStyles assigns StyleItems directly, so it does not use Add.
    ''' </summary>
    Public Sub Add(StyleItem As StyleItem)
        StyleItems.Add(StyleItem)
    End Sub

End Class


''' <summary>
''' Set HtmlString, TagsToKeep and ReplaceList before calling convert, because FormatHtml uses both
''' lists on every node. Read ConvertedHtml only after convert.
''' </summary>
Public Class HtmlConverter
    Public Event ConvertReady()
    Private _replacelist As List(Of Translate)
    Private _tagstokeep As List(Of String)
    Private _hmtlString As String
    Private _convertedHtml As String
    Private _styles As New List(Of HtmlStyle)
    Private _IgnoreStyles As Boolean

    Property IgnoreStyles As Boolean
        Get
            Return _IgnoreStyles
        End Get
        Set(value As Boolean)
            _IgnoreStyles = value
        End Set
    End Property

    WriteOnly Property HtmlString As String
        Set(value As String)
            _hmtlString = value
        End Set
    End Property

    Writeonly Property TagsToKeep As List(Of String)
        Set(value As List(Of String))
            _tagstokeep = value
        End Set
    End Property

    Writeonly Property ReplaceList As List(Of Translate)
        Set(value As List(Of Translate))
            _replacelist = value
        End Set
    End Property

    ''' <summary>
    ''' Each read rewrites _convertedHtml, so convert must have run first. With styles kept, CRLFs
    ''' and tabs are dropped and double spaces are halved in one pass, so four spaces become two.
    ''' With IgnoreStyles only Trim runs, so the line breaks that convert inserted survive.
    ''' </summary>
    ReadOnly Property ConvertedHtml As String
        Get
            If Not IgnoreStyles Then
                _convertedHtml = _convertedHtml.Replace(vbCrLf, "")
                _convertedHtml = _convertedHtml.Replace(vbTab, "")
                _convertedHtml = _convertedHtml.Replace("  ", " ")
            Else
                _convertedHtml = _convertedHtml.Trim
            End If
            Return _convertedHtml
        End Get
    End Property

    ''' <summary>
    ''' Collects only this node's own direct text and its br children, in document order. Br
    ''' children are upper-cased to "&lt;BR&gt;" so that convert's IgnoreStyles replacements match
    ''' them. If no class attribute exists, the placeholder default matches no style name. Wrapping
    ''' runs B, then I, then U, giving "&lt;U&gt;&lt;I&gt;&lt;B&gt;x&lt;/B&gt;&lt;/I&gt;&lt;/U&gt;"
    ''' when all three apply.
    ''' </summary>
    Private Function Tagtext(HtmlNode As HtmlAgilityPack.HtmlNode) As String

        Dim result As String = ""
        For Each childNode In HtmlNode.ChildNodes
            If childNode.Name = "#text" Then
                result &= childNode.InnerHtml
            ElseIf childNode.Name.Equals("br") Then
                result &= childNode.OuterHtml.ToUpper
            End If
        Next
        If result.Length > 0 Then
            If HtmlNode.HasAttributes Then
                Dim ClassName = UCase(HtmlNode.GetAttributeValue("class", "NOCLASSNAMEFOUND"))
                Dim s = _styles.Find(Function(x) x.Name.Contains(ClassName))
                If s IsNot Nothing Then
                    If s.Bold Then result = String.Format("<B>{0}</B>", result)
                    If s.Italic Then result = String.Format("<I>{0}</I>", result)
                    If s.Underlined Then result = String.Format("<U>{0}</U>", result)
                End If
            End If

        End If

        Return result

    End Function


    ''' <summary>
    ''' Builds this node's own text first, then appends each child's result recursively. A #text
    ''' child's own call returns "" because it has no children, so text is not emitted twice.
    ''' TagsToKeep and ReplaceList are compared against the upper-cased tag name, so their entries
    ''' must be upper case. When both match, the kept tag is inside the translation, e.g.
    ''' "&lt;X&gt;&lt;P&gt;..&lt;/P&gt;&lt;/X&gt;".
    ''' </summary>
    Private Function FormatHtml(HtmlNode As HtmlAgilityPack.HtmlNode) As String
        Dim HtmlString As String = Tagtext(HtmlNode)
        Dim TagType = UCase(HtmlNode.Name)
        For Each childNode In HtmlNode.ChildNodes
            HtmlString &= FormatHtml(childNode)
        Next
        If _tagstokeep.Contains(TagType) Then
            HtmlString = String.Format("<{0}>{1}</{0}>", TagType, HtmlString)
        End If
        Dim trans = _replacelist.Find(Function(X) X.From.Equals(TagType))
        If trans IsNot Nothing Then
            If trans.AddCloseTag Then
                HtmlString = String.Format("<{0}>{1}</{0}>", trans.Too, HtmlString)
            Else
                HtmlString = String.Format("<{0}>{1}", trans.Too, HtmlString)
            End If
        End If
        Return HtmlString
    End Function

    ''' <summary>
    ''' A "{" at position 1 or not at all leaves Name empty, and ExtractStyles then skips the rule.
    ''' For ".TITLE { FONT-WEIGHT: BOLD; }" the name is "TITLE " with its trailing space, which
    ''' Tagtext's Contains("TITLE") still finds.
    ''' </summary>
    Private Function GetStyleName(StyleLine As String) As String
        Dim Name As String = ""
        If StyleLine.Length > 0 Then
            If InStr(StyleLine, "{") > 1 Then
                Name = StyleLine.Substring(0, InStr(StyleLine, "{") - 1)
            End If
            If Name.StartsWith(".") Then
                Name = Name.Substring(1)
            End If
        End If
        Return Name
    End Function

    Private Function GetStyleAttributes(StyleLine As String) As List(Of StyleItem)
        Dim List As New List(Of StyleItem)
        ' InStr is 1-based, so Substring(Start, Endd - Start) takes exactly the text between the
        ' braces. For ".TITLE { FONT-WEIGHT: BOLD; }", Start is 8 and Endd is 28, giving "
        ' FONT-WEIGHT: BOLD; ". The empty piece after the last ";" splits into one part and is
        ' skipped, as is any value that itself contains ":".
        Dim Start = InStr(StyleLine, "{")
        Dim Endd = InStr(StyleLine, "}") - 1
        If Start > 0 And Endd > 0 And Endd > Start Then
            StyleLine = StyleLine.Substring(Start, Endd - Start)
            Dim Attributes = Split(StyleLine, ";")
            For Each Attribute In Attributes
                Dim keyVal = Split(Attribute, ":")
                If keyVal.Length = 2 Then
                    Dim stlitem As New StyleItem(keyVal(0), keyVal(1))
                    List.Add(stlitem)
                End If
            Next
        End If

        Return List
    End Function

    Private Function CleanupStyleString(StyleString As String) As String
        StyleString = StyleString.Replace(vbCrLf, "")
        StyleString = StyleString.Replace(vbTab, "")
        StyleString = StyleString.Replace("  ", " ")
        ' Appending "|" after each "}" lets ExtractStyles split the stylesheet into one piece per
        ' rule.
        StyleString = StyleString.Replace("}", "}|")
        StyleString = UCase(StyleString)
        Return StyleString
    End Function

    Private Sub ExtractStyles(StyleString As String)
        StyleString = CleanupStyleString(StyleString)
        Dim items = Split(StyleString, "|")
        For Each Stylerec In items
            Stylerec = Trim(Stylerec)
            If Stylerec.Length > 0 Then
                Dim Styleclassname = GetStyleName(Stylerec)
                If Styleclassname.Length > 0 Then
                    Dim s As New HtmlStyle
                    s.Name = Styleclassname
                    s.StyleItems = GetStyleAttributes(Stylerec)
                    _styles.Add(s)
                End If
            End If
        Next
    End Sub

    Sub convert()
        Dim HtmlDocument As New HtmlAgilityPack.HtmlDocument
        HtmlDocument.LoadHtml(_hmtlString)
        ' Only the first style element is parsed, and only when IgnoreStyles is false.
        Dim stylenode = HtmlDocument.DocumentNode.SelectSingleNode("//style")
        If stylenode IsNot Nothing And Not IgnoreStyles Then
            ExtractStyles(stylenode.InnerHtml)
        End If
        Dim bodynode = HtmlDocument.DocumentNode.SelectSingleNode("//body")
        If bodynode IsNot Nothing Then
            _convertedHtml = FormatHtml(bodynode)
        End If
        ' If there is no body, or it yields no text, the raw input is returned unchanged.
        If String.IsNullOrEmpty(_convertedHtml) Then
            _convertedHtml = _hmtlString
        End If
        ' These replacements expect upper-case tags such as "<P>", which come from upper-cased
        ' TagsToKeep entries and Tagtext's br handling. A "<P>" becomes a blank line.
        If IgnoreStyles Then
            _convertedHtml = Replace(_convertedHtml, "<P>", vbCrLf & vbCrLf)
            _convertedHtml = Replace(_convertedHtml, "<BR>", vbCrLf)
            _convertedHtml = Replace(_convertedHtml, "<BR/>", vbCrLf)
            _convertedHtml = Replace(_convertedHtml, "</BR>", "")
            _convertedHtml = Replace(_convertedHtml, "&nbsp;", "")
        End If
    End Sub
End Class

Public Class HtmlHelper
    Public Shared Function HtmlEncode(value As String) As String
        Dim ctmp As Char()
        Dim sEncode As New System.Text.StringBuilder()

        ' HttpUtility escapes markup characters first. The loop then rewrites whatever is above
        ' ASCII.
        ctmp = System.Web.HttpUtility.HtmlEncode(value).ToCharArray()

        For i As Integer = 0 To ctmp.Length - 1
            Dim ch As Char = ctmp(i)
            ' Non-ASCII characters become decimal references, e.g. "é" (233) becomes "&#233;".
            If Char.IsLowSurrogate(ch) AndAlso i > 0 AndAlso Char.IsHighSurrogate(ctmp(i - 1)) Then
                Continue For
            ElseIf Char.IsHighSurrogate(ch) AndAlso i + 1 < ctmp.Length AndAlso Char.IsLowSurrogate(ctmp(i + 1)) Then
                sEncode.Append("&#" & Char.ConvertToUtf32(ch, ctmp(i + 1)) & ";")
            ElseIf (AscW(ch) > 127) Then
                sEncode.Append("&#" & AscW(ch) & ";")
            Else
                sEncode.Append(ch)
            End If
        Next

        Return sEncode.ToString()
    End Function


End Class
#End If

''' <summary>
''' Plain name/value pair with no constructor, so it is filled through property setters or an
''' initializer.
''' </summary>
Public Class Feature
    Property Name As String
    Property Value As String
End Class

''' <summary>
''' The ScrapedAds hold the info i scraped
''' </summary>
''' <remarks></remarks>
Public Class ScrapedAd

    Property Rubriek As String
    Property SubRubriek As String
    Property AdNummer As String
    Property Title As String
    Property Text As String
    Property Price As String
    Property Url As String
    ''' <summary>
    ''' Images and Kenmerken are not created by the class and stay Nothing until a caller assigns a
    ''' list.
    ''' </summary>
    Property Images As List(Of String)
    Property Kenmerken As List(Of Feature)
    Property JavaDate As String
    Property PlaceDate As DateTime
    Property BidAllowed As Boolean
    Property BidFrom As Boolean
    Property CategoryId As Integer


End Class
