' Splits a raw command line into tokens and sorts them into an executable, an optional action,
' named arguments with their values, and boolean switches. Parse drives the flow. It takes
' CommandLine, which is the process command line unless one was set, and splits it with the
' shell32 routine, or with the managed fallback when that library cannot be loaded. It then
' classifies each token by its prefix. Plain tokens attach to the most recently seen argument, so
' token order matters. The lookup methods only read the Arguments and Switches lists that Parse
' fills, so they find nothing before Parse runs.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Public Class CommandLineParser
    ''' <summary>
    ''' Holds the split tokens; Parse fills it on first use and then narrows it to the tokens after
    ''' the executable and action.
    ''' </summary>
    Private _args As List(Of String)

    ''' <summary>
    ''' Prefix that marks a named argument; a token that starts with it twice is treated as a plain
    ''' value instead.
    ''' </summary>
    Private ReadOnly _commandOperator As String = "-"
    Private ReadOnly _switchOperator As String = "/"

    <DllImport("shell32.dll", SetLastError:=True)>
    Private Shared Function CommandLineToArgvW(<MarshalAs(UnmanagedType.LPWStr)> ByVal lpCmdLine As String, ByRef pNumArgs As Integer) As IntPtr
    End Function

    <DllImport("kernel32.dll")>
    Private Shared Function LocalFree(ByVal hMem As IntPtr) As IntPtr
    End Function

    Public Property Action() As String

    Public Property Arguments() As New List(Of CommandlineArgument)

    Public Property Switches() As New List(Of CommandlineSwitch)

    Public Property Executable() As String

    Private _commandLine As String
    ''' <summary>
    ''' A null or empty value falls back to the process's own command line, whose first token is the
    ''' executable, and Parse reads the first token of any command line set here as the executable
    ''' too.
    ''' </summary>
    Public Property CommandLine As String
        Get
            If String.IsNullOrEmpty(_commandLine) Then
                Return Environment.CommandLine
            Else
                Return _commandLine
            End If
        End Get
        Set(value As String)
            _commandLine = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the Windows splitting rules through shell32 and falls back to SplitArgsManaged when the
    ''' library cannot be loaded.
    ''' </summary>
    Private Function SplitArgs(ByVal unsplitArgumentLine As String) As String()
        Dim numberOfArgs As Integer
        Dim ptrToSplitArgs As IntPtr
        Try
            ptrToSplitArgs = CommandLineToArgvW(unsplitArgumentLine, numberOfArgs)
        Catch ex As DllNotFoundException
            Return SplitArgsManaged(unsplitArgumentLine)
        End Try

        ' CommandLineToArgvW returns NULL upon failure.
        If ptrToSplitArgs = IntPtr.Zero Then
            ' A Win32Exception created without a code picks up the last Win32 error, which the
            ' import keeps through SetLastError.
            Throw New ArgumentException("Unable to split argument.", New Win32Exception())
        End If

        ' Make sure the memory ptrToSplitArgs to is freed, even upon failure.
        Try

            Dim splitArgsResult As String() = New String(numberOfArgs - 1) {}

            ' ptrToSplitArgs is an array of pointers to null terminated Unicode strings.
            ' Copy each of these strings into our split argument array.
            Dim i As Integer = 0
            While i < numberOfArgs
                ' Each element of the native block is a pointer, so element i sits at byte offset
                ' i * IntPtr.Size.
                splitArgsResult(i) = Marshal.PtrToStringUni(Marshal.ReadIntPtr(ptrToSplitArgs, i * IntPtr.Size))
                i = i + 1
            End While

            Return splitArgsResult
        Finally
            ' The strings were already copied into managed memory, so the single native allocation
            ' is released whether copying succeeded or threw.
            LocalFree(ptrToSplitArgs)
        End Try
    End Function

    ' Without shell32 (Mono off Windows) the same rules: white space separates, double quotes group, 2n
    ' backslashes before a quote give n and the quote groups, 2n+1 give n and a literal quote.
    Private Shared Function SplitArgsManaged(line As String) As String()
        Dim result As New List(Of String)
        Dim current As New System.Text.StringBuilder
        Dim quoted = False, started = False, slashes = 0
        ' The appended space flushes the last unquoted token through the whitespace branch; if a
        ' quote is still open, the space goes inside the token instead.
        For Each ch In line & " "
            If ch = "\"c Then
                slashes += 1
            ElseIf ch = """"c Then
                ' Example: with two backslashes before a quote, one backslash is kept and the
                ' quote opens a group, so a\\"b c" yields the single token a\b c; with one
                ' backslash before a quote, the quote itself is kept as text.
                current.Append("\"c, slashes \ 2)
                If slashes Mod 2 = 1 Then current.Append(ch) Else quoted = Not quoted
                slashes = 0 : started = True
            Else
                ' Backslashes that are not followed by a quote are kept as typed.
                If slashes > 0 Then current.Append("\"c, slashes) : slashes = 0 : started = True
                If Char.IsWhiteSpace(ch) AndAlso Not quoted Then
                    If started Then result.Add(current.ToString()) : current.Clear() : started = False
                Else
                    current.Append(ch) : started = True
                End If
            End If
        Next
        ' Reached only while a quote is still open, because otherwise the appended space already
        ' flushed the token; the character dropped here is that appended space.
        If started Then result.Add(current.ToString(0, current.Length - 1))
        Return result.ToArray()
    End Function

    Sub New()
    End Sub

    ''' <summary>
    ''' Lets callers choose other prefixes for arguments and switches in place of "-" and "/".
    ''' </summary>
    Sub New(ByVal commandOperator As String, ByVal switchOperator As String)
        _commandOperator = commandOperator
        _switchOperator = switchOperator
    End Sub

    Sub Parse()
        If _args Is Nothing Then
            _args = SplitArgs(CommandLine).ToList
        End If
        ' Index 0 is read unconditionally, so a command line that yields no tokens throws here.
        Executable = _args(0)

        If _args.Count > 1 Then
            ' The second token becomes the Action only when it has neither prefix; e.g. app.exe
            ' build -out x /v=true gives Action build, argument out with value x, and switch v set
            ' to True.
            If Not (IsCommand(_args(1)) Or IsSwitch(_args(1))) Then
                Action = _args(1)
                _args = _args.Skip(2).ToList
            Else
                _args = _args.Skip(1).ToList
            End If
        Else
            _args = _args.Skip(1).ToList
        End If

        For Each arg In _args
            If IsCommand(arg) Then
                Arguments.Add(New CommandlineArgument With {
                              .Name = New String(arg.Skip(_commandOperator.Length).ToArray)})
            ElseIf IsSwitch(arg) Then
                ' The text after the first '=' is parsed as a Boolean, so /v=true gives True,
                ' /v=False gives False, and /v or /v=yes gives Nothing.
                Dim switchValue As Boolean? = False
                Dim switchText As String = New String(arg.SkipWhile(Function(x) Not x.Equals("="c)).Skip(1).ToArray())
                If Not Boolean.TryParse(switchText, switchValue) Then
                    switchValue = Nothing
                End If
                Switches.Add(New CommandlineSwitch With {
                                .Name = New String(arg.Skip(_switchOperator.Length).TakeWhile(Function(x) Not x.Equals("="c)).ToArray),
                                .Value = switchValue})
            Else
                ' A plain token is a value of the latest argument, and a leading doubled operator
                ' collapses to one, so "--x" passes the literal value "-x".
                Dim argValue As String = arg
                If argValue.StartsWith(New String(_switchOperator, 2)) Then
                    argValue = argValue.Substring(_switchOperator.Length)
                ElseIf argValue.StartsWith(New String(_commandOperator, 2)) Then
                    argValue = argValue.Substring(_commandOperator.Length)
                End If
                ' Requires that a named argument appeared earlier; with none, Last throws
                ' InvalidOperationException.
                Arguments.Last.Values.Add(argValue)
            End If

        Next
    End Sub

    Private Function IsSwitch(ByVal arg As String) As Boolean
        ' A doubled prefix marks an escaped value rather than a switch, so --x and //x fail both
        ' checks and reach the plain-value branch.
        Return arg.StartsWith(_switchOperator) And Not arg.StartsWith(New String(_switchOperator, 2))
    End Function

    Private Function IsCommand(ByVal arg As String) As Boolean
        Return arg.StartsWith(_commandOperator) And Not arg.StartsWith(New String(_commandOperator, 2))
    End Function

    Public Function GetArgument(ByVal name As String) As CommandlineArgument
        ' Matches names case-insensitively under the current culture and returns the first match,
        ' or Nothing when there is none.
        Return Arguments.Where(Function(x) x.Name.Equals(name, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault
    End Function

    Public Function GetSingleArgumentValue(ByVal name As String) As String
        Dim arg = Arguments.Where(Function(x) x.Name.Equals(name, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault
        ' Returns the first value of the matching argument, or Nothing when the argument is
        ' missing or has no values.
        Return If(arg Is Nothing, Nothing, arg.Values.FirstOrDefault)
    End Function

    Public Function ContainsSwitch(ByVal name As String) As Boolean
        Dim sw = Switches.Where(Function(x) x.Name.Equals(name, StringComparison.CurrentCultureIgnoreCase)).FirstOrDefault
        ' Reports only whether the switch is present, whatever its value, including Nothing.
        Return Not IsNothing(sw)
    End Function

End Class

''' <summary>
''' Name is stored without the command prefix; Values keeps the following plain tokens in
''' command-line order.
''' </summary>
Public Class CommandlineArgument

    Public Property Name() As String
    Public Property Values() As New List(Of String)

End Class

Public Class CommandlineSwitch

    Public Property Name() As String

    ''' <summary>
    ''' Nothing when the switch had no '=' part or its text did not parse as a Boolean.
    ''' </summary>
    Public Property Value() As Boolean?

End Class
