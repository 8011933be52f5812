' Ribbon item clicks in this part of the main form become Commands values that ButtonClicked
' forwards to every listener in _ribbonChildren. Listeners are awaited one after another, so each
' one finishes before the next receives the command. The delete handler first gives Engine.Runner
' a fresh cancellation token and enables the stop item while the run lasts.
Option Strict On
Option Explicit On


Imports Lorvimex.Framework
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Engine
Imports System.Data.SQLite
Imports System.Threading
Imports System.Threading.Tasks
Imports Lorvimex.Framework.Windows.NuGet
Imports Core

Partial Public Class Mainform
    Inherits RibbonForm

#Region "Search"

    Private Async Sub iDeleteAdsFromSite_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iDeleteAdsFromSite.ItemClick
        ' A new source for each run means a stop requested during an earlier run cannot cancel
        ' this one. Runner is reset before it receives the new token.
        Me.CancelToken = New CancellationTokenSource
        iStop.Enabled = True
        Engine.Runner.Reset()
        Engine.Runner.CancelToken = Me.CancelToken.Token
        Try
            Await DeleteAdsFromSite()
        Catch ex As Exception
            ' Exceptions that ButtonClicked does not catch surface here, so iStop is disabled
            ' afterwards whether or not the run failed.
            MsgBox(ex.Message)
        End Try
        iStop.Enabled = False
    End Sub

    Private Async Function DeleteAdsFromSite() As Task
        Await ButtonClicked(Commands.DeleteGroup)
    End Function

#End Region

#Region "Archive"

    Private Async Sub cmdCopyGroupContent_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdCopyGroupContent.ItemClick
        Await ButtonClicked(Commands.ContentCopy)
        ' This runs only after every listener has handled the copy, because the call above is
        ' awaited.
        ButtonState(Commands.ShowGroupContentEdit, False)
    End Sub

    Public Async Function ButtonClicked(ByVal buttonOrGroup As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        ' ToList iterates over a snapshot, so a listener that changes _ribbonChildren during its
        ' call does not break the loop.
        For Each master As IMainRibbonListener In _ribbonChildren.ToList
            Try
                Await master.ButtonClicked(buttonOrGroup)
            Catch ex As SQLiteException
                ' Other SQLite errors end only that listener's call with their message, and the loop
                ' goes on.
                If ex.ErrorCode = SQLiteErrorCode.Constraint Then
                    MsgBox("Advertentie niet uniek?", MsgBoxStyle.Information, "Constraint error")
                Else
                    MsgBox(ex.Message)
                End If
            End Try
        Next
        ' The result is True whenever the loop completes. Exceptions other than SQLiteException
        ' leave the method instead of returning.
        Return True
    End Function

    Private Async Sub iSynchronizeGroupItems_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iSynchronizeGroupItems.ItemClick
        Await ButtonClicked(Commands.SynchronizeGroupItemsDifferential)
    End Sub

    Private Async Sub groupExport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles groupExport.ItemClick
        Await ButtonClicked(Commands.ExportGroup)
    End Sub

    Private Async Sub groupImport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles groupImport.ItemClick
        Await ButtonClicked(Commands.ImportGroup)
    End Sub

#End Region

#Region "Ad Edit"

    Private Async Sub btChangeGroupAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btChangeGroupAd.ItemClick

        Await ButtonClicked(Commands.ChangeGroupAd)
    End Sub

    Private Async Sub btChangeHeaderAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btChangeHeaderAd.ItemClick

        Await ButtonClicked(Commands.ChangeHeaderAd)
    End Sub

    Private Async Sub btChangeTemplateGroup_ItemClick(sender As Object, e As ItemClickEventArgs)
        Await ButtonClicked(Commands.ChangeGroupTemplate)
    End Sub

#End Region
End Class
