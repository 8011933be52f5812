' Runs the Groups page of the main ribbon window: a list of groups, the content items of the
' selected groups, and an ad log, with each edit written straight back through DatabaseController.
' Load binds the grids to database lists and restores saved layouts, and Unload saves those
' layouts and drops the bindings, so the actions need Load to have run first. _allContent is the
' content list bound to the content grid and is rebuilt by Selectgroup. Actions that change
' selection or content end with CheckButtonStatus so the ribbon buttons follow the new state. The
' shared ReplaceBrowser and PrepareBrowser place a browser view into a tab page of the main form.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Imports PluginFrameWork.Ads
Imports DevExpress.XtraEditors
Imports Engine.Chromium
Imports DevExpress.Data
Imports Engine.Database
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Controls

Namespace Pages
Partial Public Class Groups
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

#Region "Properties"
    ''' <summary>
    ''' Selected rows of the groups grid as Group objects; the list is empty when nothing is
    ''' selected.
    ''' </summary>
    Private ReadOnly Property GetSelectedGroups As List(Of Group)
        Get
            Return gridViewGroups.SelectedRows(Of Group)()
        End Get
    End Property
#End Region

#Region "Init"
    ''' <summary>
    ''' _ribbon is set first because CheckButtonStatus and VisiblePageChanged use it. Data sources
    ''' are bound before the saved layouts are applied.
    ''' </summary>
    Private Sub IMainRibbonListenerLoad() Implements IMainRibbonListener.Load
        _ribbon = Mainform
        gridGroups.DataSource = DatabaseController.GetGroups()
        ' The log grid shows the AdLogs of the first place log from GetPlaceLogs(True). When there
        ' is no such log, or its AdLogs is Nothing, an empty BindingList is bound so the grid
        ' still has a source.
        If DatabaseController.GetPlaceLogs(True).FirstOrDefault()?.AdLogs IsNot Nothing Then
            _adLog = New BindingList(Of AdLog)(DatabaseController.GetPlaceLogs(True).FirstOrDefault()?.AdLogs)
        Else
            _adLog = New BindingList(Of AdLog)
        End If
        gridLog.DataSource = _adLog
        repTemplates.DataSource = DatabaseController.GetTemplates()
        repAccounts.DataSource = DatabaseController.GetAccounts(0)

        Mainform.AddRibbonChild(Me)
        CheckButtonStatus()
        LayoutManager.LoadGrid(gridViewAds, "groups.gridViewAds")
        LayoutManager.LoadGrid(gridViewContents, "groups.gridViewContents")
        LayoutManager.LoadGrid(gridViewGroups, "groups.gridViewGroups")
        LayoutManager.LoadGrid(gridViewLog, "groups.gridViewLog")

        ' Column moving is allowed when the "customizablecontrols" setting equals "1", and the
        ' default is "1". The log grid is left as it is.
        gridViewAds.OptionsCustomization.AllowColumnMoving = DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
        gridViewContents.OptionsCustomization.AllowColumnMoving = DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
        gridViewGroups.OptionsCustomization.AllowColumnMoving = DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"

        ' The row-number column shows the 1-based data-source index. For example, list row 0 shows
        ' "1". Because ListSourceRowIndex is used, the numbers follow the data list order, not the
        ' sorted view order.
        AddHandler gridViewContents.CustomColumnDisplayText, Sub(sender1 As Object, e1 As CustomColumnDisplayTextEventArgs)
                                                                 If e1.Column.FieldName = "colRowNum" Then
                                                                     e1.DisplayText = (e1.ListSourceRowIndex + 1).ToString
                                                                 End If
                                                             End Sub
        ' Fills the unbound column of the ads grid with the same 1-based index. It only answers
        ' get requests, so values the user types there are not stored.
        AddHandler gridViewAds.CustomUnboundColumnData, Sub(sender1 As Object, e1 As CustomColumnDataEventArgs)
                                                            If (e1.IsGetData) Then e1.Value = e1.ListSourceRowIndex + 1
                                                        End Sub
        ' The splitter and the bare-ads layout item are shown or hidden together.
        If Mainform.HideBareAds Then
            SplitterItem2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlItemBareads.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            SplitterItem2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlItemBareads.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub


    ''' <summary>
    ''' Layouts are saved under the same keys that Load reads, so column changes persist between
    ''' visits. The page then releases its lists and unregisters from the main form.
    ''' </summary>
    Public Sub Unload() Implements IMainRibbonListener.Unload
        LayoutManager.SaveGrid(gridViewAds, "groups.gridViewAds")
        LayoutManager.SaveGrid(gridViewContents, "groups.gridViewContents")
        LayoutManager.SaveGrid(gridViewGroups, "groups.gridViewGroups")
        LayoutManager.SaveGrid(gridViewLog, "groups.gridViewLog")
        _ribbon = Nothing
        gridAds.DataSource = Nothing
        gridGroups.DataSource = Nothing
        gridContent.DataSource = Nothing
        _adLog = Nothing
        _allContent = Nothing
        _currentAd = Nothing
        Mainform.RemoveRibbonChild(Me)
    End Sub
