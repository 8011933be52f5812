' Handles the template editor's ribbon commands: save, cancel, rich-text formatting and clipboard
' actions on the description, help, and copying features between templates. Save commits the
' feature grid and copies the GUI into Templates through GuiToTemplate. It then strips features
' lacking a name or value and either adds the first template (new mode) or updates every template
' (edit mode), and finally cleans up groups and synchronizes them while the splash shows progress.
' _currentTemplate indexes Templates for the two feature sync commands and is reset to -1 after
' save or cancel. Two iterators yield the 24 image editors and 24 layout groups in the same
' numeric order.
Imports System.ComponentModel
Imports Engine.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports NLog
Imports DevExpress.XtraLayout
Imports PluginFrameWork.Ads
Imports Engine
Imports Core
Imports Newtonsoft.Json
Imports Engine.Database

Partial Public Class NewTemplate
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    Public Async Function ButtonClicked(button As Commands) As Task(Of Boolean) Implements IMainRibbonListener.ButtonClicked
        Select Case button
            Case Commands.Save
                ' PostEditor followed by UpdateCurrentRow commits a cell still being edited, so
                ' GuiToTemplate sees the last value typed into the feature grid.
                Me.GridViewFeatures.PostEditor()
                Me.GridViewFeatures.UpdateCurrentRow()
                Me._log.Reset()
                ' Must run before logging and saving, because Templates, not the controls, is what
                ' gets written.
                GuiToTemplate()
                Me._log.Info("GuiToTemplate")
                Mainform.ShowSplash(Nothing)
                If Not EditMode Then
                    Me._log.Info("Adding new template {0}", JsonConvert.SerializeObject(Me.Templates.First, Formatting.Indented))
                    Mainform.SetSplashText("Adding new template")
                    ' Entries with a null name are removed first, then those with a null value, so
                    ' neither kind reaches AddTemplate; in new mode only the first template is
                    ' saved.
                    Me.Templates.First.Features.RemoveAll(Function(x As PluginFeatureValue) x.Name Is Nothing)
                    Me.Templates.First.Features.RemoveAll(Function(x As PluginFeatureValue) x.Value Is Nothing)
                    DatabaseController.AddTemplate(Me.Templates.First)
                Else

                    ' In edit mode every template in Templates is updated, and the splash shows
                    ' each one's title in turn.
                    For Each temp In Me.Templates
                        Mainform.SetSplashText("Updating template " & temp.Title)
                        temp.Features.RemoveAll(Function(x As PluginFeatureValue) x.Name Is Nothing)
                        temp.Features.RemoveAll(Function(x As PluginFeatureValue) x.Value Is Nothing)
                        DatabaseController.UpdateTemplate(temp)
                    Next
                End If
                DatabaseController.DeleteEmptyGroups()
                ' Progress strings from the synchronization are forwarded to the splash text.
                Synchronize.SynchronizeGroupItems(Me.Templates, True, Sub(progress As String) Mainform.SetSplashText(progress), "")
                ' OnClose receives True after a save and False on cancel, so the host can tell the
                ' two apart.
                If Not Me.OnClose Is Nothing Then
                    Me.OnClose.Invoke(True)
                End If
                ' The feature sync commands index Templates with this value, so it has to be set
                ' again before they run.
                _currentTemplate = -1
                Mainform.CloseSplash()
            Case Commands.Cancel
                If Not Me.OnClose Is Nothing Then
                    Me.OnClose.Invoke(False)
                End If
                _currentTemplate = -1
            Case Commands.LayoutBold, Commands.LayoutItalic, Commands.LayoutUnderline
                Dim range As DocumentRange = Me.Description.Document.Selection
                Dim characterProperties As CharacterProperties = Me.Description.Document.BeginUpdateCharacters(range)
                If button = Commands.LayoutBold Then
                    ' Bold is Nothing when the selection mixes states; NullableBoolToBool turns it
                    ' into a Boolean before it is negated.
                    characterProperties.Bold = Not Me.NullableBoolToBool(characterProperties.Bold)
                ElseIf button = Commands.LayoutItalic Then
                    characterProperties.Italic = Not Me.NullableBoolToBool(characterProperties.Italic)
                ElseIf button = Commands.LayoutUnderline Then
                    Dim val As Nullable(Of Integer) = characterProperties.Underline
                    ' Only Single toggles to None; any other underline type, or a mixed selection
                    ' where val is Nothing and the comparison is not True, becomes Single.
                    If val = UnderlineType.Single Then
                        characterProperties.Underline = UnderlineType.None
                    Else
                        characterProperties.Underline = UnderlineType.Single
                    End If
                End If
                ' Closes the BeginUpdateCharacters call above and applies the changed properties
                ' to the selection.
                Me.Description.Document.EndUpdateCharacters(characterProperties)
            Case Commands.LayoutAlignLeft, Commands.LayoutAlignCenter, Commands.LayoutAlignRight

                Dim range As DocumentRange = Me.Description.Document.Selection
                Dim paragraphProperties As ParagraphProperties = Me.Description.Document.BeginUpdateParagraphs(range)

                Select Case button
                    Case Commands.LayoutAlignLeft
                        paragraphProperties.Alignment = ParagraphAlignment.Left
                    Case Commands.LayoutAlignCenter
                        paragraphProperties.Alignment = ParagraphAlignment.Center
                    Case Commands.LayoutAlignRight
                        paragraphProperties.Alignment = ParagraphAlignment.Right
                End Select

                Me.Description.Document.EndUpdateParagraphs(paragraphProperties)
            Case Commands.CutText
                Me.Description.Cut()
                ' After cut or copy the clipboard holds text, so the paste button is enabled.
                Mainform.ButtonState(Commands.PasteText, True)
            Case Commands.CopyText
                Me.Description.Copy()
                Mainform.ButtonState(Commands.PasteText, True)
            Case Commands.PasteText
                Me.Description.Paste()
                Mainform.ButtonState(Commands.PasteText, True)
            Case Commands.HelpPage
                LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.TemplateEdit)
            Case Commands.FeatureSyncAdd
                ' Adds copies of the shown template's features to each template with no feature of
                ' the same name, e.g. shown A,B and other B gives other A,B; the shown template
                ' gains nothing.
                Dim features As List(Of PluginFeatureValue) = Me.Templates(Me._currentTemplate).Features
                For Each temp In Me.Templates
                    For Each value In features
                        ' A new object per template keeps templates from sharing one feature
                        ' instance.
                        Dim f As New PluginFeatureValue With {.Id = value.Id, .Name = value.Name, .Value = value.Value, .Plugin = value.Plugin}
                        If Not temp.Features.Any(Function(x) x.Name = value.Name) Then
                            temp.Features.Add(f)
                        End If
                    Next

                Next
            Case Commands.FeatureSyncReplace
                Dim features As List(Of PluginFeatureValue) = Me.Templates(Me._currentTemplate).Features.ToList() ' a copy: the loop clears the shown template's own list too
                For Each temp In Me.Templates
                    ' Every template, the shown one included, ends with fresh copies of the shown
                    ' template's features and loses any others.
                    temp.Features.Clear()
                    For Each value In features
                        Dim f As New PluginFeatureValue With {.Id = value.Id, .Name = value.Name, .Value = value.Value, .Plugin = value.Plugin}

                        temp.Features.Add(f)
                    Next

                Next
        End Select
        ' Gives the Async function an Await; every command path returns True.
        Await Task.Delay(1)
        Return True
    End Function

    ''' <summary>
    ''' Yields Image1 to Image24 in numeric order, so position n matches lcg n from ImageGroups.
    ''' </summary>
    Private Iterator Function PictureBoxes() As IEnumerable(Of PictureEdit)

        Yield Me.Image1
        Yield Me.Image2
        Yield Me.Image3
        Yield Me.Image4
        Yield Me.Image5
        Yield Me.Image6
        Yield Me.Image7
        Yield Me.Image8
        Yield Me.Image9
        Yield Me.Image10
        Yield Me.Image11
        Yield Me.Image12
        Yield Me.Image13
        Yield Me.Image14
        Yield Me.Image15
        Yield Me.Image16
        Yield Me.Image17
        Yield Me.Image18
        Yield Me.Image19
        Yield Me.Image20
        Yield Me.Image21
        Yield Me.Image22
        Yield Me.Image23
        Yield Me.Image24

    End Function

    ''' <summary>
    ''' Yields lcg1 to lcg24 in the same order as PictureBoxes.
    ''' </summary>
    Private Iterator Function ImageGroups() As IEnumerable(Of LayoutControlGroup)

        Yield Me.lcg1
        Yield Me.lcg2
        Yield Me.lcg3
        Yield Me.lcg4
        Yield Me.lcg5
        Yield Me.lcg6
        Yield Me.lcg7
        Yield Me.lcg8
        Yield Me.lcg9
        Yield Me.lcg10
        Yield Me.lcg11
        Yield Me.lcg12
        Yield Me.lcg13
        Yield Me.lcg14
        Yield Me.lcg15
        Yield Me.lcg16
        Yield Me.lcg17
        Yield Me.lcg18
        Yield Me.lcg19
        Yield Me.lcg20
        Yield Me.lcg21
        Yield Me.lcg22
        Yield Me.lcg23
        Yield Me.lcg24

    End Function

End Class
