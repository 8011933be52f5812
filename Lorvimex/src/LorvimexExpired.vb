''' <summary>
''' Shown when the licence check refuses; the caller puts the reason in the caption.
''' </summary>
Public Class LorvimexExpired
End Class
