' Defines an exception type that carries only a caller-supplied message and no other data.
Namespace NavigationAsyncNative
    Public Class SelectOptionNotFoundException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
