Imports System.Runtime.CompilerServices
Imports NLog

''' <summary>
''' Log() on a task writes its fault to the log when it fails and hands back the same task, so the
''' caller can still await and ConfigureAwait it.
''' </summary>
Public Module TaskLog

    Private ReadOnly Logger As Logger = LogManager.GetLogger("Task")

    <Extension()>
    Public Function Log(task As Task) As Task
        task.ContinueWith(Sub(t) Logger.Error(t.Exception.GetBaseException()), TaskContinuationOptions.OnlyOnFaulted)
        Return task
    End Function

    <Extension()>
    Public Function Log(Of T)(task As Task(Of T)) As Task(Of T)
        Log(CType(task, Task))
        Return task
    End Function
End Module
