''' <summary>
''' The window of the ribbon's Excel button.
''' </summary>
Public Class Excel
End Class
