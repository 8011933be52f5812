' Converts a template's budget texts to numbers and builds SHA-512 hex fingerprints of ad content.
' ToByteArray and ToString copy a string's UTF-16 code units straight into bytes and back, without
' any text encoding. The GroupContents and PluginCategory overloads of GetSHA512Hash join title,
' description, account name and plugin, convert the result this way, and hash it with the
' byte-array overload.
Imports System.Security.Cryptography
Imports PluginFrameWork.Ads
Imports System.Globalization
Imports System.Text

Namespace Strings
    Public Module StringHelpers

        Public Function CPCToDouble(input As Template) As Double
            ' A blank, empty or Nothing CPC gives 0. Otherwise the text is read in invariant
            ' format: "0.25" gives 0.25, but "0,25" gives 25 because the comma is treated as a
            ' thousands separator.
            If String.IsNullOrWhiteSpace(input.CPC) Then
                Return 0
            Else
                CPCToDouble = Double.Parse(input.CPC, CultureInfo.InvariantCulture)
            End If
        End Function

        ''' <summary>
        ''' Follows the same blank and invariant-format rules as CPCToDouble, applied to
        ''' DailyBudget.
        ''' </summary>
        Public Function DailyBudgetToDouble(input As Template) As Double
            If String.IsNullOrWhiteSpace(input.DailyBudget) Then
                Return 0
            Else
                DailyBudgetToDouble = Double.Parse(input.DailyBudget, CultureInfo.InvariantCulture)
            End If
        End Function

        ''' <summary>
        ''' Follows the same blank and invariant-format rules as CPCToDouble, applied to
        ''' TotalBudget.
        ''' </summary>
        Public Function TotalBudgetToDouble(input As Template) As Double
            If String.IsNullOrWhiteSpace(input.TotalBudget) Then
                Return 0
            Else
                TotalBudgetToDouble = Double.Parse(input.TotalBudget, CultureInfo.InvariantCulture)
            End If
        End Function

        Public Function ToByteArray(input As String) As Byte()
            Return GetBytes(input)
        End Function
        Public Function ToString(input As Byte()) As String
            Return GetString(input)
        End Function
        Private Function GetBytes(str As String) As Byte()
            ' Uses two bytes per Char in memory order, so "AB" becomes the four bytes 41 00 42 00
            ' on a little-endian machine. A Nothing input throws.
            Dim bytes As Byte() = New Byte(str.Length * 2 - 1) {}
            System.Buffer.BlockCopy(str.ToCharArray(), 0, bytes, 0, bytes.Length)
            Return bytes
        End Function

        Private Function GetString(bytes As Byte()) As String
            ' Rounds an odd byte count up to a whole Char, so 5 bytes give 3 chars and the
            ' unfilled byte of the last char stays zero.
            Dim chars As Char() = New Char((bytes.Length + 1) \ 2 - 1) {}
            System.Buffer.BlockCopy(bytes, 0, chars, 0, bytes.Length)
            Return New String(chars)
        End Function
        Public Function GetSHA512Hash(buffer As Byte()) As String
            ' Creates a new hasher on each call, so calls share no state. The 64-byte digest
            ' always becomes 128 lowercase hex characters.
            Dim sha512 As New SHA512Managed()
            Dim data As Byte() = sha512.ComputeHash(buffer)
            Dim sb As New StringBuilder()
            Dim i As Integer
            For i = 0 To data.Length - 1
                sb.Append(data(i).ToString("x2"))
            Next
            Return sb.ToString()
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetSHA512Hash(content As GroupContents) As String
            ' Template and Category must be set; a missing Account adds an empty name instead.
            Dim name As String = content.Template.Title
            Dim accountName As String = ""
            If content.Account IsNot Nothing Then
                accountName = content.Account.Name
            End If
            Dim plugin As String = content.Category.Plugin
            Dim descr As String = content.Template.Description
            ' The parts are joined without separators, so title "ab" with description "c" hashes
            ' the same as title "a" with description "bc".
            Return GetSHA512Hash(ToByteArray(name & descr & accountName & plugin))
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetSHA512Hash(content As PluginCategory, template As Template, account As Account) As String
            Dim name As String = template.Title
            Dim plugin As String = content.Plugin
            Dim descr As String = template.Description
            ' Unlike the GroupContents overload, this one reads account without a Nothing check,
            ' so an account must be passed. Given the same four parts, both overloads return the
            ' same hash.
            Dim accountName As String = account.Name
            Return GetSHA512Hash(ToByteArray(name & descr & accountName & plugin))
        End Function
    End Module

End Namespace
