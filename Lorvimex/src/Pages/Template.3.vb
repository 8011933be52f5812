' Partial code of the templates page, a user control that lists ad templates in a DevExpress grid
' and takes part in the main ribbon. Grid event handlers build the row number, plugin list and
' per-marketplace category columns from each template's PluginCategories, and colour used and
' selected rows. Templates are saved through DatabaseController and mirrored in the
' AllTemplatesBinded list, so both stay in step. Images come from the database by key, and
' description HTML is wrapped in a fixed styled page for preview. Unload must run before the page
' is dropped: it saves the selection and layout, then releases bindings and handlers.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Engine.Database
Imports PluginFrameWork.Ads
Imports System.IO
Imports DevExpress.XtraTab
Imports System.ComponentModel
Imports Lorvimex.Components
Imports System.Threading
Imports PluginFramework
Imports Core

Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    Public Sub Unload() Implements IMainRibbonListener.Unload
        ' Runs first so the selected row and layout are read while the grid is still bound; once
        ' DataSource is cleared below there is no selection left to save.
        KeepSelectionAndLayout()

        _displayedTemplate = Nothing
        Mainform.RemoveRibbonChild(Me)
        AllTemplatesBinded = Nothing

        _selectedTemplates = Nothing
        outDatedIds = Nothing

        gridTemplates.DataSource = Nothing
        repBareAdsGrid.DataSource = Nothing
        GridLog.DataSource = Nothing


        ' Detaches the MouseUp handler from every picture box and clears its Tag, so the boxes no
        ' longer hold the page or its data.
        For Each item As Control In PictureBoxes()
            item.Tag = Nothing
            RemoveHandler item.MouseUp, AddressOf PictureBox_MouseUp
        Next

        ' ParentFormClosing is the delegate field itself, so the same instance that was attached
        ' is the one removed.
        RemoveHandler Me.ParentForm.Closing, ParentFormClosing
    End Sub

    ''' <summary>
    ''' Keeps the selected template and the grid layout for the next load (Unload, and the window's Closing).
    ''' </summary>
    Private Sub KeepSelectionAndLayout()
        ' Only the first selected row is saved; when nothing is selected no setting is written and
        ' the previously stored id stays.
        Dim selectedTemplate = gridTemplatesView.SelectedRows(Of PluginFrameWork.Ads.Template).FirstOrDefault
        If selectedTemplate Is Nothing = False Then
            DatabaseController.SaveSetting("SelectedTemplateId", selectedTemplate.Id, False)
        End If

        LayoutManager.SaveGrid(gridTemplatesView, "templates.gridTemplatesView")
    End Sub


    Private Shared Function ReadFromFile(filename As String) As String
        ' FileShare.ReadWrite Or Delete lets the file be read while another process still has it
        ' open for writing or deleting.
        Dim fs = New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
        Dim sr As StreamReader = New StreamReader(fs)
        Return sr.ReadToEnd()
    End Function

    ''' <summary>
    ''' The template is written to the database first and then added to the bound list, so the grid
    ''' only shows rows that were stored.
    ''' </summary>
    Private Sub AddTemplate(template As PluginFrameWork.Ads.Template)
        DatabaseController.AddTemplate(template)
        AllTemplatesBinded.Add(template)
    End Sub

    Private Sub UpdateTemplate(template As PluginFrameWork.Ads.Template)
        ' The HTML is adjusted before the update, so both the database and the grid receive the
        ' adjusted template.
        MarktplaatsImporter.FixHtml(template)

        DatabaseController.UpdateTemplate(template)
        ' Expects a template with the same Id to be in the bound list; the entry at that index is
        ' replaced so the grid shows the new object.
        Dim item = AllTemplatesBinded.ToList().Find(Function(t) t.Id = template.Id)
        Dim index = AllTemplatesBinded.ToList.IndexOf(item)

        AllTemplatesBinded(index) = template
    End Sub

    ''' <summary>
    ''' Returns a Bitmap for an image key, or Nothing when the key is empty or loading fails in any
    ''' way.
    ''' </summary>
    Private Function LoadImage(templateImage As String)
        If templateImage <> "" Then
            'REMARK! A BITMAP CANNOT BE DISPOSED BECAUSE WE ARE LEAVING THESE BITMAP FOR THE BINDING TO THE CONTROL AND WHENEVER GC PROCESSES THIS IT'LL GET UGLY !! SO DISPOSING IS NOT NICE
            Try
                Using imgStream As New IO.MemoryStream(DatabaseController.GetImage(templateImage))
                    Using img = Image.FromStream(imgStream)
                        ' Image.FromStream needs its stream to stay open, so the image is copied
                        ' into a new Bitmap that no longer depends on the stream closed by the
                        ' Using blocks.
                        bmp = New Bitmap(img)


                    End Using
                End Using
                Return bmp
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            Return Nothing
        End If
    End Function


    Private Sub ShowPicture(md5Value As String, control As PictureEdit, token As CancellationToken)
        ' Cancellation is checked before and after the database load, so a cancelled request does
        ' not go on to the control.
        token.ThrowIfCancellationRequested()
        Dim img As Object
        img = LoadImage(md5Value)
        token.ThrowIfCancellationRequested()

        If Not (token.IsCancellationRequested) Then
            control.Invoke(Sub()
                           End Sub)
            token.ThrowIfCancellationRequested()
        End If

    End Sub

    ''' <summary>
    ''' Cleans the input with Engine.HtmlConverter and places it inside a fixed page that forces
    ''' 12px black Arial text on a near-white background.
    ''' </summary>
    Function CreateHtml(input) As String
        ' XComment is used as a multi-line string literal; Value returns its text unchanged.
        Dim htmlPre = New System.Xml.Linq.XComment("
            <!DOCTYPE html>
            <html>
                <head>
                <style>
                html *
                {
                   font-size: 12px !important;
                   color: #000 !important;
                   font-family: Arial !important;
                }
                body {
                  background-color: #FEFEFE;
                }
                </style>
                </head>
            <body>
              ").Value
        Dim htmlPost = New System.Xml.Linq.XComment("
            </body>
            </html>
              ").Value

        Dim htmlConverter = New Engine.HtmlConverter()
        ' UL and LI tags are listed to be kept, and P is given a P-to-P entry in ReplaceList.
        Dim tagsToKeep As New List(Of String)
        tagsToKeep.Add("UL")
        tagsToKeep.Add("LI")
        Dim replaceList As New List(Of Engine.Translate)
        replaceList.Add(New Engine.Translate("P", "P", False))

        htmlConverter.TagsToKeep = tagsToKeep
        htmlConverter.ReplaceList = replaceList
        htmlConverter.HtmlString = input
        htmlConverter.convert()
        Return $"{htmlPre}{htmlConverter.ConvertedHtml}{htmlPost}"
    End Function


    Private Sub gridTemplatesView_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles gridTemplatesView.CustomColumnDisplayText
        ' Only these category columns get the joined text; all other columns keep the grid's
        ' default display text.
        Dim categoryCol() = {"Sync", "Speurders", "Marktnet", "TweedehandsNet", "MarktplazaBe", "MarktplazaNl", "TweedehandsBe", "Admarkt"}
        Dim name = e.Column.FieldName
        If categoryCol.Contains(name) = True AndAlso e.Value Is Nothing = False Then
            ' The value is late bound, so Group, Header and Name are resolved at run time on the
            ' PluginCategory set by the unbound data handler.
            Dim categoryValue = e.Value
            If IsNothing(categoryValue) = False Then
                Dim output As New List(Of String)
                If String.IsNullOrEmpty(categoryValue.Group) = False Then
                    output.Add(categoryValue.Group)
                End If

                If String.IsNullOrEmpty(categoryValue.Header) = False Then
                    output.Add(categoryValue.Header)
                End If

                If String.IsNullOrEmpty(categoryValue.Name) = False Then
                    output.Add(categoryValue.Name)
                End If


                ' Empty parts are skipped; for example Group "Vehicles", empty Header and Name
                ' "Tyres" show as "Vehicles > Tyres".
                e.DisplayText = Join(output.ToArray, " > ")
            End If
        End If
    End Sub

    Private Sub gridTemplatesView_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles gridTemplatesView.CustomUnboundColumnData
        ' Row numbers are 1-based: the list source row at index 0 shows 1.
        If e.Column.FieldName.Equals("colRow") AndAlso e.IsGetData Then
            e.Value = e.ListSourceRowIndex + 1
        End If
        If e.Column.FieldName.Equals("colCat") AndAlso e.IsGetData Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            ' Each plugin name is listed once; a template with categories for plugins A, A and B
            ' shows "A / B", and with no categories the cell gets no value.
            Dim col = row.PluginCategories.Select(Function(x) x.Plugin).Distinct.ToList

            If col.Count > 0 Then
                e.Value = Join(col.ToArray, " / ")
            End If
        End If
        ' This column is matched by Name rather than FieldName, and the database is asked whether
        ' the template is in use.
        If e.Column.Name.Equals("colUsed") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            e.Value = DatabaseController.IsTemplateUsed(row)
        End If
        If e.Column.FieldName.Equals("Sync") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                ' For each marketplace column the first category of that plugin is copied into a
                ' new PluginCategory with only Name, Group and Header; without a match the cell
                ' stays empty.
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Marktplaats") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("Speurders") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Speurders.nl") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("Marktnet") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Marktnet") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("TweedehandsNet") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Tweedehands.net") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("MarktplazaBe") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Marktplaza.be") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("MarktplazaNl") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Marktplaza.nl") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("TweedehandsBe") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Tweedehands.be") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
        If e.Column.FieldName.Equals("Admarkt") Then
            Dim row = DirectCast(e.Row, PluginFrameWork.Ads.Template)
            If e.IsGetData Then
                Dim item = row.PluginCategories.FirstOrDefault(Function(x) x.Plugin.Equals("Admarkt") = True)
                If item Is Nothing = False Then
                    e.Value = New PluginCategory With {.Name = item.Name, .Group = item.Group, .Header = item.Header}
                End If
            End If
        End If
    End Sub


    Private Sub gridTemplatesView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gridTemplatesView.PopupMenuShowing
        ' The grid's context menu is shown only when the setting "customizablecontrols" is "1",
        ' which is also its default.
        e.Allow = DatabaseController.GetSetting("customizablecontrols", "1", False) = "1"
    End Sub

    Private Sub gridTemplates_Click(sender As Object, e As EventArgs) Handles gridTemplates.Click


    End Sub

    Private Sub PictureBox_MouseUp(sender As Object, e As MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Late bound: the sender is expected to expose an Image property; a left click on a
            ' box with an image opens it in a modal preview window.
            If sender.image Is Nothing = False Then
                Dim preview = New PicturePreview
                preview.PictureEdit1.Image = sender.Image
                preview.ShowDialog()
            End If

        End If
    End Sub

    Private Sub gridTemplatesView_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gridTemplatesView.RowCellStyle
        If e.RowHandle >= 0 AndAlso e.Column.FieldName = "Extra" Then
            Dim row = e.Column.View.GetRow(e.RowHandle)

            If IsNothing(row) = True Then
                Exit Sub
            End If
            ' The Tag of repBareAdsGrid carries the category list; when it is Nothing the cell
            ' keeps its normal colour.
            Dim cats = DirectCast(repBareAdsGrid.Tag, List(Of PluginCategory))
            ' The cell turns green only when the list holds a category of the Admarkt plugin and
            ' the row's SpecCategory is True.
            If cats Is Nothing = False AndAlso cats.Exists(Function(x) x.Plugin.Equals("Admarkt") AndAlso row.SpecCategory = True) = True Then
                e.Appearance.BackColor = Color.PaleGreen
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a missing value to False, so only an explicit True gives True.
    ''' </summary>
    Private Function NullableBoolToBool(value As Nullable(Of Boolean)) As Boolean
        If value.HasValue = False Then
            Return False
        End If
        Return Convert.ToBoolean(value)
    End Function

    Private Sub gridTemplatesView_RowStyle(sender As Object, e As RowStyleEventArgs) Handles gridTemplatesView.RowStyle
        If e.RowHandle <> -1 AndAlso gridTemplatesView.SelectedRowByHandle(Of PluginFrameWork.Ads.Template)(e.RowHandle) IsNot Nothing Then
            ' Used templates are pale green, or dark olive green when selected; unused templates
            ' are coloured only when selected, in dark gray.
            If CType(gridTemplatesView.GetRowCellValue(e.RowHandle, colUsed), Boolean) = True Then
                If gridTemplatesView.IsRowSelected(e.RowHandle) Then
                    e.Appearance.BackColor = Color.DarkOliveGreen
                Else
                    e.Appearance.BackColor = Color.PaleGreen
                End If

            Else
                If gridTemplatesView.IsRowSelected(e.RowHandle) Then
                    e.Appearance.BackColor = Color.DarkGray
                End If
            End If
        End If
    End Sub


    Private Sub gridTemplatesView_InvalidRowException(sender As Object, e As InvalidRowExceptionEventArgs) Handles gridTemplatesView.InvalidRowException
        ' NoAction stops the grid from showing its own error message for an invalid row.
        e.ExceptionMode = ExceptionMode.NoAction
    End Sub


    Private Sub gridTemplatesView_RowClick(sender As Object, e As RowClickEventArgs) Handles gridTemplatesView.RowClick
        ' A double click on a row runs the same Edit command as the ribbon.
        If e.Clicks = 2 Then
            ButtonClicked(Commands.Edit)
        End If
    End Sub

    ''' <summary>
    ''' Clears the displayed template and the GUI, then returns a new unsaved template with default
    ''' values; it is not added to the database or the bound list here.
    ''' </summary>
    Private Async Function CreateNewTemplate() As Task(Of PluginFrameWork.Ads.Template)
        Try
            If Not (_displayedTemplate Is Nothing) Then
                _displayedTemplate = Nothing
            End If
            Await CleanGui().Log()

            Dim newTemplate = New PluginFrameWork.Ads.Template()
            ' "Copy of " is added until the title is unique; if "X" and "Copy of X" exist, "X"
            ' becomes "Copy of Copy of X".
            While AllTemplatesBinded.ToList.Exists(Function(t) t.Title = newTemplate.Title)
                newTemplate.Title = "Copy of " & newTemplate.Title
            End While
            newTemplate.Price = 0
            newTemplate.Description = ""
            newTemplate.Condition = Condition.Used
            newTemplate.DeliveryOption = DeliveryOption.PickupOrShipping
            newTemplate.PriceOption = PriceOption.Bidding
            Return newTemplate

        Catch ex As Exception
            ' After an exception is logged, control falls through to the button refresh and the
            ' function ends without a template, so the caller gets Nothing.
            _log.Error(ex, ex.Message)
        End Try
        Await CheckButtonStatus().Log()
    End Function

End Class
End Namespace
