' Imports exported ad groups into the database and handles mouse, display and drag events for the
' page's contents and groups grids. ImportGroup reads a file as CSV or JSON into an
' ExportGroupFile. It then stores accounts, then templates, then groups, in that order, because
' each content row must point at the saved account and template objects before it is added to its
' group. The contents grid shows each row's category path, opens the linked template on a double
' click, and starts a right-button drag of the selected contents, with MouseDown and MouseMove
' sharing the downHitInfo field. The groups grid's DragOver decides whether those dragged contents
' may be dropped.
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports Engine.Database
Imports PluginFrameWork.Ads
Imports Core
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.IO
Imports Newtonsoft.Json
Imports PluginFrameWork

Namespace Pages
Partial Public Class Groups
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener


    ''' <summary>
    ''' Asks for a file, then whether existing accounts and templates should be updated. Answering
    ''' No sends every account and template down the add path. Groups are replaced by name whatever
    ''' the answer.
    ''' </summary>
    Private Sub ImportGroup()
        Dim openFileDialog As New OpenFileDialog
        openFileDialog.Filter = "Lorvimex groups file|*.lorvimexGroup"
        If openFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim filename As String = openFileDialog.FileName

            If Not String.IsNullOrEmpty(filename) Then
                Dim update As Boolean = False
                If MsgBox(String.Format(My.Resources.UpdateGroupQuestion, My.Resources.Yes, Environment.NewLine, My.Resources.No), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Group_Update_Question) = MsgBoxResult.Yes Then
                    update = True
                Else
                    update = False
                End If
                ' Images are read from a folder beside the file named after it with "-images"
                ' appended, e.g. "C:\ads\cars.lorvimexGroup" gives
                ' "C:\ads\cars.lorvimexGroup-images".
                Dim saveFolder As String = filename + "-images"
                Dim json As String = ""

                ' The file is read before the Try, so a failure to open or read it is not reported
                ' through the Corrupt file message.
                json = ReadFromFile(filename)
                Try
                    Dim exportGroup As ExportGroupFile
                    ' The branch is chosen by extension alone. A .csv name in any case, since it
                    ' is upper-cased, goes through CsvImport and is wrapped as version 1.0, so it
                    ' always passes the version check. Anything else is parsed as JSON.
                    Select Case Path.GetExtension(filename).ToUpper
                        Case ".CSV"
                            Dim groupImport As New CsvImport(Of Group)
                            exportGroup = New ExportGroupFile("1.0", groupImport.Import(json))
                        Case Else
                            exportGroup = JsonConvert.DeserializeObject(Of ExportGroupFile)(json)
                    End Select


                    If exportGroup.Version = "1.0" Then


                        Dim groupAccounts As List(Of Account) = exportGroup.Groups.SelectMany(Function(x) x.Content.Select(Function(con) con.Account)).ToList
                        groupAccounts.AddRange(exportGroup.Groups.SelectMany(Function(x) x.Content.Select(Function(con) con.Account)).ToList)
                        ' Contents without an account are dropped here.
                        groupAccounts = groupAccounts.Where(Function(x) x IsNot Nothing).ToList
                        ' Keeps the first account seen for each Id, so two contents carrying
                        ' accounts with Id 5 yield one account to save.
                        Dim accounts As IEnumerable(Of Account) = groupAccounts.Select(Function(x) x.Id).Distinct.ToList.Select(Function(x) groupAccounts.FirstOrDefault(Function(y) y.Id = x)).ToList
                        ' Contents are grouped by the account Id read from the file, which is
                        ' captured before any save can touch the account.
                        Dim accountContents = exportGroup.Groups.SelectMany(Function(x) x.Content).Where(Function(con) con.Account IsNot Nothing).ToLookup(Function(con) con.Account.Id)
                        For Each exportAccount In accounts

                            Dim accountId As Long = exportAccount.Id
                            ' With update on, an account is added only when GetAccount finds none
                            ' under its Id; otherwise the stored one is overwritten.
                            If update Then
                                If DatabaseController.GetAccount(exportAccount.Id) Is Nothing Then
                                    DatabaseController.AddAccount(exportAccount)
                                Else
                                    DatabaseController.UpdateAccount(exportAccount)
                                End If
                            Else
                                DatabaseController.AddAccount(exportAccount)
                            End If
                            ' Every content that referred to this Id now shares the one account
                            ' object that was just saved, instead of its own deserialized copy.
                            accountContents(accountId).ToList.ForEach(Sub(y) y.Account = exportAccount)


                        Next

                        Dim templates = exportGroup.Groups.SelectMany(Function(x) x.Content.Where(Function(con) con.Template IsNot Nothing).Select(Function(con) con.Template.Id)).Distinct.ToList
                        Dim groupTemplates As List(Of PluginFrameWork.Ads.Template) = exportGroup.Groups.SelectMany(Function(x) x.Content.Where(Function(con) con.Template IsNot Nothing).Select(Function(con) con.Template)).ToList
                        ' One template object per distinct Id, taking the first one found among
                        ' the contents.
                        Dim exportTemplates As IEnumerable(Of PluginFrameWork.Ads.Template) = templates.Select(Function(x) groupTemplates.FirstOrDefault(Function(y) y.Id = x)).ToList
                        ' Each image entry is passed ByRef, so any value assigned to it during the
                        ' call is written back into the template's Images before the template is
                        ' saved below.
                        Dim combineImagePath = Sub(ByRef image As String) saveFolder.MoveTo(image)
                        Dim templateContents = exportGroup.Groups.SelectMany(Function(x) x.Content).Where(Function(con) con.Template IsNot Nothing).ToLookup(Function(con) con.Template.Id)
                        For Each exportTemplate In exportTemplates
                            For index = 0 To exportTemplate.Images.Count - 1
                                combineImagePath(exportTemplate.Images(index))
                            Next
                            ' The Id is captured before the insert, which may change it; the contents
                            ' are found under it.
                            Dim templateId As Long = exportTemplate.Id
                            If update Then
                                If DatabaseController.GetTemplate(exportTemplate.Id) Is Nothing Then
                                    AddTemplate(exportTemplate)
                                Else
                                    UpdateTemplate(exportTemplate)
                                End If
                            Else
                                AddTemplate(exportTemplate)
                            End If
                            ' Saving the template re-inserts its categories (TemplateItems) under new ids.
                            For Each con In templateContents(templateId)
                                con.Template = exportTemplate
                                ' Categories are matched by plugin: the content's old category
                                ' names its plugin, and GetCategory returns the saved template's
                                ' category for that plugin.
                                con.Category = exportTemplate.GetCategory(con.Category.Plugin)
                            Next
                        Next

                        ' Existing groups are fetched once, before the loop.
                        Dim databaseGroups = DatabaseController.GetGroups()
                        For Each group In exportGroup.Groups
                            ' Groups are matched by exact Name. A match is deleted and the
                            ' imported group is created afresh, not merged.
                            Dim databaseGroup = databaseGroups.FirstOrDefault(Function(x) x.Name = group.Name)
                            If databaseGroup IsNot Nothing Then
                                DatabaseController.DeleteGroup(databaseGroup)
                            End If
                            DatabaseController.CreateGroup(group)
                            For Each contents In group.Content
                                ' GroupId is taken from the group after CreateGroup, tying each
                                ' content to the newly created group.
                                contents.GroupId = group.Id
                                ' A content that fails to insert is skipped without notice, and
                                ' the rest of the group still goes in.
                                Try
                                    DatabaseController.AddContentToGroup(contents)
                                Catch ex As Exception

                                End Try
                            Next
                        Next

                    Else
                        MsgBox("Version not supported")
                    End If
                Catch ex As System.Exception
                    ' Any failure from parsing through the inserts lands here. This code does not
                    ' undo inserts made before the failure.
                    MsgBox("Corrupt file" & Environment.NewLine & ex.Message)

                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the file read-only while still letting other handles write or delete it, and returns
    ''' its whole text. StreamReader assumes UTF-8 unless a byte order mark says otherwise.
    ''' </summary>
    Private Shared Function ReadFromFile(ByVal filename As String) As String
        Dim strReadFile As String = ""
        Dim objfilestream As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
        Dim objstreamreader As New StreamReader(objfilestream)
        strReadFile = objstreamreader.ReadToEnd()
        Return (strReadFile)
    End Function

    ''' <summary>
    ''' Runs FixHtml on the template before inserting it. UpdateTemplate does the same before
    ''' overwriting, so both import paths store the template after that pass.
    ''' </summary>
    Private Sub AddTemplate(template As PluginFrameWork.Ads.Template)
        MarktplaatsImporter.FixHtml(template)
        DatabaseController.AddTemplate(template)
    End Sub

    Private Sub UpdateTemplate(template As PluginFrameWork.Ads.Template)
        MarktplaatsImporter.FixHtml(template)
        DatabaseController.UpdateTemplate(template)
    End Sub

    Private Sub gridViewContents_CustomFilterDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ConvertEditValueEventArgs) Handles gridViewContents.CustomFilterDisplayText


    End Sub

    Private Sub gridViewContents_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gridViewContents.CustomColumnDisplayText
        ' Only the colAd column is rewritten, and only for rows backed by a data-source index;
        ' other cells keep their default text.
        If e.Column.Name = "colAd" AndAlso
           e.ListSourceRowIndex >= 0 Then
            Dim content = gridViewContents.SelectedRowByHandle(Of GroupContents)(gridViewContents.GetRowHandle(e.ListSourceRowIndex))
            If Not IsNothing(content) AndAlso
               Not IsNothing(content.Category) Then
                Dim Category As PluginCategory = content.Category
                ' Builds Group > Header > Name, skipping empty parts. Group "Cars", an empty
                ' Header and Name "Ford" give "Cars > Ford"; if all three are empty the cell shows
                ' an empty string.
                Dim TitleList As New List(Of String)
                If Not String.IsNullOrEmpty(Category.Group) Then _
                    TitleList.Add(Category.Group)
                If Not String.IsNullOrEmpty(Category.Header) Then _
                    TitleList.Add(Category.Header)
                If Not String.IsNullOrEmpty(Category.Name) Then _
                    TitleList.Add(Category.Name)
                e.DisplayText = Join(TitleList.ToArray(), " > ")

            End If

        End If
    End Sub


    Private Sub gridContent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles gridContent.Click

    End Sub

    Private Sub gridViewContents_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gridViewContents.RowClick
        ' Two or more clicks open the template linked to the selected contents row on the
        ' Templates page. Rows without a template do nothing.
        If e.Clicks >= 2 Then
            Dim template As PluginFrameWork.Ads.Template = gridViewContents.SelectedRow(Of GroupContents).Template
            If template IsNot Nothing Then
                Mainform.SetVisiblePage(Mainform.Template1, False)

                ' The template is looked up by Id in the Templates page's bound list, and its
                ' position there is turned into a row handle for that page's grid.
                Dim t = Mainform.Template1.AllTemplatesBinded.Where(Function(x) x.Id = template.Id).First
                Dim index As Integer = Mainform.Template1.AllTemplatesBinded.IndexOf(t)
                ' Clearing the old selection first leaves the found template as the only selected
                ' and focused row.
                For Each s In Mainform.Template1.gridTemplatesView.GetSelectedRows
                    Mainform.Template1.gridTemplatesView.UnselectRow(s)
                Next
                Mainform.Template1.gridTemplatesView.SelectRow(Mainform.Template1.gridTemplatesView.GetRowHandle(index))
                Mainform.Template1.gridTemplatesView.FocusedRowHandle = Mainform.Template1.gridTemplatesView.GetRowHandle(index)
                Mainform.navBarControl.SelectedLink = Mainform.navItemTemplate.Links(0)

            End If
        End If
    End Sub

    Private Sub gridViewContents_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles gridViewContents.MouseDown
        ' Cleared on every press, so a drag can start only from a right-button press that landed
        ' on a valid row.
        downHitInfo = Nothing

        Dim hitInfo As GridHitInfo = gridViewContents.CalcHitInfo(New Point(e.X, e.Y))

        If e.Button = Windows.Forms.MouseButtons.Right Then
            If hitInfo.InRow AndAlso hitInfo.RowHandle <> GridControl.InvalidRowHandle Then
                downHitInfo = hitInfo
            End If
        End If
    End Sub


    Private Sub gridViewContents_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles gridViewContents.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If downHitInfo IsNot Nothing Then
                Dim dragSize As Size = System.Windows.Forms.SystemInformation.DragSize
                ' The drag box has the system DragSize and is centred on the press point. With a
                ' 4x4 size and a press at (100, 50), it covers x 98 to 101 and y 48 to 51, so
                ' moving to (102, 50) starts the drag.
                Dim dragRect = New Rectangle(New Point(downHitInfo.HitPoint.X - dragSize.Width \ 2,
                    downHitInfo.HitPoint.Y - dragSize.Height \ 2), dragSize)

                If Not dragRect.Contains(New Point(e.X, e.Y)) Then
                    ' The selected contents rows become the drag data. downHitInfo is cleared
                    ' afterwards, so one press starts at most one drag.
                    gridViewContents.GridControl.DoDragDrop(gridViewContents.SelectedRows(Of GroupContents)(), DragDropEffects.All)
                    downHitInfo = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub gridGroups_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles gridGroups.DragOver
        Dim targetGrid As GridControl = TryCast(sender, GridControl)

        ' e.X and e.Y are screen coordinates, so they are converted to the grid's client space
        ' before the hit test.
        Dim view As GridView = TryCast(targetGrid.MainView, GridView)
        Dim hitInfo As GridHitInfo = view.CalcHitInfo(targetGrid.PointToClient(New Point(e.X, e.Y)))

        'Prevent user-dropping to the original grid.
        If e.Data.GetDataPresent(GetType(List(Of GroupContents))) AndAlso Not gridViewGroups.GetSelectedRows().Contains(hitInfo.RowHandle) Then
            ' Move is offered only when a GroupContents list is dragged over a row not selected in
            ' the groups view. A point off any row gets a handle that is never selected, so it
            ' also gets Move.
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

End Class
End Namespace
