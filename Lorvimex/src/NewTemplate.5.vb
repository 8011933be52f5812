' Holds the image, navigation, description-editing and feature-grid handlers of the template
' editor control. Picture editors load from and save to the database controller as JPEG bytes, and
' large images are shrunk when assigned. Preview and clear buttons find their picture by position,
' so PictureBoxes, PreviewBoxes and ClearBoxes must stay in the same order. Every navigation
' handler writes the GUI into the templates with GuiToTemplate, changes _currentTemplate, then
' redraws with TemplateToGui, so unsaved edits are kept when moving.
Imports System.IO
Imports Common
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout.Utils
Imports HtmlAgilityPack
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports Engine

Imports DevExpress.Images
Imports Engine.Database
Imports Engine.LiteDb
Imports Core.NavigationAsync

Partial Public Class NewTemplate
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Returns a Bitmap built from the stored bytes named by templateImage, or Nothing for an empty
    ''' name or any failure while fetching or decoding. The image is copied into a new Bitmap
    ''' because an image from Image.FromStream needs its stream kept open, and the copy lets both
    ''' the stream and the decoded image be disposed here.
    ''' </summary>
    Private Function LoadImage(templateImage As String) As Object
        Dim imgReturn As Object
        If templateImage <> "" Then
            Try
                Dim bmp As Bitmap
                Using ms As New MemoryStream(Database.DatabaseController.GetImage(templateImage))
                    Using img As Image = Image.FromStream(ms)
                        bmp = New Bitmap(img)
                    End Using
                End Using

                imgReturn = bmp

            Catch ex As Exception
                imgReturn = Nothing
            End Try
        Else
            imgReturn = Nothing
        End If
        Return imgReturn
    End Function


    ''' <summary>
    ''' Re-encodes the editor's image as JPEG on every save and returns the name the database
    ''' controller gives back, or Nothing when the editor holds no image.
    ''' </summary>
    Private Function SaveImage(control As PictureEdit) As String
        Dim imgFileName As String
        Using ms As New MemoryStream()
            If control.Image IsNot Nothing Then
                control.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)

                imgFileName = Database.DatabaseController.SaveImage(ms.ToArray())
            Else
                imgFileName = Nothing
            End If
        End Using

        Return imgFileName
    End Function


    Private Sub Images_Click(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ' This is a late-bound call on the clicked editor's own LoadImage, resolved at run
            ' time, not this class's LoadImage function.
            sender.LoadImage()
        End If
    End Sub

    Private Sub Preview_Click(sender As Object, e As EventArgs)
        ' The clicked button's index in PreviewBoxes picks the picture at the same index; a button
        ' not in the list gives -1 and the indexing throws.
        Dim i = PreviewBoxes().ToList.IndexOf(DirectCast(sender, SimpleButton))
        Dim pb = PictureBoxes.ToList()(i)
        Dim view As New PicturePreview()
        view.PictureEdit1.Image = pb.Image
        view.ShowDialog()
    End Sub

    Private Sub Clear_Click(sender As Object, e As EventArgs)
        Dim i = ClearBoxes.ToList().IndexOf(DirectCast(sender, SimpleButton))
        PictureBoxes.ToList()(i).Image = Nothing
    End Sub

    Private Sub Description_EmptyDocumentCreated(sender As Object, e As EventArgs) Handles Description.EmptyDocumentCreated
        ' Runs whenever the editor creates an empty document, so each fresh document starts with
        ' this paragraph spacing.
        Description.Document.DefaultParagraphProperties.SpacingAfter = 50
    End Sub

    Private Sub BtnReplace_Click(sender As Object, e As EventArgs) Handles BtnReplace.Click
        Dim replaceVal As String = "Telvovex"
        Dim withVal As String = "Niet mijn naam"

        Dim replaceDialog As New TemplateReplaceDescriptionText
        If replaceDialog.ShowDialog() = DialogResult.OK Then
            replaceVal = replaceDialog.OldValue
            withVal = replaceDialog.NewValue

            ' An empty search text leaves every template untouched; an empty replacement is
            ' allowed and deletes the matches.
            If String.IsNullOrEmpty(replaceVal) Then Return

            'replace ops description
            Dim dxRichtext As New RichEditControl
            ' One hidden rich-edit control is reused to convert each description: its HTML is
            ' loaded, ReplaceAll runs on the document, and the HTML is read back out.
            For Each tmp As Template In Templates
                Dim origDesciption As String = tmp.Description
                Dim newDescription As String = ""
                dxRichtext.HtmlText = tmp.Description
                Try
                    dxRichtext.Document.ReplaceAll(replaceVal, withVal, SearchOptions.None)
                Catch ex As Exception
                    ' The error carries the template title and both values. It leaves the handler,
                    ' so templates earlier in the loop keep their replaced text.
                    Throw New Exception("Replace with Devexpress in " & tmp.Title & " :oldval=" & replaceVal & " :newval=" & withVal, ex)
                End Try
                newDescription = dxRichtext.HtmlText

                ' Templates with no description are skipped, and only descriptions whose HTML
                ' changed are written back.
                If Not origDesciption Is Nothing AndAlso Not origDesciption.Equals(newDescription) Then
                    tmp.Description = newDescription
                    ' The visible editor is updated only when it shows this template rather
                    ' than another one or the multiple-rows placeholder.
                    If Not Description.Text = My.Resources.MultipleRows AndAlso tmp Is Templates(Math.Max(_currentTemplate, 0)) Then
                        Description.HtmlText = newDescription
                    End If
                End If
            Next
        End If


    End Sub
    Private Sub AddFeature_Click(sender As Object, e As EventArgs) Handles AddFeature.Click

        GridViewFeatures.AddNewRow()
        Try
            ' Tags the new row with the plugin name, then refreshes that cell so the grid shows
            ' it; any exception is swallowed, so the row can stay untagged.
            GridViewFeatures.SelectedRow(Of PluginFeatureValue).Plugin = FeaturePlugin.Text
            ' With no selected row FirstOrDefault yields 0.
            Dim rowHandle As Integer = GridViewFeatures.GetSelectedRows().FirstOrDefault
            GridViewFeatures.RefreshRowCell(rowHandle, Me.colPlugin)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DeleteFeature_Click(sender As Object, e As EventArgs) Handles DeleteFeature.Click

        Try
            ' With no selected row FirstOrDefault yields 0, so the row with handle 0 is deleted.
            Dim selectedRowIndex = GridViewFeatures.GetSelectedRows().FirstOrDefault
            GridViewFeatures.DeleteRow(selectedRowIndex)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the dropdown of the cell editor just opened. The template is the current one when
    ''' there are several, otherwise the first. The feature name, category and provider are read
    ''' from columns 0, 1 and 2 by position, so the column order must not change.
    ''' </summary>
    Private Sub GridViewFeatures_ShownEditor(ByVal sender As Object, ByVal e As EventArgs) Handles GridViewFeatures.ShownEditor

        Dim currentTemplateIndex As Integer = 0
        If Templates.Count > 1 Then
            currentTemplateIndex = _currentTemplate
        End If
        Dim template = GuiToTemplateSingle(Templates(currentTemplateIndex))
        Dim view = DirectCast(sender, GridView)
        Dim rowSelected As Integer = view.GetSelectedRows().First
        Dim featureName = view.GetRowCellValue(rowSelected, view.Columns(0))
        Dim categoryName = view.GetRowCellValue(rowSelected, view.Columns(1))
        Dim provider = view.GetRowCellValue(rowSelected, view.Columns(2))
        Dim row = view.SelectedRow(Of PluginFeatureValue)
        Dim category = template.PluginCategories.FirstOrDefault(Function(a) a.Name = CStr(categoryName))
        ' The active editor must be a ComboBoxEdit, or this cast fails.
        Dim edit As ComboBoxEdit = view.ActiveEditor
        Dim template1 = GuiToTemplateSingle(template)

        ' The provider cell names the plugin whose stored categories supply the dropdown lists.
        Dim storageHelper As New PluginPersistentStorage(provider)
        Dim categorieen = storageHelper.GetPluginObjects(Of PluginCategory)(True)

        ' Dropdown items are filled only when the template has a category with that name. The list
        ' comes from the plugin's stored categories and stays empty when they lack that name.
        If Not category Is Nothing Then
            Dim c = categorieen.FirstOrDefault(Function(a) a.Name = CStr(categoryName))

            If view.FocusedColumn.FieldName = "Name" Then
                edit.Properties.Items.Clear()
                ' The Name column lists the features of the stored category with the row's
                ' category name, or nothing when that category is not stored.
                edit.Properties.Items.AddRange(If(c?.Features.Select(Function(f) f.Name).ToList, New List(Of String)))
            End If

            If view.FocusedColumn.FieldName = "Value" Then
                edit.Properties.Items.Clear()
                Try
                    ' The Value column lists the values of the feature named in the row; a missing
                    ' category or feature throws, is swallowed, and leaves the list cleared.
                    Dim value = c.Features.First(Function(a) a.Name = CStr(featureName)).Values?.ToList
                    edit.Properties.Items.AddRange(value)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub Title_EditValueChanged(sender As Object, e As EventArgs) Handles Title.EditValueChanged
        ' Each value-changed handler below passes its own editor to PaintTextBox.
        PaintTextBox(sender)
    End Sub

    Private Sub Price_EditValueChanged(sender As Object, e As EventArgs) Handles Price.EditValueChanged
        PaintTextBox(sender)
    End Sub

    ''' <summary>
    ''' Turns list items into indented text lines. For items a, b, c the pieces become "%BR%%BR%
    ''' *a%BR%", "    *b%BR%" and "    *c%BR%%BR%", giving a blank line before and after the list. A
    ''' single item takes only the first branch, so it gets no blank line after it. The %BR% markers
    ''' survive the trip to plain text and are turned into &lt;BR&gt; afterwards.
    ''' </summary>
    Private Sub BtnPlaintext_Click(sender As Object, e As EventArgs) Handles BtnPlaintext.Click
        Try
            Dim document As New HtmlDocument
            ' ElementsFlags is a static table shared by all HtmlAgilityPack parsing in the
            ' process; marking br as empty, with OptionWriteEmptyNodes, makes it be written as a
            ' self-closed tag.
            HtmlNode.ElementsFlags("br") = HtmlElementFlag.Empty
            document.LoadHtml(Description.HtmlText)
            document.OptionWriteEmptyNodes = True

            Dim listItems As HtmlNodeCollection = document.DocumentNode.SelectNodes("//li")
            If Not listItems Is Nothing Then
                For i As Integer = 0 To listItems.Count - 1
                    Dim newHtml As String = ""
                    Dim listItem As HtmlNode = listItems(i)
                    If i = 0 Then
                        newHtml = "%BR%%BR%    *" & listItem.InnerText & "%BR%"
                    ElseIf i = listItems.Count - 1 Then
                        newHtml = "    *" & listItem.InnerText & "%BR%%BR%"
                    Else
                        newHtml = "    *" & listItem.InnerText & "%BR%"
                    End If
                    Dim newHtmlNode As HtmlNode = HtmlNode.CreateNode(newHtml)
                    listItem.ParentNode.ReplaceChild(newHtmlNode, listItem)
                Next
            End If
            Description.HtmlText = document.DocumentNode.WriteTo
            ' Reading Text drops all markup, so after this only line breaks remain of the
            ' formatting.
            Description.HtmlText = Replace(Description.Text, "%BR%", "<BR>")

        Catch ex As Exception

        End Try

        ' Runs even when the list conversion failed. CRLF is replaced first so a pair yields one
        ' <BR>, then any lone CR or LF; each step rebuilds from the editor's plain text.
        Description.HtmlText = Replace(Description.Text, Chr(13) & Chr(10), "<BR>")
        Description.HtmlText = Replace(Description.Text, Chr(13), "<BR>")
        Description.HtmlText = Replace(Description.Text, Chr(10), "<BR>")
    End Sub

    Private Sub Sku_EditValueChanged(sender As Object, e As EventArgs) Handles Sku.EditValueChanged
        PaintTextBox(sender)
    End Sub
    Private Sub Url_EditValueChanged(sender As Object, e As EventArgs) Handles Url.EditValueChanged
        PaintTextBox(sender)
    End Sub
    Private Sub Extra_EditValueChanged(sender As Object, e As EventArgs) Handles Extra.EditValueChanged
        PaintTextBox(sender)
    End Sub
    Private Sub Group_EditValueChanged(sender As Object, e As EventArgs)
        PaintTextBox(sender)
    End Sub

    Private Sub TextEditSupplierUrl_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditSupplierUrl.EditValueChanged
        PaintTextBox(sender)
    End Sub

    Private Sub TextEditPurchase_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditPurchase.EditValueChanged
        PaintTextBox(sender)
    End Sub

    Private Sub SpinEditStock_EditValueChanged(sender As Object, e As EventArgs) Handles SpinEditStock.EditValueChanged
        PaintTextBox(sender)
    End Sub

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        GuiToTemplate()
        ' btnAll uses -1 where the other buttons use an index; the replace handler clamps it back
        ' to 0 with Math.Max.
        _currentTemplate = -1
        TemplateToGui()
    End Sub

    Private Sub bntPrevious_Click(sender As Object, e As EventArgs) Handles bntPrevious.Click
        GuiToTemplate()
        _currentTemplate -= 1

        ' Stepping back stops at the first template.
        If _currentTemplate < 0 Then _currentTemplate = 0
        TemplateToGui()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        GuiToTemplate()
        _currentTemplate += 1
        ' Stepping forward stops at the last template; with no templates the index becomes -1.
        If _currentTemplate > Templates.Count - 1 Then _currentTemplate = Templates.Count - 1
        TemplateToGui()
    End Sub

    Private Sub Image_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles Image1.EditValueChanging
        Try

            If Not e.NewValue Is Nothing Then
                If e.NewValue.GetType().IsAssignableFrom(GetType(Bitmap)) Then
                    Dim bit As Bitmap = e.NewValue
                    ' A bitmap wider or taller than 1024 is saved as JPEG, passed to
                    ' Helpers.ResizeImage with 1024 and 80, and replaced by a decoded copy, so the
                    ' disposed streams are not needed later.
                    If bit.Width > 1024 Or bit.Height > 1024 Then
                        Using newms As New MemoryStream
                            Using tms As New MemoryStream
                                If Not bit Is Nothing Then
                                    bit.Save(tms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                    Helpers.ResizeImage(tms, newms, 1024, 80)
                                    newms.Position = 0

                                    Using img As Image = Image.FromStream(newms)
                                        e.NewValue = New Bitmap(img)
                                    End Using
                                End If
                            End Using
                        End Using
                    End If
                End If

                ' counter ends as the 1-based position of the sender in PictureBoxes. Used as a
                ' 0-based index into ImageGroups, it names the next group: the second picture
                ' gives counter 2 and shows ImageGroups(2), the third group, so filling a picture
                ' reveals the following slot.
                Dim counter As Integer = 0
                For Each pic As PictureEdit In PictureBoxes()
                    counter += 1
                    If sender.Equals(pic) Then
                        Exit For
                    End If
                Next

                If counter < 24 Then
                    ImageGroups.ElementAtOrDefault(counter).Visibility = LayoutVisibility.Always
                End If
            End If

        Catch ex As Exception
            ' Any failure is only shown; the value change itself still proceeds.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CPC_Leave(sender As Object, e As EventArgs) Handles CPC.Leave
        ' Converts with False and back with True when focus leaves, so the shown text is rewritten
        ' in the form the True direction produces; the same holds for the budget and price fields
        ' below.
        CPC.Text = ConvertStringCulture(ConvertStringCulture(CPC.Text, False), True)
    End Sub

    Private Sub DailyBudget_Leave(sender As Object, e As EventArgs) Handles DailyBudget.Leave
        DailyBudget.Text = ConvertStringCulture(ConvertStringCulture(DailyBudget.Text, False), True)
    End Sub

    Private Sub TotalBudget_Leave(sender As Object, e As EventArgs) Handles TotalBudget.Leave
        TotalBudget.Text = ConvertStringCulture(ConvertStringCulture(TotalBudget.Text, False), True)
    End Sub

    Private Sub Price_Leave(sender As Object, e As EventArgs) Handles Price.Leave
        Price.Text = ConvertStringCulture(ConvertStringCulture(Price.Text, False), True)
    End Sub

    Private Sub txtShippingCosts_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtShippingCosts.KeyPress
        ' Any key press in the shipping-costs box clears its Tag.
        txtShippingCosts.Tag = Nothing
    End Sub

End Class
