' Shows the accounts of profile 0 in an editable grid and handles the ribbon commands for adding,
' deleting and opening them. Load fills the grid from the database, sorts accounts and the site
' list with Marktplaats first, and restores the saved grid layout. Unload saves that layout and
' releases the lists. Cell edits are written back to the database straight away. A site change is
' checked against the database first, so each site has at most one account. Double-clicking a row
' logs in with that account in the browser tab.
Imports System.ComponentModel
Imports PluginFrameWork
Imports System.Text.RegularExpressions
Imports DevExpress.XtraEditors
Imports Engine

Namespace Pages
Public Class Accounts
    Implements IMainRibbonListener

    ''' <summary>
    ''' Backing list for the grid; the binding list below wraps this same list, so rows added or
    ''' removed through it also show up here, which ButtonAdd relies on.
    ''' </summary>
    Private WithEvents _allAccounts As List(Of Ads.Account)

    Private WithEvents _allAccountsBinded As BindingList(Of Ads.Account)

    ''' <summary>
    ''' Set at the start of Load; CheckButtonStatus and the focus handlers need it and would fail if
    ''' called before Load.
    ''' </summary>
    Private _ribbon As IMainRibbon

    Sub Load() Implements IMainRibbonListener.Load
        ' The ribbon is stored before the page registers as a child and before CheckButtonStatus
        ' runs at the end.
        _ribbon = Mainform
        Mainform.AddRibbonChild(Me)

        _allAccounts = Database.DatabaseController.GetAccounts(0)
        _allAccounts.Sort(New MpOnTopComparer)
        _allAccountsBinded = New BindingList(Of Ads.Account)(_allAccounts)

        Dim _plugins As New List(Of TempPlugin)
        For Each plg In Plugins.GetPluginNames()
            _plugins.Add(New TempPlugin With {.Name = plg})
        Next
        _plugins.Sort(New MpOnTopComparerPlugin)
        repPlugins.DataSource = _plugins


        GridAccounts.DataSource = _allAccountsBinded
        ' The layout is restored after the data source is set, so saved column settings find their
        ' columns.
        LayoutManager.LoadGrid(GridViewAccounts, "accounts.gridViewAccounts")

        GridViewAccounts.OptionsCustomization.AllowColumnMoving = (Database.DatabaseController.GetSetting("customizablecontrols", "1", False) = "1")

        CheckButtonStatus()
    End Sub


    Public Sub New()
        InitializeComponent()
    End Sub

    Public Class MpOnTopComparer
        Implements IComparer(Of Ads.Account)

        Public Function Compare(ByVal x As Ads.Account, ByVal y As Ads.Account) As Integer Implements IComparer(Of Ads.Account).Compare
            ' Plugin names are matched case-sensitively against "Marktplaats"; all other names are
            ' ordered case-insensitively, so ebay, Marktplaats, Amazon sorts as Marktplaats,
            ' Amazon, ebay.
            If (x.Plugin.Equals("Marktplaats") And (y.Plugin.Equals("Marktplaats"))) Then
                Return 0
            ElseIf x.Plugin.Equals("Marktplaats") Then
                Return -1
            ElseIf y.Plugin.Equals("Marktplaats") Then
                Return 1
            Else
                Dim comparer As New CaseInsensitiveComparer
                Return comparer.Compare(x.Plugin, y.Plugin)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Gives the site dropdown the same order as the accounts, so ButtonAdd's first free site is
    ''' Marktplaats whenever it has no account.
    ''' </summary>
    Public Class MpOnTopComparerPlugin
        Implements IComparer(Of TempPlugin)


        Public Function Compare(ByVal x As TempPlugin, ByVal y As TempPlugin) As Integer Implements IComparer(Of TempPlugin).Compare
            If (x.Name.Equals("Marktplaats") And (y.Name.Equals("Marktplaats"))) Then
                Return 0
            ElseIf x.Name.Equals("Marktplaats") Then
                Return -1
            ElseIf y.Name.Equals("Marktplaats") Then
                Return 1
            Else
                Dim comparer As New CaseInsensitiveComparer
                Return comparer.Compare(x.Name, y.Name)
            End If
        End Function
    End Class

    Sub Unload() Implements IMainRibbonListener.Unload
        ' Saved under the same key Load reads, before the lists are released.
        LayoutManager.SaveGrid(GridViewAccounts, "accounts.gridViewAccounts")

        _allAccounts = Nothing
        _allAccountsBinded = Nothing

        repPlugins.DataSource = Nothing

        Mainform.RemoveRibbonChild(Me)
    End Sub

    ''' <summary>
    ''' Removes the selected account with its linked categories, then groups left empty; categories
    ''' go first so the groups they emptied are also removed.
    ''' </summary>
    Private Sub ButtonDelete()
        Dim acc = GridViewAccounts.SelectedRow(Of Ads.Account)()
        Engine.Database.DatabaseController.DeleteAccount(acc)
        Engine.Database.DatabaseController.DeleteLinkedCategories(acc)
        Engine.Database.DatabaseController.DeleteEmptyGroups()
        ' Removing from the binding list updates the grid, and DataRowCount then reflects the
        ' smaller list for the Delete button.
        _allAccountsBinded.Remove(GridViewAccounts.SelectedRow(Of Ads.Account)())
        CheckButtonStatus()
    End Sub

    Private Sub ButtonAdd()
        Try
            Dim newItem As New PluginFrameWork.Ads.Account
            newItem.Name = "New account"
            ' The name is prefixed until it is unique, so with "New account" and "Copy of New
            ' account" present it becomes "Copy of Copy of New account"; the password is set only
            ' when such a clash happens.
            While (_allAccountsBinded.ToList().Exists(Function(account) account.Name.Equals(newItem.Name)))
                newItem.Name = "Copy of " + newItem.Name
                newItem.Password = "temp"
            End While

            Dim pluginList = CType(repPlugins.DataSource, List(Of TempPlugin)).Select(Function(x) x.Name).ToList()
            ' Picks the first site in dropdown order that no account uses yet.
            newItem.Plugin = pluginList.FirstOrDefault(Function(x) (Not _allAccounts.Exists(Function(y) y.Plugin.Equals(x))))

            ' When every site already has an account nothing is added, and Exit Sub also skips the
            ' CheckButtonStatus call at the end.
            If String.IsNullOrEmpty(newItem.Plugin) = True Then
                Exit Sub
            End If

            Engine.Database.DatabaseController.AddAccount(newItem)
            _allAccountsBinded.Add(newItem)
            ' The new row is the last item of the binding list, so its row handle comes from Count
            ' - 1.
            GridViewAccounts.FocusedRowHandle = GridViewAccounts.GetRowHandle(_allAccountsBinded.Count - 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CheckButtonStatus()
    End Sub

    Private Sub ButtonUpdate()
        Engine.Database.DatabaseController.UpdateAccount(GridViewAccounts.SelectedRow(Of Ads.Account)())
    End Sub

    Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged
        If Me.Equals(page) Then
            CheckButtonStatus()
        Else
            ' When another page is shown, only the help button is switched off here.
            _ribbon.ButtonState(Commands.HelpPage, False)
        End If
    End Sub

    Private Sub GridViewAccounts_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewAccounts.CellValueChanged
        ButtonUpdate()
        CheckButtonStatus()
    End Sub

    Private Sub CheckButtonStatus()
        _ribbon.ButtonState(Commands.NavigateToAccount, True)
        _ribbon.ButtonState(Commands.Add, True)
        ' Delete is enabled only while the grid has rows; Copy is never offered on this page.
        _ribbon.ButtonState(Commands.Delete, GridViewAccounts.DataRowCount > 0)
        _ribbon.ButtonState(Commands.Copy, False)
        _ribbon.ButtonState(Commands.HelpPage, True)
    End Sub

    Private Sub GridViewAccounts_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridViewAccounts.PopupMenuShowing
        ' The grid's popup menu follows the same setting, defaulting to "1", that allows column
        ' moving in Load.
        e.Allow = (Database.DatabaseController.GetSetting("customizablecontrols", "1", False) = "1")
    End Sub

    Public Function ButtonClicked(button As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        ' Commands are handled only when the ribbon's indexer returns True for this page; the
        ' returned task is completed with True either way.
        If _ribbon(Me) Then
            Select Case button
                Case Commands.Add
                    ButtonAdd()
                    Mainform.LoadAccountLinks()
                Case Commands.Delete
                    ButtonDelete()
                    Mainform.LoadAccountLinks()
                Case Commands.HelpPage
                    LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.Accounts)
            End Select

        End If
        Return Task.FromResult(True)
    End Function

    Private Sub GridViewAccounts_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridViewAccounts.SelectionChanged
        CheckButtonStatus()
    End Sub

    Private Sub GridViewAccounts_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridViewAccounts.FocusedRowChanged
        CheckButtonStatus()
    End Sub

    Private Sub GridAccounts_Click(sender As Object, e As EventArgs) Handles GridAccounts.Click

    End Sub

    Private Sub GridAccounts_GotFocus(sender As Object, e As EventArgs) Handles GridAccounts.GotFocus
        ' Tells the ribbon that the accounts editor has focus; LostFocus clears it again.
        _ribbon.EditorActive(Editors.Accounts, True)
    End Sub

    Private Sub GridAccounts_LostFocus(sender As Object, e As EventArgs) Handles GridAccounts.LostFocus
        _ribbon.EditorActive(Editors.Accounts, False)
    End Sub


    Private Async Sub GridViewAccounts_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewAccounts.RowClick
        If e.Clicks = 2 Then
            ' A fresh cancellation source is shared by the main form and the runner before the
            ' runner is reset for a new login.
            Mainform.CancelToken = New Threading.CancellationTokenSource
            Runner.CancelToken = Mainform.CancelToken.Token
            Runner.Reset()
            Mainform.ActiveAccount = GridViewAccounts.SelectedRow(Of Ads.Account)()
            Mainform.SetVisiblePage(Mainform.BrowserTabStrip, False)
            Try
                ' Exceptions are caught here because an Async Sub has no caller to receive them.
                Await Runner.Login(Mainform.ActiveAccount, Mainform.Browser2, Threading.CancellationToken.None).Log
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub GridViewAccounts_ValidatingEditor(sender As Object, e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GridViewAccounts.ValidatingEditor

        If (GridViewAccounts.FocusedColumn.FieldName = "Plugin") Then
            ' Checks the chosen site against a fresh database read. A value equal to the cell's
            ' current one is not treated as a duplicate, so choosing the row's own site again is
            ' accepted.
            If (Database.DatabaseController.GetAccounts(0).Any(Function(x) x.Plugin.Equals(e.Value)) AndAlso (Not e.Value.Equals(GridViewAccounts.FocusedValue))) Then
                e.ErrorText = "U kan maar 1 account per profiel per site gebruiken." & vbCrLf & "Dus maar 1 Marktplaats account, 1 2dehands account etc." & vbCrLf & "Heeft u toch meerdere accounts, zet deze dan in een ander profiel."
                e.Valid = False
            ElseIf Not Object.Equals(e.Value, GridViewAccounts.FocusedValue) Then
                ' Runs before the new site is written to the row, so FocusedValue is still the old
                ' site. This is skipped when the same site is picked again. Only Plugin is set on
                ' this account.
                Database.DatabaseController.DeleteLinkedCategories(New Ads.Account With {.Plugin = GridViewAccounts.FocusedValue})
                Database.DatabaseController.DeleteEmptyGroups()
            End If
        End If

    End Sub

End Class
End Namespace
