' Handles ribbon commands for the groups page by dispatching each command to the page's group and
' content actions, then refreshing button state. The ad report command loads the full data for the
' templates selected in the contents grid and shows a comment dialog. It then packs the templates
' into a temporary file while reporting progress in a status bar, and uploads that file with the
' comment. A small class pairs a version string with a list of groups.
Imports System.IO
Imports System.Threading
Imports Engine
Imports Engine.Database
Imports PluginFrameWork
Imports PluginFrameWork.Ads

Namespace Pages
Partial Public Class Groups
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    Public Async Function ButtonClicked(button As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        ' Commands are dispatched only when _ribbon(Me) returns True; otherwise only the Stop
        ' command is examined.
        If _ribbon(Me) Then
            Select Case button
                Case Commands.PlaceGroup
                    ' The nav bar stays disabled for the whole awaited placement and is enabled
                    ' again once that await completes.
                    My.Forms.Mainform.navBarControl.Enabled = False
                    Await PlayGroup().Log()
                    My.Forms.Mainform.navBarControl.Enabled = True

                Case Commands.DeleteGroup
                    Await DeleteGroup().Log()

                Case Commands.Stop

                Case Commands.Add
                    CreateNewGroup()

                Case Commands.Delete
                    DeleteGroups

                Case Commands.Copy

                Case Commands.Contents

                Case Commands.ContentAdd

                Case Commands.ContentDelete
                    ContentDelete()

                Case Commands.ContentRemoveAccount

                Case Commands.ContentCopy
                    ContentCopy()

                Case Commands.Edit
                    EditSelectedGroupContent()

                Case Commands.ExportGroup
                    ExportGroup()

                Case Commands.ImportGroup
                    ImportGroup()

                Case Commands.HelpPage
                    LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.Groups)
                Case Commands.ReportAd
                    Try
                        ' Holds the last rounded percentage written to the status bar, so the text
                        ' changes only when the whole-number value changes.
                        Dim vol As Double = 0
                        Dim templates As New List(Of PluginFrameWork.Ads.Template)
                        Dim selection = gridViewContents.SelectedRows(Of GroupContents)()
                        ' Only the templates of the rows selected in the contents grid are
                        ' reported, and a selection with no rows still goes through the dialog and
                        ' upload.
                        Dim selectedTemplates = selection.Select(Function(x) x.Template).ToList

                        For Each adTemplate In selectedTemplates
                            ' Each template is fetched again by Id, and its features and plugin
                            ' categories are attached before it is packed. Reassigning the loop
                            ' variable leaves selectedTemplates unchanged; the loaded objects are
                            ' collected in templates.
                            adTemplate = DatabaseController.GetTemplate(adTemplate.Id)
                            adTemplate.Features = DatabaseController.GetLinkedFeatures(adTemplate)
                            adTemplate.PluginCategories = DatabaseController.GetPluginCategoriesFromTemplate(adTemplate)
                            templates.Add(adTemplate)
                        Next

                        ' GetTempFileName creates an empty file on disk; it is deleted after the
                        ' upload call returns or fails, or when the comment dialog is closed.
                        Dim tempfile = Path.GetTempFileName

                        Try
                        Using status As New StatusBar
                            ' The comment dialog is shown modally before packing; its text box
                            ' content is sent along with the upload. Closing it without sending
                            ' reports nothing.
                            If My.Forms.AdReport.ShowDialog(My.Forms.Mainform) <> DialogResult.OK Then Exit Select
                            ' The pack is written into the temporary file, and passing
                            ' CancellationToken.None means it cannot be cancelled from here.
                            Await Engine.ObjectSerializer.PackAds(templates, tempfile, New Progress(Of AdImportExportCallback)(Sub(e)
                                                                                                                            ' For example, with 3 items, 1 of 3 gives 33.33,
                                                                                                                            ' shown as 33%, and 2 of 3 gives 66.67, shown as
                                                                                                                            ' 67%.
                                                                                                                            Dim percentage = e.Current / e.Total * 100
                                                                                                                            If vol <> Math.Round(percentage) Then
                                                                                                                                status.SetText(Math.Round(percentage) & "%")
                                                                                                                                vol = Math.Round(percentage)
                                                                                                                            End If
                                                                                                                        End Sub), CancellationToken.None)
                            ' The upload takes the packed file's path and the comment text entered
                            ' in the report dialog.
                            Engine.ObjectSerializer.UploadAdPack(tempfile, My.Forms.AdReport.TextBox1.Text)
                        End Using
                        Finally
                        File.Delete(tempfile)
                        End Try

                        ' Shown only after the upload returns; leaving through Exit Select skips
                        ' it.
                        MessageBox.Show("Bedankt. We gaan ermee aan de slag")
                    Catch ex As Exception
                        ' Any exception from loading, packing, uploading or deleting the file ends
                        ' up here and is shown as its message.
                        MessageBox.Show(ex.Message)
                    End Try

            End Select
            ' Runs after every dispatched command, including those with no action in the Select.
            CheckButtonStatus()
        Else
            If button = Commands.Stop Then
                If _currentAd IsNot Nothing Then
                End If
            End If
        End If
        ' True is returned whatever the command did.
        Return True
    End Function

End Class

<Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)>
Friend Class ExportGroupFile
    ''' <summary>
    ''' Holds a version string together with a list of groups; the constructor stores both arguments
    ''' as given.
    ''' </summary>
    Public Property Version As String
    Public Property Groups As List(Of PluginFrameWork.Ads.Group)
    Public Sub New(version As String, groups As List(Of PluginFrameWork.Ads.Group))
        Me.Version = version
        Me.Groups = groups
    End Sub
End Class

End Namespace
