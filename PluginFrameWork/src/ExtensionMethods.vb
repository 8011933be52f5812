' Extension helpers used across the plugin framework: trimming XComment text, raw byte and string
' conversion, SecureString conversion, string and stream conversion, currency parsing, and
' cancellation-token and task wrappers. The token helpers build linked child tokens that cancel on
' the parent or after a delay, and CancelAfter feeds such a token into a callback. The task
' helpers await a task and either swallow its failure or turn cancellation into a
' TimeoutException. GetBytes and GetString are private inverses behind ToByteArray and ToString.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Threading
Imports System.Web
Imports System.Xml.Linq

<Extension()> _
Public Module ExtensionMethods

    ''' <summary>
    ''' The XComment trimming helpers apply String trimming to the comment's Value, so callers get
    ''' the text without surrounding whitespace.
    ''' </summary>
    <Extension()>
    Public Function Trim(v As XComment) As String
        Return v.Value.Trim
    End Function

    <Extension()>
    Public Function TrimStart(v As XComment) As String
        Return v.Value.TrimStart
    End Function

    <Extension()>
    Public Function TrimEnd(v As XComment) As String
        Return v.Value.TrimEnd
    End Function


    <Extension()>
    Public Function ToByteArray(input As String) As Byte()
        Return GetBytes(input)
    End Function

    <Extension()>
    Public Function ToString(input As Byte()) As String
        Return GetString(input)
    End Function

    ''' <summary>
    ''' Copies the string's UTF-16 code units byte for byte, two bytes per char, with no encoding
    ''' step; "AB" gives 4 bytes and "" gives an empty array.
    ''' </summary>
    Private Function GetBytes(ByVal str As String) As Byte()
        Dim bytes As Byte() = New Byte(((str.Length * 2) - 1)) {}
        System.Buffer.BlockCopy(str.ToCharArray(), 0, bytes, 0, bytes.Length)
        Return bytes
    End Function

    ''' <summary>
    ''' Reverses GetBytes. An odd length rounds up: 5 bytes gives (5+1)\2 = 3 chars, and the last
    ''' char holds one copied byte plus a zero byte.
    ''' </summary>
    Private Function GetString(ByVal bytes As Byte()) As String
        Dim chars As Char() = New Char((((bytes.Length + 1) \ 2) - 1)) {}
        System.Buffer.BlockCopy(bytes, 0, chars, 0, bytes.Length)
        Return New String(chars)
    End Function

    <Extension()>
    Public Function ConvertToUnsecureString(ByVal securePassword As SecureString) As String
        If securePassword Is Nothing Then
            Throw New ArgumentNullException("securePassword")
        End If

        ' Starts at Zero so the Finally block has a defined value if the allocation throws.
        Dim unmanagedString As IntPtr = IntPtr.Zero
        Try
            unmanagedString = Marshal.SecureStringToGlobalAllocUnicode(securePassword)
            Return Marshal.PtrToStringUni(unmanagedString)
        Finally
            ' Zeroes the unmanaged plain-text copy before freeing it, and does so even when
            ' PtrToStringUni fails.
            Marshal.ZeroFreeGlobalAllocUnicode(unmanagedString)
        End Try
    End Function

    <Extension()>
    Public Function ConvertToSecureString(ByVal password As String) As SecureString
        If password Is Nothing Then
            Throw New System.ArgumentNullException("password")
        End If

        Dim securePassword = New SecureString()
        For Each c As Char In password
            securePassword.AppendChar(c)
        Next
        ' Locks the result so later code cannot append or change characters.
        securePassword.MakeReadOnly()
        Return securePassword
    End Function

    <Extension()>
    Public Function ToStream(value As String) As IO.Stream
        Dim t As New IO.MemoryStream
        Dim s = New IO.StreamWriter(t)
        s.Write(value)
        ' The writer is flushed rather than disposed, because disposing it would also close the
        ' MemoryStream being returned; rewinding lets the caller read from the start.
        s.Flush()
        t.Position = 0
        Return t
    End Function

    <Extension()>
    Public Function ConvertToString(value As IO.Stream) As String
        ' Rewinds first so the whole stream is read wherever the last write left the position;
        ' this needs a seekable stream.
        value.Position = 0
        Return New IO.StreamReader(value).ReadToEnd
    End Function

    <Extension()>
    Public Function CreateTypedList(Of T)(prototype As T) As List(Of T)
        Return New List(Of T)
    End Function

    <Extension()>
    Public Function TryParseCurrency(value As Double, val As String) As String
        Dim d As Double
        If Double.TryParse(val.Replace("€", ""),
            System.Globalization.NumberStyles.Currency,
            New System.Globalization.CultureInfo("nl"), d) Then


            Return d.ToString
        Else
            Return "0"
        End If
    End Function

    <Extension()> _
    Public Function CreateLinkedTokenSource(token As Threading.CancellationToken) As Threading.CancellationTokenSource
        Return CancellationTokenSource.CreateLinkedTokenSource(New Threading.CancellationToken() {token})
    End Function

    <Extension()> _
    Public Function CreateChild(token As Threading.CancellationToken, milliseconds As Integer) As Threading.CancellationToken
        Return CreateChild(token, TimeSpan.FromMilliseconds(milliseconds))
    End Function

    <Extension()> _
    Public Function CreateChild(token As Threading.CancellationToken, value As TimeSpan) As Threading.CancellationToken
        Dim childTokenSource As Threading.CancellationTokenSource = Threading.CancellationTokenSource.CreateLinkedTokenSource(New Threading.CancellationToken() {token})
        childTokenSource.CancelAfter(value)
        Return childTokenSource.Token
    End Function


    <Extension()> _
    Public Function CancelAfter(Of T)(callback As Func(Of Threading.CancellationToken, Threading.Tasks.Task(Of T)), timeout As TimeSpan, token As Threading.CancellationToken) As Threading.Tasks.Task(Of T)
        ' Hands the callback a child token that expires after timeout, so its work is bounded by
        ' both the timeout and the outer token.
        Return callback(CreateChild(token, timeout))
    End Function

    <Extension()> _
    Public Function CancelAfter(Of TResult)(task As Threading.Tasks.Task(Of TResult), value As TimeSpan) As Threading.Tasks.Task(Of TResult)
        Return task
    End Function

    <Extension()> _
    Public Function GetAttribute(instance As IPluginAsync) As PluginAttribute
        ' Reads the attribute from the instance's runtime type and returns Nothing when that type
        ' has no PluginAttribute.
        Return CType(Attribute.GetCustomAttribute(instance.GetType, GetType(PluginAttribute)), PluginAttribute)
    End Function

    <Extension()>
    Public Async Function CatchException(Of TResult)(task As Threading.Tasks.Task(Of TResult), Optional ignoreException As Boolean = True) As Threading.Tasks.Task(Of TResult)
        Try
            Return Await task.Log()
        Catch e As Exception
            If Not ignoreException Then
                Throw
            End If
        End Try
    End Function


    <Extension()>
    Public Async Function ConvertException(Of TResult)(task As Threading.Tasks.Task(Of TResult), message As String) As Threading.Tasks.Task(Of TResult)
        Try
            ' TaskCanceledException derives from OperationCanceledException, so a cancelled task
            ' also surfaces as a TimeoutException carrying message; other exceptions pass through
            ' unchanged.
            Return Await task
        Catch e As OperationCanceledException
            Throw New TimeoutException(message, e)
        End Try
    End Function

    <Extension()>
    Public Async Function CatchException(task As Threading.Tasks.Task, Optional ignoreException As Boolean = True) As Threading.Tasks.Task(Of Threading.Tasks.Task)
        Try
            Await task
        Catch e As Exception
            If Not ignoreException Then
                Throw
            End If
        End Try

        Return task
    End Function
End Module
