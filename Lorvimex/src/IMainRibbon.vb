''' <summary>
''' The main window's ribbon as the pages see it: they switch its buttons and editor groups on and off,
''' and ask whether they are the visible page (_ribbon(Me)).
''' </summary>
Public Interface IMainRibbon
    Sub ButtonState(button As Commands, enabled As Boolean)
    Sub EditorActive(editor As Editors, inFocus As Boolean)
    Default ReadOnly Property IsVisible(page As IMainRibbonListener) As Boolean
End Interface
