Imports DevExpress.XtraEditors
Imports NLog
Imports System.Text
Imports Engine
Imports Engine.Database
Imports System.Runtime.ExceptionServices
Imports System.IO
Imports Microsoft
Namespace My

Partial Friend Class MyApplication

    Public Shared Instance As System.Threading.Mutex = Nothing

    Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' This runs in Startup, before the main form is created.
        DevExpress.XtraEditors.WindowsFormsSettings.SetDPIAware()
        ' We want to capture any inner exception. One of the heaviest issues here are inner tasks. These get very confusing very fast
        ' And they seem to get stuck while invoking the outer exception. Therefore we keep a list of all exception sorted from first to last
        ' On an error things are going to go from "one to last" to "first to last" allowing the user to deduct where the error occured.
        ' We will catch them in reverse order to where they occured but fix that by writing in reverse order in our error file
        ' Reason here is that we will lack final exception information when writing the exception to file
        ' Keep our own copy of exceptions, clear if needed
        AddHandler AppDomain.CurrentDomain.FirstChanceException,
            Sub(source As Object, e2 As FirstChanceExceptionEventArgs)
                e2.Exception.GetHashCode()
                ' Keep only the last 5
                If allExceptions.Count > 4 Then allExceptions.Dequeue()
                allExceptions.Enqueue(e2.Exception)
            End Sub
    End Sub
    Private allExceptions As New Queue(Of Exception)
    Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' Silently ignore an end-of-stream exception (some exceptions cannot be catched, and this will be called for those silent crashes
        If TypeOf e.Exception Is EndOfStreamException Then
            ' Leaving ExitApplication False keeps the application running, and no log, dialog,
            ' e-mail or telemetry is produced for this exception.
            e.ExitApplication = False
            Exit Sub
        End If

        ' Generate the output.
        Dim errorLog As New StringBuilder
        Dim lg As Logger = LogManager.GetCurrentClassLogger
        lg.Fatal(e.Exception.Message)
        lg.Fatal(e.Exception.StackTrace)
        lg.Fatal(e.Exception.StackTraceEx)
        If Not e.Exception.InnerException Is Nothing Then
            lg.Fatal(e.Exception.InnerException.Message)
            lg.Fatal(e.Exception.InnerException.StackTrace)
            lg.Fatal(e.Exception.InnerException.StackTraceEx)
        End If

        Dim currentException As Exception = e.Exception

        ' Date and time come from two separate reads of the clock.
        errorLog.AppendFormat("Application crashed on {0} at {1}", Now.ToLongDateString, Now.ToLongTimeString)
        errorLog.AppendLine()


#Region "Throw some diagnostics"
        ' A failure in any of these lookups stops the remaining diagnostic lines, but the crash
        ' report itself still continues.
        Try
            errorLog.AppendLine("Selected database:")
            errorLog.AppendLine(DatabaseController.DatabaseFile)
            If File.Exists(DatabaseController.DatabaseFile) Then
                errorLog.AppendLine("Database info:")
                Dim info As New FileInfo(DatabaseController.DatabaseFile)
                errorLog.AppendLine($"Size: {info.Length}")
                errorLog.AppendLine($"Version: {DatabaseController.GetGlobalSetting("revision", "")}")
                errorLog.AppendLine($"DBID: {DatabaseController.GetGlobalSetting("databaseid", "")}")
                ' At this point it might be possible to throw out some information about licensor!
                Dim userLicense As License = Newtonsoft.Json.JsonConvert.DeserializeObject(Of License)(DatabaseController.GetSetting("license", "", True))
                ' Verify
                If userLicense IsNot Nothing AndAlso userLicense.Verify Then
                    errorLog.AppendLine("User info:")
                    errorLog.AppendFormat("User:                  {0}{1}", userLicense.Terms.Name, Environment.NewLine)
                    errorLog.AppendFormat("Start date:         {0}{1}", userLicense.Terms.StartDate.ToString("d MMMM yyyy"), Environment.NewLine)
                    errorLog.AppendFormat("End date:          {0}{1}", userLicense.Terms.EndDate.ToString("d MMMM yyyy"), Environment.NewLine)
                    errorLog.AppendFormat("Credits left:      {0}{1}", DatabaseController.GetSetting("credits", "0", True), Environment.NewLine)
                    errorLog.AppendFormat("Demo:               {0}{1}", userLicense.Terms.Demo, Environment.NewLine)
                Else
                    errorLog.AppendLine("Database not found!")
                End If
            End If
        Catch ex As Exception
            ' Dont care too much... Just attempt
        End Try
