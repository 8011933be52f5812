''' <summary>
''' Shows one picture of a template large.
''' </summary>
Public Class PicturePreview
End Class
