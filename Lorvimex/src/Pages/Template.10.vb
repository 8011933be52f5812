Imports Engine
Imports PluginFrameWork.Ads

Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The template editor closed after a new template: back to this page, the grid reloaded when it was saved.
    ''' </summary>
    Private Sub CloseNewTemplate(saved As Boolean)
        Mainform.SetVisiblePage(Me, False)
        If saved Then LoadGrid()
    End Sub

    ''' <summary>
    ''' The template editor closed after editing: the ribbon pages hidden while editing come back.
    ''' </summary>
    Private Sub CloseTemplateEdit(saved As Boolean)
        Mainform.homeRibbonPage.Visible = True
        Mainform.tasksRibbonPage.Visible = True
        Mainform.helpRibbonPage.Visible = True
        Mainform.SupportRibbonPage.Visible = True
        CloseNewTemplate(saved)
    End Sub

    ''' <summary>
    ''' Progress of placing or deleting the selected templates' ads: each finished ad gets a log row.
    ''' </summary>
    Private Sub contentResultCallback(e As ContentResult)
        If Not e.Starting Then _adLog?.Add(AdLog.CreateNew(e.Content, e.Result, e.Reason))
    End Sub
End Class
End Namespace
