' A user control for editing one or more ad templates at once. On the ribbon Load callback it
' hides the extra image slots, wires the image, preview and clear handlers, and registers with the
' main form. It then builds one category lookup for each plugin that has stored categories and an
' account, and puts it in the category layout group. Once TemplateToGui has filled the fields, a
' new template (not EditMode) takes its defaults from settings. VisiblePageChanged and
' CheckButtonStatus switch ribbon buttons and the navigation bar depending on whether this control
' is the visible page.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports PluginFrameWork.Ads
Imports Engine.Database
Imports Core
Imports HtmlAgilityPack

Partial Public Class NewTemplate
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

    Private ReadOnly _log As New NlogExtender(NLog.LogManager.GetCurrentClassLogger)
    Dim _currentTemplate As Integer = -1
    ''' <summary>
    ''' Maps a plugin name to its stored categories, filled only for plugins that got a lookup in
    ''' Load. It is cleared first, so a repeated Load does not fail on a duplicate key in Add.
    ''' </summary>
    Dim _pluginCategoriesPerPlugin As New Dictionary(of string, List(Of PluginCategory))

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Description_SelectionChanged(sender As Object, e As EventArgs) Handles Description.SelectionChanged
        ' The Layout command is enabled only while text is selected, and PasteText is always
        ' enabled. Any exception raised while updating the buttons is ignored.
        Try

            If Description.Document.Selection.Length > 0 Then
                Mainform.ButtonState(Commands.Layout, True)
            Else
                Mainform.ButtonState(Commands.Layout, False)
            End If
            Mainform.ButtonState(Commands.PasteText, True)
        Catch ex As Exception

        End Try
      
    End Sub

    ''' <summary>
    ''' Holds one layout item per plugin lookup. GetSearchLookUpFromPluginCategory searches these
    ''' items by their control's Tag.
    ''' </summary>
    Private Property LayoutItems As List(Of DevExpress.XtraLayout.LayoutItem) = New List(Of DevExpress.XtraLayout.LayoutItem)()
    ''' <summary>
    ''' Holds one SearchLookUpEdit per plugin, added in the same order as LayoutItems.
    ''' </summary>
    Friend lookups As List(Of SearchLookUpEdit) = New List(Of SearchLookUpEdit)
    Private Sub IMainRibbonListener_Load() Implements IMainRibbonListener.Load

        Title.Properties.NullText = "[Vul hier uw advertentietitel in]"
        ' Image groups at indexes 8 through 23 (sixteen groups) start hidden.
        For i As Integer = 8 To 23
            ImageGroups()(i).Visibility = LayoutVisibility.Never
        Next

       
        _multipleRowsPluginCategory = New PluginCategory() With {.Name = My.Resources.MultipleRows}
        ' The multi-edit item shows only in EditMode with a template count other than one. Or does
        ' not short-circuit, so Templates is read even outside EditMode and must be set before
        ' Load.
        If Not EditMode Or Templates.Count = 1 Then
            layMultiEdit.Visibility = LayoutVisibility.Never
        Else
            layMultiEdit.Visibility = LayoutVisibility.Always
        End If

        ' The control stays hidden while it is built and is shown again at the end of Load.
        Visible = False


        For Each button In PictureBoxes()
            AddHandler button.MouseClick, AddressOf Images_Click
            AddHandler button.EditValueChanging, AddressOf Image_EditValueChanging
        Next
        For Each button In PreviewBoxes()
            AddHandler button.Click, AddressOf Preview_Click
        Next

        For Each button In ClearBoxes()
            AddHandler button.Click, AddressOf Clear_Click
        Next

        Mainform.AddRibbonChild(Me)


        CheckButtonStatus()


        Dim pluginNames = Engine.Plugins.GetPluginNames()

        ' Moves "Marktplaats" to the end of the list by swapping it with the last name, so [A,
        ' Marktplaats, B] becomes [A, B, Marktplaats]. The name must be present, because FindIndex
        ' returns -1 otherwise.
        Dim index As Integer = pluginNames.FindIndex(Function(x) x = "Marktplaats")

        Dim marktplaatsName = pluginNames(index)
        pluginNames(index) = pluginNames(pluginNames.Count - 1)
        pluginNames(pluginNames.Count - 1) = marktplaatsName

        FeaturePlugin.Properties.Items.Clear()
        FeaturePlugin.Properties.Items.AddRange((From x In pluginNames Select x).ToList)
        FeaturePlugin.SelectedText = "Marktplaats"
        ' The last index is where the swap above placed Marktplaats.
        FeaturePlugin.SelectedIndex = pluginNames.Count - 1


        _pluginCategoriesPerPlugin.Clear()

        For Each pluginName As String In pluginNames
            Dim store As New Engine.LiteDb.PluginPersistentStorage(pluginName)
            Dim data = store.GetPluginObjects(Of PluginCategory)(True)
            ' Plugins with no stored categories get no lookup.
            If data.Count = 0 Then Continue For

            Dim comboxbox As New SearchLookUpEdit
            ' A lookup is built only when some account from GetAccounts(0) belongs to this plugin.
            If data IsNot Nothing AndAlso
               DatabaseController.GetAccounts(0).Where(Function(x) x.Plugin = pluginName).Count > 0 Then

                comboxbox.Properties.NullText = "[Koppel hier uw rubriek]"

                _pluginCategoriesPerPlugin.Add(pluginName, data)

                comboxbox.Properties.DataSource = data
                comboxbox.Visible = True
                ' The Tag carries the plugin name, which GetSearchLookUpFromPluginCategory matches
                ' against a category's Plugin.
                comboxbox.Tag = pluginName
                comboxbox.Name = pluginName
                lookups.Add(comboxbox)
                Dim item As LayoutControlItem = New LayoutControlItem(LayoutControlGroup1)
                LayoutItems.Add(item)
                item.Control = comboxbox
                item.Text = pluginName
                ' The new item is positioned below LayoutControlItem5 and then added to the
                ' category group.
                item.Move(LayoutControlItem5, InsertType.Bottom)

                LayoutControlGroupCat.Add(item)
                'Rubriek 
                comboxbox.Properties.View.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                                                              With {.FieldName = "Name",
                                                                    .Caption = "Naam",
                                                                    .SortOrder =
                                                                        DevExpress.Data.ColumnSortOrder.Ascending,
                                                                    .Visible = True})

                ' The Group and Header columns carry group indexes, so the popup grid groups the
                ' rows by them.
                comboxbox.Properties.View.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                                                              With {.FieldName = "Group",
                                                                    .GroupIndex = 1,
                                                                    .Visible = True})


                comboxbox.Properties.View.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                                                              With {.FieldName = "Header",
                                                                    .GroupIndex = 2,
                                                                    .Visible = True})


                Dim categories As New List(Of PluginCategory)
                ' Collects each template's category for this plugin. With three templates holding
                ' X, X and Y, Distinct gives two, so the MultipleRows text shows. If all templates
                ' agree, that single category becomes the EditValue.
                Templates.ForEach(Sub(tem) categories.Add(tem.GetCategory(pluginName)))

                If categories.Distinct.Count > 1 Then
                    comboxbox.Text = My.Resources.MultipleRows
                Else
                    comboxbox.EditValue = categories.Distinct.FirstOrDefault
                End If

                AddHandler comboxbox.CustomDisplayText, AddressOf sleCategory_CustomDisplayText
                ' Calls the display-text handler once so the initial value is formatted before the
                ' user interacts.
                sleCategory_CustomDisplayText(comboxbox, New DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs(
                                              comboxbox.EditValue, ""))

                comboxbox.Refresh()

                queryPopup = Sub(sender As Object, args As System.ComponentModel.CancelEventArgs)
                                 Dim editor = sender
                                 If editor IsNot Nothing Then
                                     Dim editValue = editor.EditValue
                                 End If
                             End Sub
                AddHandler comboxbox.QueryPopUp, queryPopup

            End If

        Next

        ' TemplateToGui runs after the lookups exist, so the template values can reach them.
        TemplateToGui()
        If Not EditMode Then

            ' Settings come back as strings and are assigned to SelectedIndex through implicit
            ' conversion.
            Delivery.SelectedIndex = DatabaseController.GetSetting("DefaultDelivery", "3", False)
            PriceType.SelectedIndex = DatabaseController.GetSetting("DefaultPriceType", "2", False)
            Condition.SelectedIndex = DatabaseController.GetSetting("DefaultCondition", "1", False)
            ' Shipping costs are stored in cents, so the default "500" shows as 5.
            txtShippingCosts.EditValue = CDbl(DatabaseController.GetSetting("StandardShippingCosts", "500", False)) / 100
            Vervoerder.SelectedIndex = DatabaseController.GetSetting("DefaultTransport", "1", False)
        End If
        Visible = True

    End Sub

    Public Property Templates As List(Of Template)

    Public Property OnClose As Action(Of Boolean)


    Public Property EditMode As Boolean

    Private Function GetSearchLookUpFromPluginCategory(value As PluginCategory) As SearchLookUpEdit

        ' Returns the lookup whose Tag equals the category's plugin, or Nothing when no lookup was
        ' built for that plugin.
        Return (From x In LayoutItems Where Equals(x.Control.Tag, CType(value.Plugin, Object)) Select CType(x.Control, SearchLookUpEdit)).FirstOrDefault

  
    End Function


    Public Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged
        ' When this control is the visible page, its button state is reapplied. Otherwise the
        ' navigation bar and account navigation are restored and EditDialog is turned off.
        If Equals(page) Then
            CheckButtonStatus()
            Exit Sub
        End If

        Mainform.navBarControl.Enabled = True
        Mainform.ButtonState(Commands.EditDialog, False)
        Mainform.ButtonState(Commands.NavigateToAccount, True)
    End Sub

    Private Function NullableBoolToBool(value As Boolean?) As Boolean
        ' A null value counts as False.
        Return If(value Is Nothing, False, Convert.ToBoolean(value))
    End Function

   

    ''' <summary>
    ''' Disables the list and delete commands while the editor is shown and enables EditDialog and
    ''' HelpPage. The navigation bar stays disabled until VisiblePageChanged sees another page.
    ''' </summary>
    Private Sub CheckButtonStatus()
        Mainform.ButtonState(Commands.Add, False)
        Mainform.ButtonState(Commands.NavigateToAccount, False)
        Mainform.ButtonState(Commands.SynchronizeGroupItemsDifferential, False)
        Mainform.ButtonState(Commands.Delete, False)
        Mainform.ButtonState(Commands.ContentDelete, False)
        Mainform.ButtonState(Commands.DeleteAd, False)
        Mainform.ButtonState(Commands.DeleteGroup, False)
        Mainform.ButtonState(Commands.Copy, False)
        Mainform.ButtonState(Commands.EditDialog, True)
        Mainform.ButtonState(Commands.HelpPage, True)

        Mainform.navBarControl.Enabled = False
    End Sub
End Class
