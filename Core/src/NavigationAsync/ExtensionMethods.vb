' Holds a shared DomTimeout setting, defaulting to 3.
Imports Engine.Chromium

Namespace NavigationAsync
Public Module ExtensionMethods

    Public Property DomTimeout As Integer = 3

End Module
End Namespace
