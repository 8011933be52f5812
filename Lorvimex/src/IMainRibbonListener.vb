''' <summary>
''' A page that listens to the main window's ribbon: it hears which page became visible, is loaded and unloaded,
''' and gets the ribbon's commands.
''' </summary>
Public Interface IMainRibbonListener
    Sub VisiblePageChanged(page As IMainRibbonListener)
    Sub Load()
    Sub Unload()
    Function ButtonClicked(button As Commands) As Task(Of Boolean)
End Interface
