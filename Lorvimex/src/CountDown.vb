''' <summary>
''' The control in Mainform's backstage panel that shows a count down.
''' </summary>
Public Class CountDown
End Class
