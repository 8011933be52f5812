' Ribbon click handlers for the main form, most of which turn a button press into a Commands value
' and await the shared ButtonClicked dispatcher, with the returned task passed through Log. The
' import buttons instead call ExternalImport or MagentoImport, and the CSV variants first refuse
' to run while FreeKey is set. The player wizard handler wipes stored accounts and templates,
' removes empty groups and then starts a Marktplaats scrape behind a splash screen. Its
' confirmation is skipped when _startWizardCommandLine is set.
Imports System.Data.SQLite
Imports System.Deployment.Application
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Lorvimex.Common.Enums
Imports Lorvimex.EventSystem
Imports Lorvimex.EventSystem.Args
Imports Lorvimex.Extensions
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports Engine
Imports Engine.Database
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports Squirrel
Imports Engine.Classes
Imports Engine.Enums
Imports Image = Engine.Classes.Image

Partial Public Class Mainform

    Private Async Sub btChangeTemplateHeader_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' Unlike its neighbours this handler has no Handles clause, so it runs only if it is
        ' attached to an event elsewhere.
        Await ButtonClicked(Commands.ChangeHeaderTemplate).Log()
    End Sub

    Private Async Sub iTemplateEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iTemplateEdit.ItemClick
        ' Sends the same Edit command as cmdGroupContentEdit, so what gets edited is decided
        ' inside ButtonClicked, not by which button was pressed.
        Await ButtonClicked(Commands.Edit).Log()
    End Sub

    Private Async Sub btnOk_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOk.ItemClick
        Await ButtonClicked(Commands.Save).Log()
    End Sub

    Private Async Sub btnCancel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCancel.ItemClick
        Await ButtonClicked(Commands.Cancel).Log()
    End Sub

    Private Async Sub btnSyncFeaturesAdd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSyncFeaturesAdd.ItemClick
        Await ButtonClicked(Commands.FeatureSyncAdd).Log()
    End Sub

    Private Async Sub btnSyncFeaturesReplace_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSyncFeaturesReplace.ItemClick
        Await ButtonClicked(Commands.FeatureSyncReplace).Log()
    End Sub

    Private Async Sub iAdpackExport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iAdpackExport.ItemClick
        Await ButtonClicked(Commands.AdPackExport).Log()
    End Sub

    Private Async Sub iAdpackImport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iAdpackImport.ItemClick
        Await ButtonClicked(Commands.AdPackImport).Log()
    End Sub

    Private Async Sub btnReportAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnReportAd.ItemClick
        Await ButtonClicked(Commands.ReportAd).Log()
    End Sub

    Private Async Sub cmdWizard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdWizard.ItemClick
        Await StartWizard().Log()
    End Sub

    Private Async Sub cmdGroupContentEdit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdGroupContentEdit.ItemClick
        Await ButtonClicked(Commands.Edit).Log()
    End Sub

    Private Async Sub groupLinkToInvisibleAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles groupLinkToInvisibleAd.ItemClick
        Await ButtonClicked(Commands.LinkGroupToInvisibleBareAd).Log()
    End Sub

    Private Async Sub iImportTemplateButton_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iImportTemplateButton.ItemClick
        Await ButtonClicked(Commands.ImportTemplate).Log()
    End Sub

#Region "CSV Import"
    Private Async Sub iCSVImport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iCSVImport.ItemClick
        ' The message says import is only possible with a full licence; returning here means
        ' ExternalImport never starts under a FreeKey.
        If FreeKey Then
            MsgBox("Import aleen mogelijk met een volledige licentie")
            Exit Sub
        End If
        ' This button and iCSVImportTitle differ only in the Boolean passed to ExternalImport:
        ' False here, True there.
        Await ExternalImport(False).Log()

    End Sub

    Private Async Sub btnMagento_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnMagento.ItemClick
        Await MagentoImport().Log()
    End Sub

    Private Async Sub iCSVImportTitle_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iCSVImportTitle.ItemClick
        If FreeKey Then
            MsgBox("Import aleen mogelijk met een volledige licentie")
            Exit Sub
        End If

        Await ExternalImport(True).Log()
    End Sub
#End Region

    Private Async Sub cmdPlayerWizard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdPlayerWizard.ItemClick
        Dim message As String = "Al uw advertenties, accounts en groepen worden verwijderd uit de Lorvimex database." & Environment.NewLine &
                "Hierna zal Lorvimex uw huidige Marktplaats account scrapen en instellen voor automatische verversing." &
                Environment.NewLine &
                "Wilt u doorgaan?"

        Dim result As MsgBoxResult

        ' When the wizard was requested on the command line, the answer is forced to Yes so no
        ' dialog blocks an unattended run.
        If _startWizardCommandLine Then
            result = MsgBoxResult.Yes
        Else
            ' The flags are OR-ed together, giving a Yes/No dialog with the critical icon, because
            ' the following steps delete data.
            result = MsgBox(message, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical)
        End If

        If result = MsgBoxResult.Yes Then
            ShowSplash()

            SetSplashText("Database opschonen...")
            ' Awaiting on the UI thread hands control back to the message loop for a second, so
            ' the splash text can be drawn before the deletions below run synchronously.
            Await Task.Delay(1000)

            'delete all accounts
            Dim accounts = DatabaseController.GetAccounts()
            ' Both lists are read in full before any deletion, so the loops never enumerate a set
            ' they are changing.
            Dim templates = DatabaseController.GetTemplates()

            For Each account As Account In accounts
                DatabaseController.DeleteAccount(account)
            Next

            For Each template As Template In templates
                DatabaseController.DeleteTemplate(template)
            Next

            ' Runs after the account and template deletions, so groups emptied by them are
            ' included.
            DatabaseController.DeleteEmptyGroups()

            'scrape
            SetSplashText("Marktplaats laden...")
            ' The lambda is only passed as a callback here; it hands StartConsume and _bwAd to
            ' Executor.InvokeExecute, and ZeroConfigScrapeMarktplaats decides when that happens.
            Await ZeroConfigScrapeMarktplaats(Sub() Executor.InvokeExecute(_bwAd, AddressOf StartConsume))

        End If

    End Sub

    Private Async Sub btnMijnWebWinkel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnMijnWebWinkel.ItemClick

    End Sub

End Class
