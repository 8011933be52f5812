Imports System.ComponentModel
Imports System.IO
Imports System.Text

''' <summary>
''' Starts a background worker with the given work, unless it is busy already.
''' </summary>
Public Class Executor
    Public Shared Sub InvokeExecute(worker As BackgroundWorker, callback As DoWorkEventHandler)
        If worker Is Nothing OrElse worker.IsBusy Then Return
        AddHandler worker.DoWork, callback
        AddHandler worker.RunWorkerCompleted, Sub() RemoveHandler worker.DoWork, callback
        worker.RunWorkerAsync()
    End Sub
End Class

''' <summary>
''' Logs through an NLog logger and keeps what it logged since the last Reset, so it can be sent on (GetLog).
''' </summary>
Public Class NlogExtender
    Private ReadOnly _logger As NLog.Logger
    Private ReadOnly _log As New StringBuilder

    Public Sub New(logger As NLog.Logger)
        _logger = logger
    End Sub

    Public Sub Reset()
        _log.Clear()
    End Sub

    Public Sub Info(format As String, ParamArray args As Object())
        _logger.Info(format, args)
        _log.AppendLine(String.Format(format, args))
    End Sub

    Public Function GetLog() As String
        Return _log.ToString
    End Function
End Class

''' <summary>
''' Opens the help page of a topic in the web browser.
''' </summary>
Public Class LorvimexHelp
    Public Enum HelpTopic
        DatabaseSelection
        Ads
        Groups
        Accounts
        TemplateEdit
        ScraperMarktplaats
    End Enum

    ''' <summary>
    ''' The help site can't be had: its address points at this machine.
    ''' </summary>
    Public Const HelpUrl As String = "http://127.0.0.1/lorvimex/help/"

    Public Shared Sub LaunchHelpPage(topic As HelpTopic)
        Try
            Process.Start(HelpUrl & topic.ToString.ToLower)
        Catch ex As Exception
            NLog.LogManager.GetCurrentClassLogger().Warn(ex, "Help page {0} could not be opened", topic)
        End Try
    End Sub
End Class

''' <summary>
''' Lets Windows go to standby, or keeps it awake while the program works.
''' </summary>
Public Class Standby
    Private Const ES_CONTINUOUS As UInteger = &H80000000UI
    Private Const ES_SYSTEM_REQUIRED As UInteger = &H1UI

    Private Declare Function SetThreadExecutionState Lib "kernel32" (esFlags As UInteger) As UInteger

    Public Shared Sub AllowStandbyMode(allow As Boolean)
        Try
            SetThreadExecutionState(If(allow, ES_CONTINUOUS, ES_CONTINUOUS Or ES_SYSTEM_REQUIRED))
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' Not on Windows: there is no standby to hold off.
        End Try
    End Sub
End Class

''' <summary>
''' Program-wide helpers.
''' </summary>
Public Class [Global]
    ''' <summary>
    ''' Loads an image from a file without keeping the file open.
    ''' </summary>
    Public Shared Function GetImage(path As String) As Image
        Using ms As New MemoryStream(File.ReadAllBytes(path))
            Return New Bitmap(Image.FromStream(ms))
        End Using
    End Function
End Class
