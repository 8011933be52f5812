Imports System.ComponentModel
Imports System.Globalization
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraRichEdit
Imports Newtonsoft.Json
Imports PluginFrameWork
Imports PluginFrameWork.Ads

Partial Public Class NewTemplate
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Fills the display text of a category lookup. A String value is drawn bold, italic and gray,
    ''' and any other value is drawn regular and black. IsBold is checked first, so a new Font is
    ''' made only when the style actually changes.
    ''' </summary>
    Private Sub sleCategory_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)
        Dim sle = CType(sender, SearchLookUpEdit)

        If e.Value IsNot Nothing Then
            If e.Value.GetType.Name.Equals("String") Then
                If Not FontStyleHelper.IsBold(sle.Font.Style) Then
                    sle.Font = New Font(sle.Font, FontStyle.Bold Or FontStyle.Italic)
                    sle.ForeColor = Color.Gray
                End If
            Else
                If FontStyleHelper.IsBold(sle.Font.Style) Then
                    sle.Font = New Font(sle.Font, FontStyle.Regular)
                    sle.ForeColor = Color.Black
                End If

                ' The value is looked up in the lookup's own list of categories. Its non-empty
                ' Group, Header and Name parts are joined with " > ". For example, Group "A", an
                ' empty Header and Name "C" give "A > C".
                Dim pluginCategory = CType(sle.Properties.DataSource, List(Of PluginCategory)).
                        FirstOrDefault(Function(n) n.Equals(e.Value))
                If Not IsNothing(pluginCategory) Then
                    Dim txt As New List(Of String)
                    If Not String.IsNullOrEmpty(pluginCategory.Group) Then
                        txt.Add(pluginCategory.Group)
                    End If
                    If Not String.IsNullOrEmpty(pluginCategory.Header) Then
                        txt.Add(pluginCategory.Header)
                    End If
                    If Not String.IsNullOrEmpty(pluginCategory.Name) Then
                        txt.Add(pluginCategory.Name)
                    End If
                    e.DisplayText = Microsoft.VisualBasic.Strings.Join(txt.ToArray, " > ")
                Else
                    ' A value outside the list gets text only when it is the multiple-rows
                    ' category. Any other such value keeps its default display text.
                    If CType(e.Value, PluginCategory).Name.Equals(My.Resources.MultipleRows) Then
                        e.DisplayText = My.Resources.MultipleRows
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub Unload() Implements IMainRibbonListener.Unload
        ' Each layout item is detached from its group and from its lookup before the item is
        ' disposed. The lookups themselves are disposed in the next loop.
        For Each item In LayoutItems
            LayoutControlGroupCat.Remove(item)
            CType(item, LayoutControlItem).Control = Nothing
            item.Dispose()
        Next
        LayoutItems.Clear()
        For Each lookup In lookups
            ' Removing queryPopup works only if the field still holds the same delegate instance
            ' that was added.
            RemoveHandler lookup.QueryPopUp, queryPopup
            RemoveHandler lookup.CustomDisplayText, AddressOf sleCategory_CustomDisplayText
            lookup.Dispose()
        Next
        lookups.Clear()

        For Each pic In PictureBoxes()
            RemoveHandler pic.MouseClick, AddressOf Images_Click
            RemoveHandler pic.EditValueChanging, AddressOf Image_EditValueChanging
        Next
        For Each pic In PreviewBoxes()
            RemoveHandler pic.Click, AddressOf Preview_Click
        Next
        For Each pic In ClearBoxes()
            RemoveHandler pic.Click, AddressOf Clear_Click
        Next
        ' The control leaves the ribbon, and its references are cleared only after every handler
        ' has been detached.
        Mainform.RemoveRibbonChild(Me)
        Me.Templates = Nothing
        Me.OnClose = Nothing
        Me.EditMode = Nothing
    End Sub

    ''' <summary>
    ''' A _currentTemplate of -1 means all templates are being edited together, so the screen is
    ''' written into every template. Otherwise only the template at that index is written.
    ''' </summary>
    Private Sub GuiToTemplate()
        If _currentTemplate = -1 Then
            For Each template In Templates
                template = GuiToTemplateSingle(template)
            Next
        Else
            Dim template = Templates(_currentTemplate)
            template = GuiToTemplateSingle(template)
        End If
    End Sub

    ''' <summary>
    ''' With fromDatabase False, text is parsed in the current culture and written in invariant
    ''' form. With True, it goes the other way. Under nl-NL, "1.234,5" with False gives "1,234.50",
    ''' and True turns that into "1.234,50". Blank input always gives zero in the current culture.
    ''' Text that is not a number makes Double.Parse throw.
    ''' </summary>
    Private Function ConvertStringCulture(value As String, Optional fromDatabase As Boolean = False) As String
        If String.IsNullOrWhiteSpace(value) Then
            Return (0).ToString("n2", CultureInfo.CurrentCulture)
        Else
            Dim ciCurr = CultureInfo.CurrentCulture
            Dim ciInvariant = CultureInfo.InvariantCulture
            If fromDatabase Then
                Return Double.Parse(value, ciInvariant).ToString("n2", ciCurr)
            Else
                Return Double.Parse(value, ciCurr).ToString("n2", ciInvariant)
            End If
        End If
    End Function

    ''' <summary>
    ''' A field is copied only when its control does not show the multiple-rows placeholder. This
    ''' way, values that differ between templates survive editing all templates at once.
    ''' </summary>
    Private Function GuiToTemplateSingle(template As Template) As Template
        If Not PakketGrootte.Text = My.Resources.MultipleRows Then
            template.PacketSize = PakketGrootte.SelectedIndex
        End If
        If Not Vervoerder.Text = My.Resources.MultipleRows Then
            template.Transport = Vervoerder.SelectedIndex
        End If
        ' Shipping cost marks the placeholder in Tag rather than in Text. Its EditValue is stored
        ' times 100, so 4.95 becomes 495.
        If txtShippingCosts.Tag <> My.Resources.MultipleRows Then
            template.ShippingCost = txtShippingCosts.EditValue * 100
        End If
        If Not Title.Text = My.Resources.MultipleRows Then
            template.Title = Title.Text
        End If
        If Not Condition.Text = My.Resources.MultipleRows Then
            template.Condition = Condition.SelectedIndex
        End If
        If Not Delivery.Text = My.Resources.MultipleRows Then
            template.DeliveryOption = Delivery.SelectedIndex
        End If
        ' For check boxes, the Indeterminate state plays the role of the placeholder.
        If Not Paypal.CheckState = CheckState.Indeterminate Then
            template.Paypal = Paypal.Checked
        End If
        If Not Description.Text = My.Resources.MultipleRows Then
            ' The placeholder test reads Text, but the stored value is the HTML.
            template.Description = Description.HtmlText
        End If
        If Not Sku.Text = My.Resources.MultipleRows Then
            template.SKU = Sku.Text
        End If
        If Not Url.Text = My.Resources.MultipleRows Then
            template.Url = Url.Text
        End If

        If Not PriceType.Text = My.Resources.MultipleRows Then
            template.PriceOption = PriceType.SelectedIndex
        End If
        If Not Price.Text = My.Resources.MultipleRows Then
            ' Price is stored as typed, whereas CPC and the budgets below are converted to
            ' invariant format.
            template.Price = Price.Text
        End If
        If Not Extra.Text = My.Resources.MultipleRows Then
            template.Extra = Extra.Text
        End If
        If Not Group.Text = My.Resources.MultipleRows Then
            template.GroupName = Group.Text
        End If
        If Not CPC.Text = My.Resources.MultipleRows Then
            template.CPC = ConvertStringCulture(CPC.Text)
        End If
        If Not DailyBudget.Text = My.Resources.MultipleRows Then
            template.DailyBudget = ConvertStringCulture(DailyBudget.Text)
        End If
        If Not TotalBudget.Text = My.Resources.MultipleRows Then
            template.TotalBudget = ConvertStringCulture(TotalBudget.Text)
        End If
        If Not chkPlacePaidAds.CheckState = CheckState.Indeterminate Then
            template.AlwaysPlacePaid = chkPlacePaidAds.Checked
        End If

        ' Images are rebuilt only when a single template is being edited. In all-templates mode
        ' with several templates, the stored images stay untouched. Empty boxes are skipped, so
        ' the saved list keeps box order with the gaps closed.
        If Templates.Count = 1 Or _currentTemplate <> -1 Then
            template.Images.Clear()
            For Each pic In PictureBoxes()
                Dim imagePath = SaveImage(pic)
                If Not String.IsNullOrWhiteSpace(imagePath) Then
                    template.Images.Add(imagePath)
                End If
            Next
        End If

        ' Each plugin lookup updates that plugin's category in the template.
        For Each item In LayoutItems
            Dim lookup = CType(CType(item, LayoutControlItem).Control, SearchLookUpEdit)
            If lookup.EditValue IsNot Nothing Then
                Dim targetCategory As PluginCategory = lookup.EditValue
                ' When the placeholder category is selected, this plugin's entry is left as it is.
                ' Otherwise the first category of the same plugin is replaced.
                If Not targetCategory.Name.Equals(My.Resources.MultipleRows) Then
                    Dim remove = template.PluginCategories.Where(
                            Function(t) t.Plugin.Equals(targetCategory.Plugin)).FirstOrDefault()
                    If remove IsNot Nothing Then
                        template.PluginCategories.Remove(remove)
                    End If

                    ' The JSON round trip adds a separate copy, so the template does not share the
                    ' object held by the lookup.
                    template.PluginCategories.Add(JsonConvert.DeserializeObject(Of PluginCategory)(JsonConvert.SerializeObject(targetCategory)))
                End If
            Else
                Dim remove = template.PluginCategories.Where(
                            Function(t) t.Id.Equals(lookup.Properties.NullText)).FirstOrDefault()
                If remove IsNot Nothing Then
                    template.PluginCategories.Remove(remove)
                End If
            End If
        Next
        Return template
    End Function

End Class
