' Handles the main form's ribbon and navigation clicks, progress and backup callbacks, and the
' account drop-down. Menu and nav-bar clicks open a form or page whose Type is stored in the
' clicked item's Tag. LoadAccountLinks reads the accounts from the database and fills the gallery
' with one group per plugin. It stores each Account in its item's Tag, which LinkClick reads back
' to log in through Runner with a fresh cancellation token. Toolbar buttons pass a Commands value
' to ButtonClicked and log the awaited result.
Imports System.Threading
Imports System.Timers
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports CefSharp
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports Engine
Imports Engine.Database
Imports Lorvimex.Pages.Accounts
Imports PluginFrameWork
Imports PluginFrameWork.Ads


Partial Public Class Mainform
    Inherits RibbonForm
    Implements IMainRibbon
    Implements IMainRibbonListener

    Private Sub txtTransport_EditValueChanged(sender As Object, e As EventArgs) Handles txtTransport.EditValueChanged
        ' Stores the selected index as text, not the item's caption, so the saved value only holds
        ' while the list keeps the same order.
        DatabaseController.SaveSetting("DefaultTransport", CStr(txtTransport.SelectedIndex), False)
    End Sub

    Private Sub Mainform_MinimumSizeChanged(sender As Object, e As EventArgs) Handles Me.MinimumSizeChanged
    End Sub

    Private Sub ZeroConfigLoginPrompt(e As Boolean)
        ' The splash is closed before the modal message box opens.
        CloseSplash()
        MsgBox(
            "U kunt nu hier met uw Marktplaats gegevens inloggen." & vbCrLf & "Daarna hoeft u niets te doen tot Lorvimex met de volgende vraag komt.",
            MsgBoxStyle.OkOnly)
    End Sub

