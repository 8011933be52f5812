''' <summary>
''' Base of the pages that are told when they become visible or invisible.
''' </summary>
Public Class uwcPage

    Public Overridable Sub OnBecomingVisible()
    End Sub

    Public Overridable Sub OnBecomingInvisible()
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then OnBecomingVisible() Else OnBecomingInvisible()
    End Sub
End Class