#End Region

#Region "Event handlers"
    Private Sub gridViewContents_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles gridViewContents.SelectionChanged
        CheckButtonStatus()
    End Sub

    ''' <summary>
    ''' A template edit is written to the selected row object and saved only when the focused column
    ''' is Template and some content is loaded.
    ''' </summary>
    Private Sub gridViewContents_ValidatingEditor(sender As Object, e As BaseContainerValidateEditorEventArgs) Handles gridViewContents.ValidatingEditor
        If gridViewContents.FocusedColumn.FieldName.Equals("Template") And _allContent.Count > 0 Then
            Dim content = gridViewContents.SelectedRow(Of GroupContents)()
            If content Is Nothing Then Return
            content.Template = e.Value
            DatabaseController.UpdateContentInGroup(content)
            CheckButtonStatus()
        End If
    End Sub

    ''' <summary>
    ''' CellValueChanging fires while the editor value changes, before it is posted, so each edit is
    ''' copied into the row object and saved at once. Negative row handles, which are not data rows,
    ''' are ignored.
    ''' </summary>
    Private Sub gridViewContents_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles gridViewContents.CellValueChanging
        If e.RowHandle < 0 Then Return
        Select Case e.Column.FieldName
            Case "Account"
                CType(gridViewContents.GetRow(e.RowHandle), GroupContents).Account = e.Value
                DatabaseController.UpdateContentInGroup(CType(gridViewContents.GetRow(e.RowHandle), GroupContents))
            Case "Place"
                CType(gridViewContents.GetRow(e.RowHandle), GroupContents).Place = e.Value
                DatabaseController.UpdatePlace(CType(gridViewContents.GetRow(e.RowHandle), GroupContents))
                CheckButtonStatus()
            Case "LastPlaced"
                Dim content = CType(gridViewContents.GetRow(e.RowHandle), GroupContents)
                content.LastPlaced = e.Value
                DatabaseController.UpdateContentInGroup(content)
                ' Clearing LastPlaced deletes the last-placed record stored under the content's
                ' SHA512Hash. Setting it stores the new value together with the content's
                ' LastPlacedUrl and Message.
                If e.Value Is Nothing Then
                    DatabaseController.DeleteLastPlacedInfo(content.SHA512Hash)
                Else
                    DatabaseController.UpdateLastPlacedInfo(content.SHA512Hash, e.Value, content.LastPlacedUrl, content.Message)
                End If
        End Select
    End Sub
#End Region

#Region "Actions"
    ''' <summary>
    ''' The default name gets "Copy of " prefixed until no existing group matches it. For example,
    ''' if "New group" and "Copy of New group" both exist, the result is "Copy of Copy of New
    ''' group". The group is stored before it is added to the bound list. Errors are shown in a
    ''' message box, and button status is checked either way.
    ''' </summary>
    Private Sub CreateNewGroup()
        Try
            Dim group = New Group()
            group.Name = "New group"
            Do While CType(gridGroups.DataSource, List(Of Group)).ToList().Exists(Function(grp) grp.Name = group.Name)
                group.Name = "Copy of " & group.Name
            Loop
            gridViewGroups.UnselectRow(gridViewGroups.FocusedRowHandle)
            DatabaseController.CreateGroup(group)
            CType(gridGroups.DataSource, List(Of Group)).Add(group)
            ' The index in the data list is turned into a row handle only after the refresh,
            ' because sorting can make the two differ.
            Dim newRow = gridViewGroups.DataSource.indexof(group)
            gridViewGroups.RefreshData()
            Dim rowHandle = gridViewGroups.GetRowHandle(newRow)
            gridViewGroups.FocusedRowHandle = rowHandle
            gridViewGroups.SelectRow(rowHandle)

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
        CheckButtonStatus()
    End Sub

    ''' <summary>
    ''' A Nothing browser falls back to the "default" view. The browser's Tag holds its tab index,
    ''' and the browser of tab 0 also becomes Mainform.Browser2. The tab's controls are cleared
    ''' before the browser is docked in.
    ''' </summary>
    Public Shared Sub ReplaceBrowser(browser As CefBrowser)
        If browser Is Nothing Then
            browser = ChromiumEngine.GetView("default")
        End If
        Dim tab = browser.Tag
        If tab = 0 Then
            Mainform.Browser2 = browser
        End If
        Mainform.BrowserTabStrip.TabPages(tab).Controls.Clear()
        PrepareBrowser(browser, Mainform.BrowserTabStrip.TabPages(tab).Controls)
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when the shown content list is not empty, and answering No
    ''' cancels. Each selected group is deleted in the database and removed from the bound list.
    ''' </summary>
    Private Sub DeleteGroups()
        If _allContent.Count > 0 Then
            If MsgBox(My.Resources.DeleteGroupWarning, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return
            End If
        End If
        Try
            For Each group In GetSelectedGroups
                DatabaseController.DeleteGroup(group)
                CType(gridGroups.DataSource, List(Of Group)).Remove(group)
            Next
            _allContent.Clear()
            ' Unselecting and then selecting the focused row makes the selection point at
            ' whichever group holds focus after the removal.
            gridViewGroups.UnselectRow(gridViewGroups.FocusedRowHandle)
            gridViewGroups.SelectRow(gridViewGroups.FocusedRowHandle)
            gridGroups.RefreshDataSource()

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
        CheckButtonStatus()
    End Sub

    ''' <summary>
    ''' Each selected item is removed from the bound list and from the database before the selection
    ''' is cleared and the grid refreshed.
    ''' </summary>
    Private Sub ContentDelete()
        For Each content In gridViewContents.SelectedRows(Of GroupContents)
            _allContent.Remove(content)
            DatabaseController.DeleteContentFromGroup(content)
        Next
        gridViewContents.ClearSelection()
        gridViewContents.RefreshData()
        CheckButtonStatus()
    End Sub


    Private Shared Sub PrepareBrowser(browser As CefBrowser, controls As Control.ControlCollection)
        browser.Visible = True
        browser.Dock = DockStyle.Fill
        controls.Add(browser)
    End Sub

    ''' <summary>
    ''' The Add command is disabled while a group cell is being edited. CellValueChanged then saves
    ''' the group and reruns the selection handler with Nothing arguments.
    ''' </summary>
    Private Sub gridViewGroups_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles gridViewGroups.CellValueChanging
        Mainform.iAdd.Enabled = False
    End Sub

    Private Sub gridViewGroups_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles gridViewGroups.CellValueChanged
        UpdateGroup()
        gridViewGroups_SelectionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Only the first selected group is saved, so at least one group must be selected.
    ''' </summary>
    Private Sub UpdateGroup()
        DatabaseController.UpdateGroup(GetSelectedGroups.First())
    End Sub

    ''' <summary>
    ''' The content of every selected group is joined in selection order into a new BindingList that
    ''' replaces _allContent. With no selection the grid is unbound, but _allContent keeps its old
    ''' value.
    ''' </summary>
    Public Sub Selectgroup()
        If GetSelectedGroups.FirstOrDefault() Is Nothing Then
            gridContent.DataSource = Nothing
        Else
            Dim content As New List(Of GroupContents)
            For Each group In GetSelectedGroups
                If group Is Nothing Then
                    Continue For
                End If
                content.AddRange(DatabaseController.GetGroupContent(group, False))
            Next
            For Each gContent In content
                If gContent.Account Is Nothing Then gContent.Account = gContent?.Account
            Next
            _allContent = New BindingList(Of GroupContents)(content)
            gridContent.DataSource = _allContent
        End If
        CheckButtonStatus()
    End Sub

    ''' <summary>
    ''' The target group is read from the ribbon's edit item, and nothing is copied when none is
    ''' chosen. Fields not listed in the initializer, such as LastPlaced and LastPlacedUrl, keep
    ''' their defaults on the copy.
    ''' </summary>
    Private Function ContentCopy() As Integer
        Dim ToGroup As Group = Mainform.BarEditItem1.EditValue
        If Not IsNothing(ToGroup) Then
            For Each source In gridViewContents.SelectedRows(Of GroupContents)
                ' A copy of each selected item is stored under the target group's id (storing gives
                ' it its own Id) and added to that group's Content.
                Dim content As New GroupContents With {.GroupId = ToGroup.Id, .Place = source.Place, .Account = source.Account, .Category = source.Category, .Template = source.Template, .SHA512Hash = source.SHA512Hash, .Message = source.Message}
                DatabaseController.AddContentToGroup(content)
                ToGroup.Content.Add(content)
            Next
        End If

    End Function


    ''' <summary>
    ''' Equals compares against this page. When another page becomes visible, this page's commands
    ''' are disabled; when this page returns, CheckButtonStatus restores them from the current
    ''' state.
    ''' </summary>
    Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged
        If Not Equals(page) Then
            _ribbon.ButtonState(Commands.Contents, False)
            _ribbon.ButtonState(Commands.PlaceGroup, False)
            _ribbon.ButtonState(Commands.DeleteGroup, False)
            _ribbon.ButtonState(Commands.Edit, False)
            _ribbon.ButtonState(Commands.GenerateTask, False)
            _ribbon.ButtonState(Commands.ShowGroupToolsMenu, False)
            _ribbon.ButtonState(Commands.ShowGroupContentEdit, False)
            _ribbon.ButtonState(Commands.SynchronizeGroupItemsDifferential, False)
            _ribbon.ButtonState(Commands.HelpPage, False)
        Else
            CheckButtonStatus()
        End If
    End Sub

#End Region

End Class
End Namespace
