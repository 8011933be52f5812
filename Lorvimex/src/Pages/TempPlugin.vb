' Plain data holder exposing one settable Name string, with no other state.
Namespace Pages
Public Class TempPlugin
    Public Property Name As String

End Class
End Namespace
