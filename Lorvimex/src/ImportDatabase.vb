''' <summary>
''' Import choice dialog whose four buttons each store a choice string in Result and set
''' DialogResult. Result starts as "cancel", so closing without a button still reads as a cancel.
''' </summary>
Public Class ImportDatabase
    Public Property Result As String = "cancel"
    Private Sub BtnOverwrite_Click(sender As Object, e As EventArgs) Handles BtnOverwrite.Click
        Me.Result = "overwrite"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click
        ' Callers must compare against this exact string to detect the copy choice.
        Me.Result = "copieer"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        Me.Result = "open"
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub bntCancel_Click(sender As Object, e As EventArgs) Handles bntCancel.Click
        Me.Result = "cancel"
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
