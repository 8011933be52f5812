' Preferences page built on uwcPage; its show and hide overrides only call the base
' implementation, and its Load handler does nothing yet.
Imports DevExpress.XtraSpreadsheet.Forms
Imports DevExpress.XtraSplashScreen

Namespace Pages
Public Class Preferences
    Inherits Lorvimex.uwcPage

    Public Overrides Sub OnBecomingVisible()
        MyBase.OnBecomingVisible()
    End Sub

    Public Overrides Sub OnBecomingInvisible()
        MyBase.OnBecomingInvisible()
    End Sub

    Private Sub Preferences_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
End Namespace
