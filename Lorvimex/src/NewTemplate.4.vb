' Loads the ad templates being edited into the form's controls, either for one template (when
' `_currentTemplate` holds its index) or for all selected templates together (when it is -1). In
' the combined view, each field whose value differs between templates shows the `MultipleRows`
' resource text, or an indeterminate checkbox, instead of a value. Plugin category pickers, the
' group list, pictures, description and the feature grid are filled the same way. The two paint
' helpers style an editor gray, bold and italic while it shows that placeholder, and return it to
' black regular text otherwise.
Imports System.ComponentModel

Partial Public Class NewTemplate
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    ''' <summary>
    ''' Copies template data into the controls. Its mode is driven by `_currentTemplate`, and it
    ''' reads `Templates`, which must hold at least one entry because `First` and `Item` are used on
    ''' it.
    ''' </summary>
    Private Sub TemplateToGui()
        Dim labeltext As String
        ' The combined view applies only when -1 is set and more than one template is selected;
        ' title and description are then locked because they cannot be edited for several ads at
        ' once.
        If _currentTemplate = -1 AndAlso Templates.Count > 1 Then
            labeltext = "U bewerkt alle geselecteerde advertenties."
            Title.Enabled = False
            Description.Enabled = False
            Mainform.ButtonState(Commands.FeatureSyncAdd, False)
        Else
            labeltext = "U bewerkt advertentie nummer " & _currentTemplate + 1
            Title.Enabled = True
            Description.Enabled = True
            ' Feature sync stays off unless one ad is being edited out of several, for example ad
            ' 2 of 3.
            If Templates.Count > 1 Then
                Mainform.ButtonState(Commands.FeatureSyncAdd, True)
            Else
                Mainform.ButtonState(Commands.FeatureSyncAdd, False)
            End If
        End If

        lblAllAds.Text = labeltext
        Dim currentTemplate As PluginFrameWork.Ads.Template
        ' In the combined view the first template supplies every value that all templates share,
        ' since those values are then equal anyway.
        If _currentTemplate = -1 Then
            currentTemplate = Templates.First
        Else
            currentTemplate = Templates.Item(_currentTemplate)
        End If


        ' Every field below follows this pattern: in the combined view, count the distinct values
        ' across all templates and show the placeholder when there is more than one; otherwise
        ' show the value.
        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.PacketSize).Distinct.Count > 1 Then
                PakketGrootte.Text = My.Resources.MultipleRows
            Else
                ' The stored number is used directly as the combo box's item index, so the item
                ' order must match the stored values.
                PakketGrootte.SelectedIndex = currentTemplate.PacketSize
            End If
        Else
            PakketGrootte.SelectedIndex = currentTemplate.PacketSize
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Transport).Distinct.Count > 1 Then
                Vervoerder.Text = My.Resources.MultipleRows
            Else
                Vervoerder.SelectedIndex = currentTemplate.Transport
            End If
        Else
            Vervoerder.SelectedIndex = currentTemplate.Transport
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.ShippingCost).Distinct.Count > 1 Then
                ' For shipping cost the placeholder goes into `Tag` rather than into the editor's
                ' value.
                txtShippingCosts.Tag = My.Resources.MultipleRows
            Else
                ' The stored amount is divided by 100 for display, so 250 shows as 2.5.
                txtShippingCosts.EditValue = currentTemplate.ShippingCost / 100
            End If
        Else
            txtShippingCosts.EditValue = currentTemplate.ShippingCost / 100
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Title).Distinct.Count > 1 Then
                Title.Text = My.Resources.MultipleRows
            Else
                Title.Text = currentTemplate.Title
            End If
        Else
            Title.Text = currentTemplate.Title
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Paypal).Distinct.Count > 1 Then
                ' Checkboxes use the indeterminate state instead of placeholder text.
                Paypal.CheckState = CheckState.Indeterminate
            Else
                Paypal.EditValue = currentTemplate.Paypal
            End If
        Else
            Paypal.EditValue = currentTemplate.Paypal
        End If

        'always Place paid ads
        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.AlwaysPlacePaid).Distinct.Count > 1 Then
                chkPlacePaidAds.CheckState = CheckState.Indeterminate
            Else
                chkPlacePaidAds.EditValue = currentTemplate.AlwaysPlacePaid
            End If
        Else
            chkPlacePaidAds.EditValue = currentTemplate.AlwaysPlacePaid
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Condition).Distinct.Count > 1 Then
                Condition.Text = My.Resources.MultipleRows
            Else
                Condition.SelectedIndex = currentTemplate.Condition
            End If
        Else
            Condition.SelectedIndex = currentTemplate.Condition
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.DeliveryOption).Distinct.Count > 1 Then
                Delivery.Text = My.Resources.MultipleRows
            Else
                Delivery.SelectedIndex = currentTemplate.DeliveryOption
            End If
        Else
            Delivery.SelectedIndex = currentTemplate.DeliveryOption
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.PriceOption).Distinct.Count > 1 Then
                PriceType.Text = My.Resources.MultipleRows
            Else
                PriceType.SelectedIndex = currentTemplate.PriceOption
            End If
        Else
            PriceType.SelectedIndex = currentTemplate.PriceOption
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Url).Distinct.Count > 1 Then
                Url.Text = My.Resources.MultipleRows
            Else
                Url.Text = currentTemplate.Url
            End If
        Else
            Url.Text = currentTemplate.Url
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.SKU).Distinct.Count > 1 Then
                Sku.Text = My.Resources.MultipleRows
            Else
                Sku.Text = currentTemplate.SKU
            End If
        Else
            Sku.Text = currentTemplate.SKU
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Extra).Distinct.Count > 1 Then
                Extra.Text = My.Resources.MultipleRows
            Else
                Extra.Text = currentTemplate.Extra
            End If
        Else
            Extra.Text = currentTemplate.Extra
        End If


        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.Price).Distinct.Count > 1 Then
                Price.Text = My.Resources.MultipleRows
            Else
                Price.Text = currentTemplate.Price
            End If
        Else
            Price.Text = currentTemplate.Price
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.CPC).Distinct.Count > 1 Then
                CPC.Text = My.Resources.MultipleRows
            Else
                CPC.Text = ConvertStringCulture(currentTemplate.CPC, True)
            End If
        Else
            CPC.Text = ConvertStringCulture(currentTemplate.CPC, True)
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.DailyBudget).Distinct.Count > 1 Then
                DailyBudget.Text = My.Resources.MultipleRows
            Else
                DailyBudget.Text = ConvertStringCulture(currentTemplate.DailyBudget, True)
            End If
        Else
            DailyBudget.Text = ConvertStringCulture(currentTemplate.DailyBudget, True)
        End If

        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.TotalBudget).Distinct.Count > 1 Then
                TotalBudget.Text = My.Resources.MultipleRows
            Else
                TotalBudget.Text = ConvertStringCulture(currentTemplate.TotalBudget, True)
            End If
        Else
            TotalBudget.Text = ConvertStringCulture(currentTemplate.TotalBudget, True)
        End If

        ' Clears every category lookup first, so a plugin that has no category in any template
        ' ends up empty.
        For Each layoutitem In LayoutItems
            DirectCast(DirectCast(layoutitem, DevExpress.XtraLayout.LayoutControlItem).Control, DevExpress.XtraEditors.SearchLookUpEdit).EditValue = Nothing
        Next

        Dim pluginCategories As List(Of PluginFrameWork.Ads.PluginCategory)
        If _currentTemplate = -1 Then
            ' In the combined view, categories from all templates are pooled so they can be
            ' compared per plugin.
            pluginCategories = Templates.SelectMany(Function(x) x.PluginCategories).ToList
        Else
            pluginCategories = Templates.Item(_currentTemplate).PluginCategories
        End If
        ' Groups the categories by plugin name as anonymous objects with `Key` fields, so
        ' `Distinct` compares `Name`, `Group` and `Header` by value. Looking up a plugin that has
        ' no entries yields an empty sequence, and such a plugin matches neither branch below.
        Dim pluginCategoryByPlugin = pluginCategories.ToLookup(Function(x) x.Plugin, Function(x) New With {Key x.Name, Key x.Group, Key x.Header})

        ' With exactly one distinct category for a plugin, it is shown as that plugin's choice;
        ' with several, the shared placeholder category is shown instead.
        For Each pluginName As String In Engine.Plugins.GetPluginNames()
            'alle unieke categorien voor deze plugin verzamelen. Is er maar 1, dan kan dit op de tabs worden gezet
            If pluginCategoryByPlugin.Item(pluginName).Distinct.Count = 1 Then 'deze categorien zijn dus gelijk
                Dim pluginCategoryFromCollections = pluginCategoryByPlugin.Item(pluginName).Distinct.First
                ' A category whose name is already the placeholder text is not looked up.
                If Not pluginCategoryFromCollections.Name.Equals(My.Resources.MultipleRows) Then
                    If _pluginCategoriesPerPlugin.ContainsKey(pluginName) Then
                        Dim categories = _pluginCategoriesPerPlugin(pluginName)
                        ' Finds the matching object among that plugin's known categories by
                        ' `Group`, `Name` and `Header`, so the editor holds an instance from its
                        ' own list rather than the pooled copy.
                        Dim realCategory = categories?.Where(Function(x) x.Group.Equals(pluginCategoryFromCollections.Group) AndAlso x.Name.Equals(pluginCategoryFromCollections.Name) AndAlso x.Header.Equals(pluginCategoryFromCollections.Header)).FirstOrDefault
                        If realCategory IsNot Nothing Then
                            Dim sleCategory = GetSearchLookUpFromPluginCategory(realCategory)
                            sleCategory.EditValue = realCategory
                            ' Calls the display-text handler directly so the lookup's visible text
                            ' is refreshed for the value just set.
                            sleCategory_CustomDisplayText(sleCategory, New DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs(sleCategory.EditValue, ""))
                        End If
                    End If
                End If
            ElseIf pluginCategoryByPlugin.Item(pluginName).Distinct.Count > 1 Then
                'meerdere ?
                _multipleRowsPluginCategory.Plugin = pluginName
                ' One placeholder category object is shared by all plugins; its `Plugin` is
                ' reassigned before each use so that the matching lookup editor is found.
                Dim sleCategory = GetSearchLookUpFromPluginCategory(_multipleRowsPluginCategory)
                sleCategory.EditValue = _multipleRowsPluginCategory
                sleCategory_CustomDisplayText(sleCategory, New DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs(sleCategory.EditValue, ""))
            End If
        Next

        Group.Properties.Items.Clear()
        ' The group choices come from every template in the database, limited to non-empty
        ' distinct names, not only from the selected ones.
        Group.Properties.Items.AddRange(Engine.Database.DatabaseController.GetTemplates.Select(Function(x) x.GroupName).Where(Function(x) Not String.IsNullOrEmpty(x)).Distinct.ToList)
        If _currentTemplate = -1 Then
            If Templates.Select(Function(x) x.GroupName).Distinct.Count > 1 Then
                Group.Text = My.Resources.MultipleRows
            Else
                Group.SelectedItem = currentTemplate.GroupName
                Group.Text = currentTemplate.GroupName
            End If
        Else
            Group.SelectedItem = currentTemplate.GroupName
            Group.Text = currentTemplate.GroupName
        End If

        ' Clears all pictures first so that a template with fewer images leaves no old images
        ' behind.
        For Each picturebox In PictureBoxes()
            picturebox.Image = Nothing
        Next

        ' Several ads cannot share one description, so the placeholder is set as plain text
        ' instead of HTML.
        If _currentTemplate = -1 AndAlso Templates.Count > 1 Then
            'Multiple rows needs to be blocked
            Description.Text = My.Resources.MultipleRows
        Else
            Description.HtmlText = currentTemplate.Description
        End If

        'Load the images
        Dim pictureboxEnumerator = PictureBoxes().GetEnumerator()
        ' Images are placed into the picture boxes in order: the first image goes to the first
        ' box, the second image to the second box, and so on.
        For Each fullImage In currentTemplate.Images
            pictureboxEnumerator.MoveNext()
            pictureboxEnumerator.Current.Image = LoadImage(fullImage)
        Next


        ' Feature editing is available only when a single template is in view, either because it
        ' is the only one or because one was picked.
        LayoutControlGroup6.Enabled = (Templates.Count = 1 OrElse _currentTemplate <> -1)

        'featuresync
        If LayoutControlGroup6.Enabled Then
            ' The `BindingList` wraps the template's own feature list, so edits in the grid land
            ' in that list.
            GridFeatures.DataSource = New BindingList(Of PluginFrameWork.Ads.PluginFeatureValue)(currentTemplate.Features)
        End If
    End Sub

    ''' <summary>
    ''' Styles a text editor by whether it shows the placeholder. The regular style is restored only
    ''' when the font is currently bold, which is the case after placeholder styling.
    ''' </summary>
    Private Sub PaintTextBox(ByVal textBox As DevExpress.XtraEditors.TextEdit)
        If textBox.Text = My.Resources.MultipleRows Then
            textBox.ForeColor = Color.Gray
            textBox.Font = New Font(textBox.Font, FontStyle.Bold Or FontStyle.Italic)
        Else
            textBox.ForeColor = Color.Black
            If DevExpress.XtraPrinting.Native.FontStyleHelper.IsBold(textBox.Font.Style) Then
                textBox.Font = New Font(textBox.Font, FontStyle.Regular)
            End If
        End If
    End Sub

    Private Sub PaintComboBox(ByVal comboBox As DevExpress.XtraEditors.ComboBoxEdit)
        If comboBox.Text = My.Resources.MultipleRows Then
            comboBox.ForeColor = Color.Gray
            comboBox.Font = New Font(comboBox.Font, FontStyle.Bold Or FontStyle.Italic)
        Else
            comboBox.ForeColor = Color.Black
            ' Unlike the text editor version, this always rebuilds the font as regular, which also
            ' clears italic.
            comboBox.Font = New Font(comboBox.Font, FontStyle.Regular)
        End If
    End Sub

End Class
