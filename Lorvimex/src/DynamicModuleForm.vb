''' <summary>
''' Form-based module that acts as a main ribbon listener. When loaded, it cleans the engine's view.
''' When unloaded, it sets its internal close flag and then closes itself. It accepts every ribbon
''' button by default.
''' </summary>
Public Class DynamicModuleForm
    Inherits Form
    Implements IMainRibbonListener
    Public Property Webview As Object
    Public Property Helper As Core.NavigationAsync.Helpers
    Public Property Navigation As Core.NavigationAsync.Navigation
    Public Property Templates As List(Of PluginFrameWork.Ads.Template)
    Public Property OnBeforeResource As Func(Of String, Boolean)

    Public Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged

    End Sub

    Private Property ExternalClose As Boolean
    Public Overridable Sub Unload() Implements IMainRibbonListener.Unload
        ExternalClose = True
        Me.Close()
    End Sub

    Public Overridable Sub Load() Implements IMainRibbonListener.Load
        Engine.Runner.CleanView()
    End Sub
    ''' <summary>
    ''' Returns an already-completed task holding True, so callers awaiting it continue at once
    ''' unless a derived form overrides it.
    ''' </summary>
    Public Overridable Function ButtonClicked(button As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        Return Task.FromResult(True)
    End Function
End Class