#Region "Ribbon"


    ''' <summary>
    ''' Open the form that is associated with the clicked item
    ''' </summary>
    Private Sub MenuItemFormClick(manager As Object, args As ItemClickEventArgs)
        ' The Tag must hold a Type, because DirectCast throws InvalidCastException for any other
        ' object.
        CreateAndShowForm(DirectCast(args.Item.Tag, Type))

    End Sub

    Private Sub MenuItemPageClick(manager As Object, args As ItemClickEventArgs)
        CreateAndShowPage(DirectCast(args.Item.Tag, Type))
    End Sub

    Private Sub NavLinkFormClick(manager As Object, args As NavBarLinkEventArgs)
        ' The nav-bar variant reaches the same Tag through the link's Item, so nav items must
        ' store a Type exactly as ribbon items do.
        CreateAndShowForm(DirectCast(args.Link.Item.Tag, Type))
    End Sub

    Private Sub NavLinkPageClick(manager As Object, args As NavBarLinkEventArgs)
        CreateAndShowPage(DirectCast(args.Link.Item.Tag, Type))
    End Sub

    Private Sub UpdateCheckProgress(i As Integer)
        ' Invoke runs the caption change on the UI thread and blocks the caller until it is done.
        Invoke(New AsyncDelegate(Sub() siStatus.Caption = "Updating..."))
    End Sub

    Private Sub UpdateDownloadProgress(i As Integer)
        Invoke(New AsyncDelegate(Sub() siStatus.Caption = "Updating..."))
    End Sub


    ''' <summary>
    ''' Cleared by BackupCompleted once the UI has been refreshed after the database reopened.
    ''' </summary>
    Private backupInProgress As Boolean

    Private Sub BackupCompleted()
        ' Invoke is synchronous, so the flag below is cleared only after the refresh has finished
        ' on the UI thread.
        Invoke(New AsyncDelegate(Sub() RefreshUiAfterDatabaseOpen()))
        backupInProgress = False
    End Sub

    Private Sub WizardLoginPrompt(e1 As Boolean)
        CloseSplash()
        MsgBox(
            "U kunt nu hier met uw Marktplaats gegevens inloggen." & vbCrLf & "Daarna hoeft u niets te doen tot Lorvimex met de volgende vraag komt.",
            MsgBoxStyle.OkOnly)

    End Sub

    Public Async Sub LinkClick(ByVal sender1 As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)
        ' Each click makes a new CancellationTokenSource, so Runner and the Login call below share
        ' one token.
        CancelToken = New CancellationTokenSource()
        Runner.CancelToken = CancelToken.Token
        Runner.Reset()
        ' The Tag was set to the Account by LoadAccountLinks when the gallery item was built.
        ActiveAccount = CType(e.Item.Tag, Account)
        SetVisiblePage(BrowserTabStrip, False)

        ' The handler is an Async Sub, so login errors are caught here and shown in a message box.
        Try
            Await Runner.Login(ActiveAccount, Browser2, CancelToken.Token).Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Async Sub LoadAccountLinks()
        dropDownAccount.Gallery.Groups.Clear()
        ' Removing the handler before adding it keeps a single subscription, however often this
        ' method runs, so one click starts one login.
        RemoveHandler dropDownAccount.GalleryItemClick, AddressOf LinkClick
        AddHandler dropDownAccount.GalleryItemClick, AddressOf LinkClick
        Dim previousPluginName = ""
        previousPluginName = ""
        ' Both buttons stay disabled until at least one account with a loaded plugin creates a
        ' gallery group.
        ButtonState(Commands.CreateAd, False)
        ButtonState(Commands.NavigateToAccount, False)

        Dim accounts = DatabaseController.GetAccounts(0)
        navItemTemplate.Enabled = accounts.Count > 0
        navItemAds.Enabled = accounts.Count > 0
        navitemGroup.Enabled = accounts.Count > 0

        If accounts.Count = 0 Then
            Try

                If Not _noWizard Then

                    Select Case MsgBoxResult.No
                        Case MsgBoxResult.No
                            Await StartWizard().Log()

                        Case MsgBoxResult.Yes
                            ShowSplash(Nothing)
                            ShowSplash(Nothing)

                            Await ZeroConfigScrapeMarktplaats(AddressOf ZeroConfigLoginPrompt)

                            ' Accounts are read again after the scrape so the nav items match what
                            ' it added.
                            accounts = DatabaseController.GetAccounts(0)
                            navItemTemplate.Enabled = accounts.Count > 0
                            navItemAds.Enabled = accounts.Count > 0
                            navitemGroup.Enabled = accounts.Count > 0

                    End Select
                    _noWizard = True
                End If
            Catch ex As Exception
                Stop
            End Try
        End If

        ' Sort the list so that marktplaats accounts are on top
        accounts.Sort(New MpOnTopComparer())
        ' Group all the accounts together
        Dim accountsGrouped = From a In accounts Select pluginName = a.Plugin, Name = a.Name, account = a
        For Each entry In accountsGrouped
            ' An account is kept when its Plugin text contains a loaded plugin file name with
            ' ".dll" removed. Skipped accounts leave previousPluginName unchanged.
            If Not Plugins.GetPluginNames().Any(Function(d) entry.account.Plugin.Contains(d.Replace(".dll", ""))) Then
                _log.Error("Plugin Not found: {0}", entry.pluginName)
                Continue For
            End If
            If entry.pluginName.Equals(previousPluginName) = False Then
                Dim pluginGroup = New GalleryItemGroup
                pluginGroup.Caption = entry.pluginName
                previousPluginName = entry.pluginName

                dropDownAccount.Gallery.Groups.Add(pluginGroup)

                ButtonState(Commands.CreateAd, True)
                ButtonState(Commands.NavigateToAccount, True)
            End If
            Dim accountItem = New GalleryItem()
            accountItem.Caption = entry.Name
            accountItem.Tag = entry.account
            ' Groups are only appended, so the last group always belongs to the current entry's
            ' plugin.
            dropDownAccount.Gallery.Groups.Item(dropDownAccount.Gallery.Groups.Count - 1).Items.Add(accountItem)
        Next

        'if it is just loaded
        _noWizard = True

    End Sub
#End Region

    Private Async Sub iAdd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iAdd.ItemClick
        ' Only iCopy wraps ButtonClicked in a Try, showing its errors in a message box; the other
        ' buttons let exceptions escape the Async Sub.
        Await ButtonClicked(Commands.Add).Log()
    End Sub

    Private Async Sub iDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iDelete.ItemClick
        Await ButtonClicked(Commands.Delete).Log()
    End Sub

    Private Async Sub iCopy_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iCopy.ItemClick
        Try
            Await ButtonClicked(Commands.Copy).Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Async Sub iContentDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iContentDelete.ItemClick
        Await ButtonClicked(Commands.ContentDelete).Log()
    End Sub

    Private Async Sub iContentRemoveAccount_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iContentRemoveAccount.ItemClick
        Await ButtonClicked(Commands.ContentRemoveAccount).Log()
    End Sub

End Class
