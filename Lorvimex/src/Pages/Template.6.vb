' Handles the Template page's ribbon commands: template add, edit, delete, copy and import, group
' synchronisation, ad placement and deletion through a temporary group, ad reports and ad pack
' import and export. Add and Edit hand templates, an edit flag and a close callback to
' Mainform.NewTemplate1 before making that page visible. PlaceGroup and DeleteGroup first
' synchronise the selected templates into a group named "auto_generated_lorvimex_group", then read
' it back by name and pass its content to the placing or deleting code. Long work runs between
' Mainform.ShowSplash and Mainform.CloseSplash. Mainform.CancelToken is shared with
' Runner.CancelToken.
Imports System.Data.SQLite
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports System.Web
Imports Engine
Imports Lorvimex.Pages
Imports Lorvimex.Pages.Groups

Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Runs the ribbon command only when _ribbon(Me) passes. Every path returns True except
    ''' PlaceGroup, which returns the placing result, and a caught SQLite error, which returns False.
    ''' </summary>
    Public Async Function ButtonClicked(button As Commands) As Threading.Tasks.Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        ' Only SQLiteException is caught at this level, so any other exception leaves the method
        ' through the returned task.
        Try
            ' When this check fails, no command runs and the method still falls through to return
            ' True.
            If _ribbon(Me) Then
                Select Case button
                    Case = Commands.Add

                        Mainform.NewTemplate1.EditMode = False

                        ' The editor receives a list holding exactly one template, the one built
                        ' by CreateNewTemplate.
                        Mainform.NewTemplate1.Templates = New List(Of PluginFrameWork.Ads.Template)({Await CreateNewTemplate()}) ' add a new template

                        Mainform.NewTemplate1.OnClose = AddressOf CloseNewTemplate ' so the grid will be filled
                        Mainform.SetVisiblePage(Mainform.NewTemplate1, False) ' prepare to show

                    Case = Commands.Delete
                        DeleteSelectedTemplates()

                    Case = Commands.Copy
                        DuplicateSelectedTemplate()

                    ' Differential and Mirror differ only in the second argument, True here and
                    ' False for Mirror. SetSplashText is passed so that synchronisation progress
                    ' appears in the splash.
                    Case = Commands.SynchronizeGroupItemsDifferential
                        Mainform.ShowSplash(Nothing)
                        Core.Synchronize.SynchronizeGroupItems(gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)(), True, AddressOf My.Forms.Mainform.SetSplashText, "")
                        Mainform.CloseSplash()

                    Case = Commands.SynchronizeGroupItemsMirror
                        Mainform.ShowSplash(Nothing)
                        Core.Synchronize.SynchronizeGroupItems(gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)(), False, AddressOf My.Forms.Mainform.SetSplashText, "")
                        Mainform.CloseSplash()

                    Case = Commands.ImportTemplate
                        Dim fd = New OpenFileDialog
                        fd.Filter = "Lorvimex template file|*.lorvimexTemplate;*.csv"
                        If fd.ShowDialog(Me) Then
                            Dim filePath = fd.FileName
                            ' An empty file name skips the import, but the grid is still reloaded
                            ' below.
                            If Not String.IsNullOrEmpty(filePath) Then
                                Dim overwriteExisting As Boolean
                                ' Yes lets templates whose Id already exists be updated in place.
                                ' No adds every imported template as new.
                                If MsgBox(String.Format(My.Resources.UpdateTemplatesQuestion, My.Resources.Yes, Environment.NewLine, My.Resources.No), vbQuestion + vbYesNo, My.Resources.Template_Update_Question) = MsgBoxResult.Yes Then
                                    overwriteExisting = True
                                Else
                                    overwriteExisting = False
                                End If

                                ' The images location is the chosen file path with "-images"
                                ' appended, so "ads.csv" gives "ads.csv-images".
                                Dim overwriteImages = filePath & "-images" ' zelfde locatie

                                ' The variable holds the raw file text, which is CSV for a .csv
                                ' file and JSON for any other extension.
                                Dim templatesJson = ReadFromFile(filePath)
                                Try
                                    ' Upper-casing lets ".csv" and ".Csv" both match ".CSV".
                                    Dim extension = System.IO.Path.GetExtension(filePath).ToUpper()
                                    Dim templates As ExportTemplateFile

                                    If extension = ".CSV" Then
                                        ' CSV rows carry no version, so they are wrapped with
                                        ' version "1.0" to pass the version check below.
                                        templates = New ExportTemplateFile("1.0", New CsvImport(Of PluginFrameWork.Ads.Template)().Import(templatesJson))
                                    Else
                                        templates = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ExportTemplateFile)(templatesJson)
                                    End If
                                    ' Any other version shows a message and imports nothing, and
                                    ' the splash is never opened.
                                    If templates.Version = "1.0" Then
                                        Dim importedTemplates = templates.Templates

                                        ' Each image entry of every imported template is passed to
                                        ' MoveTo on the images path before that template is
                                        ' stored.
                                        Dim movetoImage = Sub(ByRef image) overwriteImages.MoveTo(image)

                                        Mainform.ShowSplash(Nothing)
                                        ' The counter is 1-based, so three templates show "1 of
                                        ' 3", "2 of 3", "3 of 3".
                                        Dim i = 1
                                        For Each temp In importedTemplates
                                            Mainform.SetSplashText(String.Format("Importing template: {0} of {1}", i, importedTemplates.Count))
                                            i += 1
                                            For index = 0 To temp.Images.Count - 1
                                                movetoImage(temp.Images(index))
                                            Next
                                            If overwriteExisting Then
                                                ' GetTemplate returning Nothing means the Id is new,
                                                ' so the template is added. Otherwise the stored one
                                                ' is updated.
                                                If Engine.Database.DatabaseController.GetTemplate(temp.Id) Is Nothing Then
                                                    AddTemplate(temp)
                                                Else
                                                    UpdateTemplate(temp)
                                                End If
                                            Else
                                                AddTemplate(temp)
                                            End If
                                        Next
                                        Mainform.CloseSplash()
                                    Else
                                        MsgBox("Version not supported")
                                    End If
                                Catch ex As Exception
                                    ' This catch also takes SQLite errors from parsing or storing,
                                    ' so they never reach the outer handler. It closes the splash,
                                    ' shows the message and asks the database controller to roll
                                    ' back.
                                    Mainform.CloseSplash()
                                    MsgBox("Corrupt file" & Environment.NewLine & ex.Message)
                                    Engine.Database.DatabaseController.Rollback()
                                End Try
                            End If
                            ' The grid is reloaded after every import attempt, whether it
                            ' succeeded, failed or was skipped.
                            LoadGrid()
                        End If
                    Case = Commands.Edit
                        ' Edit passes every selected row, not just one. It hides the home, tasks,
                        ' help and support ribbon pages while the editor is open.
                        Mainform.NewTemplate1.Templates = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)()
                        Mainform.NewTemplate1.EditMode = True
                        Mainform.homeRibbonPage.Visible = False
                        Mainform.tasksRibbonPage.Visible = False
                        Mainform.helpRibbonPage.Visible = False
                        Mainform.SupportRibbonPage.Visible = False
                        Mainform.NewTemplate1.OnClose = AddressOf CloseTemplateEdit ' so the grid will be filled
                        Mainform.SetVisiblePage(Mainform.NewTemplate1, False) ' prepare to show

                    Case = Commands.PlaceGroup
                        Mainform.DebugMode = True
                        ' The ad log is cleared so it only holds entries from this placement.
                        _adLog.Clear()
                        Mainform.JustShow = True
                        Mainform.SetVisiblePage(Mainform.BrowserTabStrip, True)

                        ' A fresh token source replaces the shared one, and Runner gets its token
                        ' so that cancelling Mainform.CancelToken reaches Runner.
                        Mainform.CancelToken = New CancellationTokenSource
                        Runner.CancelToken = Mainform.CancelToken.Token

                        ' The selection is synchronised in the same mode as the Mirror command,
                        ' but into the temporary group. That group is then found by its name.
                        Core.Synchronize.SynchronizeGroupItems(gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)(), False, Nothing, "auto_generated_lorvimex_group")
                        Dim group = Engine.Database.DatabaseController.GetGroups.FirstOrDefault(Function(c) c.Name = "auto_generated_lorvimex_group")
                        Dim content = Engine.Database.DatabaseController.GetGroupContent(group, True)

                        ' Progress(Of T) captures the current synchronisation context when it is
                        ' built, so contentResultCallback runs on the UI thread.
                        Dim progress = New Progress(Of ContentResult)(AddressOf contentResultCallback)

                        If Not Mainform.DebugMode Then
                            Mainform.SetVisiblePage(Me, True)

                            Mainform.ShowSplash(FindForm())
                            Mainform.SetSplashText("Advertenties aan het plaatsen")
                        End If

                        ' Placement starts only after a fixed 10000 ms wait.
                        Await Task.Delay(10000)
                        Dim result = Await Groups.PlaceGroup(content, progress)

                        If Not Mainform.DebugMode Then
                            Mainform.CloseSplash()
                        End If
                        ' After placement the nav bar is re-enabled, this page is shown again and
                        ' JustShow is reset.
                        Mainform.navBarControl.Enabled = True
                        Mainform.SetVisiblePage(Me, True)
                        Mainform.JustShow = False
                        Return result
                    Case Commands.DeleteGroup
                        ' This inner catch turns any failure, SQLite errors included, into a
                        ' message box, so DeleteGroup still returns True.
                        Try
                            Mainform.SetVisiblePage(Mainform.BrowserTabStrip, True)
                            Mainform.CancelToken = New CancellationTokenSource
                            Runner.CancelToken = Mainform.CancelToken.Token

                            Core.Synchronize.SynchronizeGroupItems(gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)(), False, Nothing, "auto_generated_lorvimex_group")
                            Dim group = Engine.Database.DatabaseController.GetGroups.FirstOrDefault(Function(c) c.Name = "auto_generated_lorvimex_group")
                            ' The group's Content is filled from the database before being handed
                            ' to DeleteContent.
                            group.Content = Engine.Database.DatabaseController.GetGroupContent(group, True)
                            Dim content = group.Content

                            Runner.CancelToken = Mainform.CancelToken.Token
                            Dim browser As PluginFrameWork.IWebView = Mainform.Browser2
                            Mainform.SetVisiblePage(Mainform.BrowserTabStrip, False)
                            Dim progress = New Progress(Of ContentResult)(AddressOf contentResultCallback)
                            ' The browser list holds only Mainform.Browser2. The first progress
                            ' object lets the runner report a replacement browser to
                            ' Groups.ReplaceBrowser.
                            Dim result = Await Runner.DeleteContent(New Progress(Of PluginFrameWork.IWebView)(AddressOf Groups.ReplaceBrowser), content, {browser}.ToList, progress, Mainform.CancelToken.Token)
                            Mainform.SetVisiblePage(Me, False)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        Finally
                            ' The temporary group is deleted whether or not the deletion
                            ' succeeded. Every group with this name is deleted, and nothing is
                            ' deleted if no group has this name.
                            For Each g In Engine.Database.DatabaseController.GetGroups.Where(Function(c) c.Name = "auto_generated_lorvimex_group").ToList()
                                Engine.Database.DatabaseController.DeleteGroup(g)
                            Next

                            Mainform.navBarControl.Enabled = True
                            Mainform.SetVisiblePage(Me, False)
                        End Try

                    Case = Commands.AutoLinkBareAds
                        ' The status bar is created before the Try so the Finally can dispose it
                        ' even if the loop throws.
                        Dim s = New StatusBar
                        Try
                            Dim selectedTemplates = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)()
                            Dim i = 1
                            For Each item In selectedTemplates
                                ' The counter is 1-based, e.g. "Auto linking ad 1 out of 2" for
                                ' the first of two selected ads.
                                s.SetText(String.Format("Auto linking ad {0} out of {1}", i, selectedTemplates.Count))
                                i += 1
                            Next
                        Finally
                            If s IsNot Nothing Then s.Dispose()
                        End Try
                    Case = Commands.HelpPage
                        LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.Ads)
                    Case = Commands.ReportAd
                        Dim tempPath As String = Nothing
                        Try

                        Dim adLabels As Double
                        ' The selection is kept in a field rather than a local variable.
                        Me._selectedTemplates = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)()
                        ' GetTempFileName already creates the file, so even a cancelled dialog
                        ' leaves one for the Finally to delete.
                        tempPath = Path.GetTempFileName()
                        adLabels = 0
                        ' The report dialog is shown first because its TextBox1 text is sent with
                        ' the uploaded pack. Closing it without sending reports nothing.
                        If AdReport.ShowDialog(Mainform) <> DialogResult.OK Then Exit Select
                        Mainform.ShowSplash(Nothing)
                        ' The selected ads are packed into the temp file with no cancellation. The
                        ' counter only counts progress reports.
                        Await ObjectSerializer.PackAds(Me._selectedTemplates, tempPath, New Progress(Of AdImportExportCallback)(New Action(Of Engine.AdImportExportCallback)(Sub(callback) adLabels += 1)), Threading.CancellationToken.None)
                        ' The pack is uploaded together with the text typed into the report
                        ' dialog.
                        Engine.ObjectSerializer.UploadAdPack(tempPath, AdReport.TextBox1.Text)
                        Mainform.CloseSplash()

                        ' The Finally deletes the file again, which is harmless because
                        ' File.Delete does not throw when the file is already gone.
                        File.Delete(tempPath)

                        MessageBox.Show("Bedankt. We gaan ermee aan de slag")
                        Catch ex As Exception
                            ' A failed pack or upload closes the splash and shows the error. The
                            ' temp file is still removed by the Finally.
                            Mainform.CloseSplash()
                            MsgBox(ex.Message)
                        Finally
                            If tempPath IsNot Nothing Then File.Delete(tempPath)
                        End Try
                    Case = Commands.AdPackImport

                        Dim fd = New OpenFileDialog
                        fd.Filter = "adpack files|*.adpack"

                        ' The dialog result is not checked. A cancelled dialog leaves FileName
                        ' empty, so the import is skipped.
                        fd.ShowDialog(Me)
                        If Not String.IsNullOrEmpty(fd.FileName) Then
                            Dim adLabels As Double
                            adLabels = 0
                            Mainform.ShowSplash(Nothing)
                            Await ObjectSerializer.ImportPack(fd.FileName, New Progress(Of AdImportExportCallback)(New Action(Of Engine.AdImportExportCallback)(Sub(callback) adLabels += 1)), Threading.CancellationToken.None)
                            Mainform.CloseSplash()
                        End If
                        ' The grid is reloaded whether or not a pack was imported.
                        LoadGrid()


                    Case = Commands.AdPackExport
                        Dim fd = New SaveFileDialog
                        fd.Filter = "adpack files|*.adpack"

                        fd.ShowDialog(Me)
                        ' Export only writes the file, so the grid is not reloaded afterwards.
                        If Not String.IsNullOrEmpty(fd.FileName) Then
                            Dim adLabels As Double
                            Dim selectedTemplates = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)()
                            adLabels = 0
                            Mainform.ShowSplash(Nothing)
                            Await ObjectSerializer.PackAds(selectedTemplates, fd.FileName, New Progress(Of AdImportExportCallback)(New Action(Of Engine.AdImportExportCallback)(Sub(callback) adLabels += 1)), Threading.CancellationToken.None)
                            Mainform.CloseSplash()
                        End If


                End Select
            End If
        Catch ex As SQLiteException
            ' A constraint violation is shown here as a likely duplicate ad, any other error with its
            ' message, and the command reports failure.
            If ex.ErrorCode = SQLiteErrorCode.Constraint Then
                ' Only the constraint case gets its own text and title. Every other SQLite error
                ' shows its message.
                MsgBox("Advertentie niet uniek?", , "Constraint error")
            Else
                MsgBox(ex.Message)
            End If
            Return False
        End Try
        ' Reached by every command except PlaceGroup, unless a SQLiteException was caught.
        Return Await Task.FromResult(True).Log()
    End Function

End Class
End Namespace
