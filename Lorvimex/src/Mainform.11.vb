' Ribbon click handlers send delete-ad and cut, copy and paste text to ButtonClicked with a
' Commands value and await its logged task.
Imports System.Threading
Imports Core
Imports DevExpress.XtraBars
Imports Engine
Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener

    Private Async Sub iDeleteAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iDeleteAd.ItemClick

        ' Each delete click gets a new token source, whose token is handed to Engine.Runner before
        ' the command runs.
        CancelToken = New CancellationTokenSource
        Engine.Runner.CancelToken = CancelToken.Token

        ' Only the delete handler catches errors, showing the exception message to the user.
        Try
            Await ButtonClicked(Commands.DeleteAd).Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Async Sub iCutText_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iCutText.ItemClick
        Await ButtonClicked(Commands.CutText).Log()
    End Sub

    Private Async Sub iCopyText_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iCopyText.ItemClick
        Await ButtonClicked(Commands.CopyText).Log()
    End Sub

    Private Async Sub iPasteText_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iPasteText.ItemClick
        Await ButtonClicked(Commands.PasteText).Log()
    End Sub

End Class