#End Region


        ' Iterate all exceptions available
        While Not Information.IsNothing(currentException)

            ' This check runs for every level of the chain, so each level whose trace holds an
            ' async rethrow appends the last five exceptions again.
            If currentException.StackTrace.Contains("<ThrowAsync>") Then
                ' This type of exceptions does not bubble up their wrapped inner exceptions
                ' At least not the most recent ones
                errorLog.Append("Unknown async error found. Include last 5 exceptions")
                ' For each queued exception only that exception and its first inner level are
                ' written; the value returned by the second call is dropped.
                For Each currExc As Exception In allExceptions
                    Dim newException = Me.GetCurrentException(errorLog, currExc)
                    If newException IsNot Nothing Then
                        Me.GetCurrentException(errorLog, newException)
                    End If
                Next
            End If

            ' Each call writes one level and returns its InnerException, so the loop ends once a
            ' level has no inner exception.
            currentException = Me.GetCurrentException(errorLog, currentException)

        End While


        ' The log file is appended to, so these separator lines mark where one crash report ends
        ' and the next begins.
        errorLog.AppendLine(New String("-"c, 256))
        errorLog.AppendLine(New String("-"c, 256))
        errorLog.AppendLine(New String("-"c, 256))

        ' Write the string to a file.
        IO.File.AppendAllText(
            IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor\Lorvimex\errorsLorvimex.log"), errorLog.ToString)

        ' Display the report.
        Dim ucf As New ErrorReport(errorLog.ToString)
        ' The dialog is modal, so e-mail and telemetry are sent only after the user closes it.
        ucf.ShowDialog()
        ' The suffix marks in the subject whether the user added a comment.
        Dim comment As String = If(ucf.HasUserComment, " (With comment)", "")
        Common.SendEmail("Lorvimex Errors", "crash.reports@example.com", ucf.ErrorTitle & comment, My.Computer.Name & " " & My.Application.Info.Version.ToString & vbNewLine & ucf.ErrorText, "")
        Core.Lorvimex.SendTelemetry("Crash", ucf.ErrorTitle & comment, My.Computer.Name & " " & My.Application.Info.Version.ToString & vbNewLine & ucf.ErrorText, False)
    End Sub

    ''' <summary>
    ''' Get the current exception from the last exception in the handled chain of exceptions
    ''' </summary>
    ''' <param name="errorLog"></param>
    ''' <param name="currentException"></param>
    ''' <returns>An exception at a point in time</returns>
    Private Function GetCurrentException(errorLog As StringBuilder, currentException As Exception) As Exception

        errorLog.AppendLine("Type of exception:")
        errorLog.AppendLine(currentException.GetType.FullName)

        errorLog.Append("Source: ")
        errorLog.AppendLine(currentException.Source)

        errorLog.Append("Message: ")
        errorLog.AppendLine(currentException.Message)

        errorLog.AppendLine("Stack:")
        errorLog.AppendLine(currentException.StackTrace)
        ' Errors while building the extended trace are ignored so the rest of the chain still gets
        ' written.
        Try
            errorLog.AppendLine("StackEx:")
            errorLog.AppendLine(currentException.StackTraceEx)
        Catch ex As Exception
            ' Pass
        End Try


        ' Prepare the next loop
        currentException = currentException.InnerException
        ' The header is written only when another level follows, so the next call's output lands
        ' under it.
        If Not Information.IsNothing(currentException) Then errorLog.AppendLine("Inner exception:")

        Return currentException
    End Function

End Class
End Namespace
