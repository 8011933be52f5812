' Keeps the Groups page's ribbon commands in step with its grids, handles grid events, changes the
' Place flag on group contents and exports groups. Every Place change follows the same steps: open
' a connection, begin a transaction on it, update each affected row, commit, close, then refresh
' the contents grid so the check marks redraw. A selection change in the groups grid sets some
' buttons directly and then calls Selectgroup to reload. Export writes the selected groups, with
' their contents loaded from the database, as CSV or indented JSON, and copies the images of the
' templates they use into a folder beside the file.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports PluginFrameWork.Ads

Namespace Pages
Partial Public Class Groups
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' PlaceGroup, DeleteGroup and GenerateTask are enabled only when at least one loaded content
    ''' row has Place set. When _allContent is Nothing, only PlaceGroup is turned off, and the other
    ''' two keep whatever state they had before.
    ''' </summary>
    Private Sub CheckButtonStatus()
        If Not (IsNothing(_allContent)) Then
            ' TrueForAll over "Place = False", compared with False, means "some row is placed".
            ' For example, Place values False, True, False make TrueForAll False, so anyPlaced is
            ' True. An empty list makes TrueForAll True, so anyPlaced is False.
            Dim anyPlaced As Boolean = _allContent.ToList.TrueForAll(Function(x) x.Place = False) = False
            _ribbon.ButtonState(Commands.PlaceGroup, anyPlaced)
            _ribbon.ButtonState(Commands.DeleteGroup, anyPlaced)
            _ribbon.ButtonState(Commands.GenerateTask, anyPlaced)
        Else
            _ribbon.ButtonState(Commands.PlaceGroup, False)

        End If
        ' The two menu buttons need a selected group and the page being visible. Plain And
        ' evaluates both operands.
        _ribbon.ButtonState(Commands.ShowGroupToolsMenu, gridViewGroups.SelectedRowsCount > 0 And Me.Visible)
        _ribbon.ButtonState(Commands.ShowGroupContentEdit, gridViewGroups.SelectedRowsCount > 0 And Me.Visible)
        _ribbon.ButtonState(Commands.Add, True)
        _ribbon.ButtonState(Commands.Delete, gridViewGroups.SelectedRowsCount > 0)
        _ribbon.ButtonState(Commands.Edit, gridViewContents.SelectedRowsCount > 0)
        _ribbon.ButtonState(Commands.Copy, False)

        ' Adding content needs exactly one selected group and at least one row in the ads grid.
        _ribbon.ButtonState(Commands.ContentAdd, GetSelectedGroups.Count = 1 And gridViewAds.DataRowCount > 0)
        _ribbon.ButtonState(Commands.ContentDelete, gridViewContents.SelectedRowsCount > 0)
        _ribbon.ButtonState(Commands.ContentRemoveAccount, gridViewContents.SelectedRowsCount > 0)
        _ribbon.ButtonState(Commands.HelpPage, True)
    End Sub

    ''' <summary>
    ''' A right click on the Place column opens popupPlace at the cursor's screen position. Clicks
    ''' outside any column leave info.Column as Nothing and are ignored.
    ''' </summary>
    Private Sub gridViewContents_MouseUp(sender As Object, e As MouseEventArgs) Handles gridViewContents.MouseUp
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        info = gridViewContents.CalcHitInfo(e.Location)

        If Not info.Column Is Nothing Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If info.Column.FieldName.Equals("Template") Then

                End If

                If info.Column.FieldName.Equals("Place") Then
                    popupPlace.ShowPopup(Cursor.Position)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid's context menu is allowed only when the "customizablecontrols" setting reads "1",
    ''' with "1" passed as the default. The contents and groups grids below use the same test.
    ''' </summary>
    Private Sub gridViewAds_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gridViewAds.PopupMenuShowing
        e.Allow = Engine.Database.DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
    End Sub


    Private Sub gridViewAds_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gridViewAds.RowCellStyle
        If e.RowHandle >= 0 Then
            Dim rowCat As PluginCategory = DirectCast(gridViewAds.GetRow(e.RowHandle), PluginCategory)
        End If
    End Sub

    ''' <summary>
    ''' Greys out templates already used by any loaded content row. The match is by reference (Is),
    ''' so a separate Template instance with equal data is not greyed.
    ''' </summary>
    Private Sub repTemplatesView_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles repTemplatesView.RowCellStyle
        If e.RowHandle >= 0 Then
            Dim rowtemplate As Object = e.Column.View.GetRow(e.RowHandle)
            If Not IsNothing(rowtemplate) Then
                If _allContent.ToList.Exists(Function(x) x.Template Is DirectCast(rowtemplate, Template)) Then
                    e.Appearance.BackColor = Color.LightGray
                    e.Appearance.ForeColor = Color.Gray
                End If
            End If
        End If

    End Sub

    Private Sub gridViewContents_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gridViewContents.PopupMenuShowing
        e.Allow = Engine.Database.DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
    End Sub

    ''' <summary>
    ''' When the Account lookup editor opens, its list is narrowed. A row without an account sees
    ''' every account that GetAccounts(0) returns. A row with an account sees only the account whose
    ''' ID matches.
    ''' </summary>
    Private Sub gridViewContents_ShownEditor(sender As Object, e As EventArgs) Handles gridViewContents.ShownEditor
        Dim view As GridView = DirectCast(sender, GridView)

        If view.FocusedColumn.FieldName = "Account" AndAlso TypeOf view.ActiveEditor Is GridLookUpEdit Then
            Dim editor As GridLookUpEdit = TryCast(view.ActiveEditor, GridLookUpEdit)
            Dim selectedContentRow As GroupContents = gridViewContents.SelectedRow(Of GroupContents)()
            If Not IsNothing(selectedContentRow) Then
                If IsNothing(selectedContentRow.Account) Then
                    editor.Properties.DataSource = Engine.Database.DatabaseController.GetAccounts(0).Select(Function(x) x).ToList()
                Else
                    editor.Properties.DataSource = Engine.Database.DatabaseController.GetAccounts(0).Where(Function(x) x.ID = selectedContentRow.Account.ID).ToList()
                End If
            End If

        End If
    End Sub


    Private Sub gridViewGroups_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gridViewGroups.PopupMenuShowing
        e.Allow = Engine.Database.DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
    End Sub

    Private Sub gridGroups_Click(sender As Object, e As EventArgs) Handles gridGroups.Click

    End Sub

    ''' <summary>
    ''' With at least one group selected, the group buttons are enabled. Add stays enabled only for
    ''' exactly one group, and Delete depends on whether the grid has rows at all, not on the
    ''' selection. Selectgroup runs even when nothing is selected.
    ''' </summary>
    Private Sub gridViewGroups_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles gridViewGroups.SelectionChanged

        If GetSelectedGroups.Count() >= 1 Then
            _ribbon.ButtonState(Commands.PlaceGroup, True)
            _ribbon.ButtonState(Commands.DeleteGroup, True)
            _ribbon.ButtonState(Commands.GenerateTask, True)
            _ribbon.ButtonState(Commands.Add, GetSelectedGroups.Count() = 1)
            _ribbon.ButtonState(Commands.Delete, gridViewGroups.DataRowCount > 0)

            _ribbon.ButtonState(Commands.Copy, False)

            _ribbon.ButtonState(Commands.ContentDelete, False)


            _ribbon.ButtonState(Commands.ContentRemoveAccount, False)
        End If

        Selectgroup()
    End Sub

    ''' <summary>
    ''' Space pressed inside a cell editor toggles Place on the selected content rows.
    ''' </summary>
    Private Sub gridContent_EditorKeyUp(sender As Object, e As KeyEventArgs) Handles gridContent.EditorKeyUp
        If e.KeyData = Keys.Space Then
            InvertPlaceSelection()
        End If
    End Sub

    ''' <summary>
    ''' Space pressed on the grid itself does the same toggle.
    ''' </summary>
    Private Sub gridContent_KeyUp(sender As Object, e As KeyEventArgs) Handles gridContent.KeyUp
        If e.KeyData = Keys.Space Then
            InvertPlaceSelection()
        End If
    End Sub

    ''' <summary>
    ''' Flips Place on the selected content rows only. All updates share conn inside one
    ''' transaction, and Commit is called without a connection argument.
    ''' </summary>
    Private Sub InvertPlaceSelection()
        Dim conn = Engine.Database.DatabaseController.GetConnection()
        conn.Open()
        Engine.Database.DatabaseController.BeginTransaction(conn)
        For Each content In gridViewContents.SelectedRows(Of GroupContents)()

            content.Place = Not content.Place
            Engine.Database.DatabaseController.UpdatePlace(content, conn)
        Next
        Engine.Database.DatabaseController.Commit()
        conn.Close()
        gridContent.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Sets Place to False on the selected rows, with the same transaction steps as
    ''' InvertPlaceSelection.
    ''' </summary>
    Private Sub butClearSelection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles butClearSelection.ItemClick
        Dim conn = Engine.Database.DatabaseController.GetConnection()
        conn.Open()
        Engine.Database.DatabaseController.BeginTransaction(conn)
        For Each content In gridViewContents.SelectedRows(Of GroupContents)()

            content.Place = False
            Engine.Database.DatabaseController.UpdatePlace(content, conn)
        Next
        Engine.Database.DatabaseController.Commit()
        conn.Close()
        gridContent.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Sets Place on every row of the contents data source, not just the selected ones. Item is
    ''' late-bound, so Place is resolved at run time.
    ''' </summary>
    Private Sub butSelectAllItems_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles butSelectAllItems.ItemClick
        Dim conn = Engine.Database.DatabaseController.GetConnection()
        conn.Open()
        Engine.Database.DatabaseController.BeginTransaction(conn)
        For Each Item In gridViewContents.DataSource
            Item.Place = True
            Engine.Database.DatabaseController.UpdatePlace(Item, conn)
        Next
        Engine.Database.DatabaseController.Commit()
        conn.Close()
        gridContent.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Inverts Place on every row in the data source, whether or not it is selected.
    ''' </summary>
    Private Sub butInvertSelection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles butInvertSelection.ItemClick
        Dim conn = Engine.Database.DatabaseController.GetConnection()
        conn.Open()
        Engine.Database.DatabaseController.BeginTransaction(conn)
        For Each Item In gridViewContents.DataSource
            Item.Place = Not Item.Place
            Engine.Database.DatabaseController.UpdatePlace(Item, conn)
        Next
        Engine.Database.DatabaseController.Commit()
        conn.Close()
        gridContent.RefreshDataSource()

    End Sub


    Private Sub gridViewContents_GotFocus(sender As Object, e As EventArgs) Handles gridViewContents.GotFocus

    End Sub

    Private Sub gridViewContents_LostFocus(sender As Object, e As EventArgs) Handles gridViewContents.LostFocus
        If IsNothing(_ribbon) Then
        End If

    End Sub

    ''' <summary>
    ''' The selected rows are handed over through GroupContentEdit's shared Items before the dialog
    ''' is created. Once the modal dialog closes, Selectgroup reloads to show the edits.
    ''' </summary>
    Private Sub EditSelectedGroupContent()

        GroupContentEdit.Items = gridViewContents.SelectedRows(Of GroupContents)()

        Dim frm = New GroupContentEdit
        frm.ShowDialog()
        Selectgroup()
    End Sub

    Private Sub gridLog_Click(sender As Object, e As EventArgs) Handles gridLog.Click

    End Sub

    Private Sub gridViewLog_DoubleClick(sender As Object, e As EventArgs) Handles gridViewLog.DoubleClick

    End Sub

    ''' <summary>
    ''' Exports the selected groups to a file that the user chooses.
    ''' </summary>
    Private Sub ExportGroup()
        Dim selGroups As List(Of Group) = gridViewGroups.SelectedRows(Of Group)()
        Dim exportGroups = New List(Of Group)

        For Each itm In selGroups
            ' Content is loaded into the selected Group objects themselves, so those objects keep
            ' it after the export.
            itm.Content = Engine.Database.DatabaseController.GetGroupContent(itm, True)
            exportGroups.Add(itm)
        Next

        ' The wrapper holds the format version and the groups, and only the JSON branch serializes
        ' it.
        Dim fileContent As New ExportGroupFile("1.0", exportGroups)
        Dim csv As String
        Dim dlg = New SaveFileDialog

        dlg.Filter = "Comma seperated file|*.csv|Lorvimex groups file|*.lorvimexGroup"

        If dlg.ShowDialog(Me) Then
            Dim exportPath = dlg.FileName

            ' An empty file name skips the write and the image copy.
            If Not String.IsNullOrEmpty(exportPath) Then
                ' The comparison ignores case. Any extension other than .CSV, including
                ' .lorvimexGroup, gets the indented JSON export with the version wrapper.
                If Path.GetExtension(exportPath).ToUpper = ".CSV" Then
                    csv = New CsvExport(Of PluginFrameWork.Ads.Group)(exportGroups).Export()
                Else
                    csv = Newtonsoft.Json.JsonConvert.SerializeObject(fileContent, Newtonsoft.Json.Formatting.Indented)
                End If

                ' The image folder sits next to the export, named from the full path. For example,
                ' C:\x\g.csv gives C:\x\g.csv-images.
                Dim imgFolder = exportPath & "-images"

                IO.File.WriteAllText(exportPath, csv)

                ' CreateDirectory does not fail if the folder already exists.
                IO.Directory.CreateDirectory(imgFolder)

                ' Templates are gathered across all contents of all groups, Nothing entries are
                ' dropped, and Distinct uses the type's default equality.
                Dim usedTemplates = exportGroups.SelectMany(Function(x) x.Content.Select(Function(con) con.Template)).Distinct().Where(Function(x) Not (x Is Nothing))

                For Each tmpl In usedTemplates
                    For Each itmImage In tmpl.Images
                        ' Each image name serves both as the file name in the folder and as the
                        ' key passed to GetImage. An existing file of the same name is
                        ' overwritten.
                        File.WriteAllBytes(Path.Combine(imgFolder, itmImage), Engine.Database.DatabaseController.GetImage(itmImage))
                    Next
                Next
            End If



        End If
    End Sub

End Class
End Namespace
