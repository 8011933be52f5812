''' <summary>
''' Asks what is wrong with the ads being reported; TextBox1's text is sent with the uploaded ad pack.
''' </summary>
Public Class AdReport
End Class
