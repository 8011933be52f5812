''' <summary>
''' A unit of work: Push keeps a value with the action that puts it back. Disposing without Commit puts every
''' pushed value back (last pushed first); OnFinal runs on every dispose, after that.
''' </summary>
Public Class Undo
    Implements IDisposable

    Private ReadOnly _restores As New Stack(Of Action)
    Private _committed As Boolean

    Public Property OnFinal As Action

    Public Sub Push(Of T)(value As T, restore As Action(Of T))
        _restores.Push(Sub() restore(value))
    End Sub

    Public Sub Commit()
        _committed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _committed Then
            While _restores.Count > 0
                _restores.Pop().Invoke()
            End While
        End If
        _restores.Clear()
        OnFinal?.Invoke()
    End Sub
End Class
