''' <summary>
''' The wait form of Mainform's WaitScreen manager.
''' </summary>
Public Class WaitForm

    Public Overrides Sub SetCaption(caption As String)
        MyBase.SetCaption(caption)
        labelCaption.Text = caption
    End Sub
End Class
