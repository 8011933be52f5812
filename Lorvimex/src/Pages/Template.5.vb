' Keeps the detail panel and the ribbon buttons in step with the row selection in the template
' grid. When exactly one template is selected, its URL, SKU, option combos, HTML preview and up to
' eight pictures are shown. The pictures load on a background task. Each new selection cancels and
' awaits the previous load before starting its own, so an older load cannot write into the boxes.
' Selection changes and focus gain both run the same display step and then the button refresh.
Imports System.IO
Imports DevExpress.Utils.Commands
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports PluginFrameWork.Ads
Imports PluginFrameWork.Scripting


Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Add, import, export and help stay enabled at all times. Every other command needs at least
    ''' one selected row. An empty grid or a selection that is not exactly one row clears the panel,
    ''' so selecting two rows enables Delete but blanks the details. Returns True on every path.
    ''' </summary>
    Private Async Function CheckButtonStatus() As Task(Of Boolean)
        Dim mustHaveOneValue = gridTemplatesView.SelectedRowsCount > 0
        _ribbon.ButtonState(Commands.Add, True)
        _ribbon.ButtonState(Commands.Delete, mustHaveOneValue)
        _ribbon.ButtonState(Commands.Copy, mustHaveOneValue)
        _ribbon.ButtonState(Commands.PlaceGroup, mustHaveOneValue)
        _ribbon.ButtonState(Commands.DeleteGroup, mustHaveOneValue)
        _ribbon.ButtonState(Commands.EditAd, mustHaveOneValue)
        _ribbon.ButtonState(Commands.SynchronizeGroupItemsDifferential, mustHaveOneValue)
        _ribbon.ButtonState(Commands.SynchronizeGroupItemsMirror, mustHaveOneValue)
        _ribbon.ButtonState(Commands.ShowGroupGenerate, mustHaveOneValue)
        _ribbon.ButtonState(Commands.ImportTemplate, True)
        _ribbon.ButtonState(Commands.ExportTemplate, True)
        _ribbon.ButtonState(Commands.HelpPage, True)

        If gridTemplatesView.DataRowCount <= 0 Or Not gridTemplatesView.SelectedRowsCount = 1 Then
            Await CleanGui().Log
            Return True
        End If

        Return True
    End Function


    Private Async Function ShowSelectedTemplate() As Task
        ' The displayed template and all boxes are reset before the selection is checked, so a
        ' multiple or empty selection leaves nothing shown.
        _displayedTemplate = Nothing

        ' Clearing all eight boxes first means a template with three pictures leaves boxes four to
        ' eight empty.
        For Each source As PictureEdit In PictureBoxes()
            source.Image = Nothing
            source.Tag = Nothing
        Next

        Dim selected = gridTemplatesView.SelectedRow(Of PluginFrameWork.Ads.Template)()
        If gridTemplatesView.SelectedRowsCount > 1 Then
            ' Mehrere Stellenanzeigen ausgewählt
            _displayedTemplate = Nothing
            Await CleanGui().Log
            Exit Function
        ElseIf IsNothing(selected) Then
            ' Keine Stellenanzeige ausgewählt
            Await CleanGui().Log
            Exit Function
        End If

        ' Cancelling the old token signals the running loader: its ThrowIfCancellationRequested
        ' calls stop the loop and its pending Invoke lambdas skip their assignments.
        If _picturesCancellationToken IsNot Nothing Then _picturesCancellationToken.Cancel()
        _picturesCancellationToken = New Threading.CancellationTokenSource()
        Dim cancel = _picturesCancellationToken.Token

        If Not _picLoader Is Nothing Then
            Try
                ' Waiting for the old loader to finish keeps two loaders from filling the same
                ' boxes at once. The cancellation exception it raises is expected and swallowed.
                Await _picLoader.Log
            Catch ex As OperationCanceledException
                'Bilder liefern werden abgebrochen
            End Try
        End If


        'Werte im GUI anzeigen
        txtUrl.Text = selected.Url
        txtSKU.Text = selected.SKU
        cmbCondition.SelectedIndex = selected.Condition
        cmbDelivery.SelectedIndex = selected.DeliveryOption
        cmbPrice.SelectedIndex = selected.PriceOption

        'Vorschau
        PreviewBrowser.DocumentText = CreateHtml(selected.Description)

        'Bilder holen
        _picLoader = Task.Run(Sub()
                                  ' The picture at index n goes into the nth box, following the
                                  ' order that PictureBoxes yields.
                                  For index = 0 To selected.Pictures.Count - 1

                                      Dim selectedItem = selected.Pictures(index)
                                      Dim box As PictureEdit = PictureBoxes(index)

                                      ' Checks between each slow step let a newer selection stop
                                      ' this loop quickly.
                                      cancel.ThrowIfCancellationRequested()

                                      ' A file path wins over a URL, and a URL wins over an
                                      ' in-memory image. A URL only sets the Tag, so its box shows
                                      ' no image.
                                      If Not IsNothing(selectedItem.Filepath) Then
                                          ' The loop runs on a pool thread, so Invoke moves the
                                          ' work to the control's thread. The cancel check inside
                                          ' the lambda catches a cancellation that arrives while
                                          ' the call is queued.
                                          box.Invoke(New Action(Sub() If Not cancel.IsCancellationRequested Then box.Tag = selectedItem.Filepath))
                                          cancel.ThrowIfCancellationRequested()
                                          Dim image = Lorvimex.Global.GetImage(selectedItem.Filepath)
                                          cancel.ThrowIfCancellationRequested()
                                          box.Invoke(New Action(Sub() If Not cancel.IsCancellationRequested Then box.Image = image))

                                      ElseIf Not IsNothing(selectedItem.Url) Then
                                          box.Invoke(New Action(Sub() If Not cancel.IsCancellationRequested Then box.Tag = selectedItem.Url))
                                          cancel.ThrowIfCancellationRequested()
                                      ElseIf Not IsNothing(selectedItem.Image) Then

                                          ' The in-memory image is written to a temp file in its
                                          ' own RawFormat, so the Tag holds a file path like in
                                          ' the file-path case.
                                          Dim temp = Path.GetTempFileName()
                                          Using fs As New FileStream(temp, FileMode.OpenOrCreate)
                                              selectedItem.Image.Save(fs, selectedItem.Image.RawFormat)
                                          End Using

                                          box.Invoke(New Action(Sub() If Not cancel.IsCancellationRequested Then box.Tag = temp))
                                          cancel.ThrowIfCancellationRequested()
                                          box.Invoke(New Action(Sub() If Not cancel.IsCancellationRequested Then box.Image = selectedItem.Image))
                                      End If

                                  Next
                              End Sub, cancel)
    End Function

    ''' <summary>
    ''' The fixed order one to eight defines the box index that the loader uses.
    ''' </summary>
    Private Iterator Function PictureBoxes() As IEnumerable(Of PictureEdit)
        Yield PictureBox1
        Yield PictureBox2
        Yield PictureBox3
        Yield PictureBox4
        Yield PictureBox5
        Yield PictureBox6
        Yield PictureBox7
        Yield PictureBox8
    End Function

    ''' <summary>
    ''' The details are shown before the buttons are refreshed, and the button step may clear the
    ''' panel again if the selection is not a single row.
    ''' </summary>
    Private Async Sub gridTemplatesView_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles gridTemplatesView.SelectionChanged
        Await ShowSelectedTemplate()
        Await CheckButtonStatus()
    End Sub

    ''' <summary>
    ''' Runs on focus gain and does nothing while loading. It reads the selection again and
    ''' redisplays the first selected template.
    ''' </summary>
    Private Async Function UpdateTemplate() As Task(Of Boolean) Handles Me.GotFocus
        If isLoading Then Return False

        _selectedTemplates = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template)()

        If _selectedTemplates Is Nothing Then Return False

        If Not _selectedTemplates.Count = 0 Then
            ' Lokal Wert setzen
            Dim selectedTemplate As PluginFrameWork.Ads.Template = _selectedTemplates.First.Clone()

            'Etwas geändert?
            If Not _displayedTemplate Is Nothing Then
                _displayedTemplate.EqualsContent(selectedTemplate)
            End If

            ' Aktuelle Anzeige neu einrichten
            Await ShowSelectedTemplate().Log
        End If

        ' The buttons are refreshed even when no rows are selected, which disables the
        ' selection-dependent commands.
        Await CheckButtonStatus().Log

        Return True
    End Function

End Class
End Namespace
