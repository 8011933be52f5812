''' <summary>
''' User-control module hosted inside the main form's right split panel. Show disables seven edit
''' commands, docks the control, makes it the visible page, registers it as a ribbon child, and
''' cleans the view. Close reverses these steps in the opposite order and then disposes the control.
''' Unload marks the close as external first, so Close does not switch pages.
''' </summary>
Public Class DynamicModuleUserControl
    Inherits UserControl
    Implements IMainRibbonListener
    Public Property Webview As Object
    Public Property Helper As Core.NavigationAsync.Helpers
    Public Property Navigation As Core.NavigationAsync.Navigation
    Public Property Templates As List(Of PluginFrameWork.Ads.Template)
    Public Property OnBeforeResource As Func(Of String, Boolean)

    Public Overloads Sub Show()
        Mainform.ButtonState(Commands.Add, False)
        Mainform.ButtonState(Commands.SynchronizeGroupItemsDifferential, False)
        Mainform.ButtonState(Commands.Delete, False)
        Mainform.ButtonState(Commands.ContentDelete, False)
        Mainform.ButtonState(Commands.DeleteAd, False)
        Mainform.ButtonState(Commands.DeleteGroup, False)
        Mainform.ButtonState(Commands.Copy, False)
        ' The control must be added to Panel2 before it becomes visible and is made the visible
        ' page.
        Mainform.splitContainerControl.Panel2.Controls.Add(Me)
        Me.Visible = True

        Mainform.SetVisiblePage(Me, False)
        Mainform.AddRibbonChild(Me)

        Engine.Runner.CleanView()
    End Sub

    Public Overloads Sub Close()
        ' The Webview is put back into Panel2 before this control leaves it, so the panel is not
        ' left without it.
        Mainform.splitContainerControl.Panel2.Controls.Add(Webview)
        Mainform.RemoveRibbonChild(Me)
        Mainform.splitContainerControl.Panel2.Controls.Remove(Me)
        ' The control is disposed here, so it must not be shown again after Close.
        MyBase.Dispose()
        ' A direct Close returns the visible page to Mainform.Template1. A close that comes
        ' through Unload leaves the page choice to the caller.
        If Not ExternalClose Then
            Mainform.SetVisiblePage(Mainform.Template1, False)
        End If
    End Sub

    Public Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged

    End Sub

    Private Property ExternalClose As Boolean
    Public Overridable Sub Unload() Implements IMainRibbonListener.Unload
        ExternalClose = True
        Me.Close()
    End Sub

    Public Overridable Sub IMainRibbonListener_Load() Implements IMainRibbonListener.Load

    End Sub
    Public Overridable Function ButtonClicked(button As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        Return Task.FromResult(True)
    End Function

    ''' <summary>
    ''' This shared method can't be overridden and returns Nothing, meaning the base supplies no
    ''' icon.
    ''' </summary>
    Public Shared Function LargeImage() As Image
        Return Nothing
    End Function

    Public Shared Function SmallImage() As Image
        Return Nothing
    End Function

End Class
