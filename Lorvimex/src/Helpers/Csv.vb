Imports System.Globalization
Imports System.Reflection
Imports System.Text

''' <summary>
''' Writes a list as CSV: a header row with T's public properties, one row per item. Plain values are written
''' as text (invariant culture); lists and objects as JSON, so CsvImport reads them back.
''' </summary>
Public Class CsvExport(Of T)
    Private ReadOnly _items As List(Of T)

    Public Sub New(items As List(Of T))
        _items = items
    End Sub

    Public Function Export() As String
        Dim props = CsvFormat.Properties(GetType(T))
        Dim sb As New StringBuilder
        sb.AppendLine(String.Join(",", props.Select(Function(p) CsvFormat.Quote(p.Name))))
        For Each item In _items
            sb.AppendLine(String.Join(",", props.Select(Function(p) CsvFormat.Quote(CsvFormat.ToText(p.GetValue(item))))))
        Next
        Return sb.ToString
    End Function
End Class

''' <summary>
''' Reads CSV made by CsvExport (or by hand, with a header row naming T's properties) into a list of T.
''' Columns that name no property are skipped.
''' </summary>
Public Class CsvImport(Of T As New)

    ''' <summary>The property each column of the last imported header names (Nothing where it names none).</summary>
    Public Property Columns As New List(Of PropertyInfo)

    Public Function Import(csv As String) As List(Of T)
        Dim result As New List(Of T)
        Dim rows = CsvFormat.Parse(csv)
        If rows.Count = 0 Then Return result
        Dim props = rows(0).Select(Function(name) CsvFormat.Properties(GetType(T)).FirstOrDefault(Function(p) p.Name.Equals(name.Trim, StringComparison.OrdinalIgnoreCase))).ToList
        Columns = props
        For Each row In rows.Skip(1)
            Dim item As New T
            For i = 0 To Math.Min(row.Count, props.Count) - 1
                If props(i) IsNot Nothing AndAlso row(i) <> "" Then props(i).SetValue(item, CsvFormat.FromText(row(i), props(i).PropertyType))
            Next
            result.Add(item)
        Next
        Return result
    End Function
End Class

Friend Module CsvFormat

    Function Properties(type As Type) As List(Of PropertyInfo)
        Return type.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0).ToList
    End Function

    Private Function IsPlain(type As Type) As Boolean
        type = If(Nullable.GetUnderlyingType(type), type)
        Return type.IsPrimitive OrElse type.IsEnum OrElse type Is GetType(String) OrElse type Is GetType(Decimal) OrElse type Is GetType(Date)
    End Function

    Function ToText(value As Object) As String
        If value Is Nothing Then Return ""
        If TypeOf value Is Date Then Return DirectCast(value, Date).ToString("o", CultureInfo.InvariantCulture)
        If IsPlain(value.GetType) Then Return Convert.ToString(value, CultureInfo.InvariantCulture)
        Return Newtonsoft.Json.JsonConvert.SerializeObject(value)
    End Function

    Function FromText(text As String, type As Type) As Object
        Dim plain = If(Nullable.GetUnderlyingType(type), type)
        If plain.IsEnum Then Return [Enum].Parse(plain, text)
        If plain Is GetType(Date) Then Return Date.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
        If IsPlain(plain) Then Return Convert.ChangeType(text, plain, CultureInfo.InvariantCulture)
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(text, type)
    End Function

    Function Quote(text As String) As String
        If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return text
        Return """" & text.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Splits CSV text into rows of fields; quoted fields may hold commas, doubled quotes and line breaks.
    ''' </summary>
    Function Parse(csv As String) As List(Of List(Of String))
        Dim rows As New List(Of List(Of String))
        Dim row As New List(Of String)
        Dim field As New StringBuilder
        Dim quoted = False
        Dim i = 0
        While i < csv.Length
            Dim c = csv(i)
            If quoted Then
                If c = """"c AndAlso i + 1 < csv.Length AndAlso csv(i + 1) = """"c Then
                    field.Append(c) : i += 1
                ElseIf c = """"c Then
                    quoted = False
                Else
                    field.Append(c)
                End If
            ElseIf c = """"c Then
                quoted = True
            ElseIf c = ","c Then
                row.Add(field.ToString) : field.Clear()
            ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                If c = ControlChars.Cr AndAlso i + 1 < csv.Length AndAlso csv(i + 1) = ControlChars.Lf Then i += 1
                row.Add(field.ToString) : field.Clear()
                rows.Add(row) : row = New List(Of String)
            Else
                field.Append(c)
            End If
            i += 1
        End While
        If field.Length > 0 OrElse row.Count > 0 Then row.Add(field.ToString) : rows.Add(row)
        Return rows
    End Function
End Module
