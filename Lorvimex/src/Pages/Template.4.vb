' Backs a template-management page: it lists saved ad templates in a grid, shows the newest place
' log, and deletes or duplicates the selected templates. IMainRibbonListener_Load is the entry
' point: it resets the editor through CleanGui, restores the grid layout, registers with the main
' form's ribbon and then calls LoadGrid. LoadGrid fills the AllTemplatesBinded list, which the
' delete and duplicate methods then change directly so the grid follows without a reload. After
' each change, and when the page becomes visible again, CheckButtonStatus updates the ribbon
' buttons.
Imports Lorvimex.GeneratedPages
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports Engine
Imports Engine.Database
Imports PluginFrameWork
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DevExpress.Data
Imports Lorvimex.My.Resources
Imports System.Web.UI
Imports System.Drawing.Drawing2D
Imports DevExpress.Spreadsheet
Imports PluginFrameWork.Ads
Imports PluginFrameWork.Strings
Imports PluginFrameWork.Extensions
Imports Engine.LiteDb

Namespace Pages
Partial Public Class Template
    Inherits System.Windows.Forms.UserControl
    Implements IMainRibbonListener

#Region "Public functions"

    ''' <summary>
    ''' Clears the editor back to an empty state. It drops the displayed template, disables and
    ''' empties every picture box and gives each one a new empty context menu. It then puts each
    ''' combo box back on its first entry and clears the URL and SKU fields. The result is always
    ''' True.
    ''' </summary>
    Private Async Function CleanGui() As Task(Of Boolean)
        Me._displayedTemplate = Nothing
        For Each pictureEdit In PictureBoxes()
            pictureEdit.Enabled = False
            pictureEdit.Image = Nothing
            pictureEdit.Tag = Nothing
            pictureEdit.ContextMenuStrip = New ContextMenuStrip
        Next
        Me.cmbCondition.SelectedIndex = 0
        Me.cmbDelivery.SelectedIndex = 0
        Me.cmbPrice.SelectedIndex = 0
        Me.txtUrl.Text = ""
        Me.txtSKU.Text = ""
        Return True
    End Function

    Private Async Sub IMainRibbonListener_Load() Implements IMainRibbonListener.Load
        Me._ribbon = Mainform
        Dim pluginPersistentStorage = New PluginPersistentStorage("Marktplaats")
        ' The returned categories are not kept here.
        pluginPersistentStorage.GetPluginObjects(Of PluginCategory)(True)

        For Each pictureEdit In PictureBoxes()
            pictureEdit.Enabled = False
            pictureEdit.Image = Nothing
            pictureEdit.Tag = Nothing
        Next
        ' Besides the picture reset above, CleanGui also clears the combos and text fields and
        ' replaces each picture's context menu.
        Await Me.CleanGui.Log()
        ' The grid layout is restored before LoadGrid binds data, so the saved column arrangement
        ' applies to the first display.
        LayoutManager.LoadGrid(gridTemplatesView, "templates.gridTemplatesView")
        Me.OpenFileDialog1.Filter = "Image Files|*.bmp;*.jpg;*.png"
        Mainform.AddRibbonChild(Me)
        ' Closing the window keeps the selected template and the grid layout for the next start, as Unload does.
        ParentFormClosing = Sub(sender, e) KeepSelectionAndLayout()
        AddHandler Me.ParentForm.Closing, ParentFormClosing
        ' The MouseUp handlers are attached only here. Running Load a second time would attach
        ' them again and fire PictureBox_MouseUp twice.
        For Each pictureEdit In PictureBoxes()
            AddHandler pictureEdit.MouseUp, AddressOf PictureBox_MouseUp
        Next
        ' Column moving is allowed only when the "customizablecontrols" setting is "1". When the
        ' setting is absent, the default "1" applies.
        Me.gridTemplatesView.OptionsCustomization.AllowColumnMoving = (DatabaseController.GetSetting("customizablecontrols", "1", False) = "1")
        ' LoadGrid is an Async Sub and is not awaited, so CheckButtonStatus below can run before
        ' LoadGrid has restored the saved selection.
        Me.LoadGrid()
        Await Me.CheckButtonStatus.Log()
    End Sub

    ''' <summary>
    ''' Binds the newest place log and all templates to their grids, then reselects the template
    ''' saved under "SelectedTemplateId". isLoading stays True until ShowSelectedTemplate finishes,
    ''' which can be after the caller has already continued.
    ''' </summary>
    Public Async Sub LoadGrid()
        Me.isLoading = True
        Dim firstLog = DatabaseController.GetPlaceLogs(True)?.FirstOrDefault()
        ' When there are no place logs, firstLog is Nothing and this check sends control to the
        ' empty-list branch. The log panel is expanded only when there is at least one entry.
        If Not firstLog?.AdLogs Is Nothing Then
            Me._adLog = New BindingList(Of AdLog)(firstLog?.AdLogs)
            Me.layoutLog.Expanded = (Me._adLog.Count > 0)
        Else
            Me._adLog = New BindingList(Of AdLog)()
            Me.layoutLog.Expanded = False
        End If
        Me.GridLog.DataSource = Me._adLog
        Me.AllTemplatesBinded = New BindingList(Of Ads.Template)(DatabaseController.GetTemplates().ToList())
        Me.gridTemplates.DataSource = Me.AllTemplatesBinded

        Dim selectedTemplateId As String = DatabaseController.GetSetting("SelectedTemplateId", "", False)
        If String.IsNullOrEmpty(selectedTemplateId) = False Then
#Disable Warning BC42016
            Try
                Me.gridTemplatesView.UnselectRow(Me.gridTemplatesView.FocusedRowHandle)
                Dim selectedTemplate As Ads.Template = Me.AllTemplatesBinded.FirstOrDefault(Function(x) x.Id = selectedTemplateId)
                ' The Id string is reused to hold the row index, and implicit conversion happens
                ' both ways. For example, a saved Id "17" found at position 3 becomes "3", which
                ' goes back to an integer for GetRowHandle. If no template matches, IndexOf gives
                ' -1.
                selectedTemplateId = Me.AllTemplatesBinded.IndexOf(selectedTemplate)
                Me.gridTemplatesView.SelectRow(Me.gridTemplatesView.GetRowHandle(selectedTemplateId))
                Me.gridTemplatesView.FocusedRowHandle = Me.gridTemplatesView.GetRowHandle(selectedTemplateId)
                ' Any failure while restoring the selection is swallowed, so a missing or stale
                ' saved Id leaves the grid with no selection.
                Await ShowSelectedTemplate()
            Catch ex As Exception

            End Try
#Enable Warning BC42016
        End If
        Me.isLoading = False
    End Sub

    Private Async Sub DeleteSelectedTemplates()
        Dim selectedTemplates = Me.gridTemplatesView.SelectedRows(Of Ads.Template)()
        ' When nothing is selected, this returns at once. Two or more rows require a Yes
        ' confirmation, while a single row is deleted without asking.
        If selectedTemplates.Count = 0 OrElse (selectedTemplates.Count > 1 AndAlso MsgBox(Template_BtnDelete_Do_you_want_to_delete_all_selected_templates_from_the_database_, MsgBoxStyle.Question Or MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Template_BtnDelete_Warning) = MsgBoxResult.No) Then
            Return
        End If
        Me.gridTemplatesView.ClearSelection()
        Mainform.ShowSplash()
        Dim i As Integer = 1
        For Each tmpl In selectedTemplates
            Mainform.SetSplashText(String.Format("Deleting template: {0} of {1}", i, selectedTemplates.Count))
            ' Rows with Id 0 or below are skipped, but the progress counter still counts them, so
            ' the splash text covers every selected row.
            If tmpl.Id > 0 Then
                DatabaseController.DeleteTemplate(tmpl)
                Me.AllTemplatesBinded.Remove(tmpl)
            End If
            i += 1
        Next
        Mainform.CloseSplash()
        ' Deleting templates can leave groups with no members, so empty groups are removed after
        ' the loop.
        DatabaseController.DeleteEmptyGroups()
        Me._displayedTemplate = Nothing
        Await Me.CheckButtonStatus.Log()
    End Sub

    Private Async Sub DuplicateSelectedTemplate()
        ' Only the first selected row is duplicated, and only when its Id is positive.
        Dim template As Ads.Template = Me.gridTemplatesView.GetRow(Me.gridTemplatesView.GetSelectedRows(0))
        If IsNothing(template) = False Then
            If template.Id > 0 Then
                Me._displayedTemplate = Nothing
                'DuplicateTemplate
                Dim newTemplate = New Ads.Template()
                newTemplate.Title = "Copy of " & template.Title
                ' Prefixes are added until the title is unused. If "Bike" and "Copy of Bike" both
                ' exist, the copy becomes "Copy of Copy of Bike".
                Do While DatabaseController.GetTemplateByTitle(newTemplate.Title) IsNot Nothing
                    newTemplate.Title = "Copy of " & newTemplate.Title
                Loop
                newTemplate.Description = template.Description
                newTemplate.Extra = template.Extra
                newTemplate.Price = template.Price
                newTemplate.Condition = template.Condition
                newTemplate.PriceOption = template.PriceOption
                newTemplate.Paypal = template.Paypal
                newTemplate.Url = template.Url
                newTemplate.DeliveryOption = template.DeliveryOption
                newTemplate.ShippingCost = template.ShippingCost
                newTemplate.PacketSize = template.PacketSize
                newTemplate.Transport = template.Transport
                newTemplate.Images = template.Images
                For Each feature In template.Features
                    newTemplate.Features.Add(New PluginFeatureValue() With {
                        .Name = feature.Name, .Value = feature.Value, .Plugin = feature.Plugin})
                Next
                For Each category In template.PluginCategories
                    ' The source category gets its hash recalculated before it is copied. The hash
                    ' uses the first account whose plugin matches the category. First throws if no
                    ' such account exists.
                    category.SHA512Hash = StringHelpers.GetSHA512Hash(category, template, DatabaseController.GetAccounts(0).First(Function(account) account.Plugin = category.Plugin))
                    newTemplate.PluginCategories.Add(New PluginCategory() With {
                        .Group = category.Group,
                        .Header = category.Header,
                        .Mapping = category.Mapping,
                        .Name = category.Name,
                        .Plugin = category.Plugin,
                        .Price = category.Price,
                        .PriceInfo = category.PriceInfo,
                        .SHA512Hash = category.SHA512Hash,
                        .Url = category.Url
                    })
                Next
                DatabaseController.AddTemplate(newTemplate)
                Me.AllTemplatesBinded.Add(newTemplate)
                ' The new template is appended last, so its row handle comes from the last index.
                ' Focus and selection are moved there so the copy is shown as the current row.
                Me.gridTemplatesView.FocusedRowHandle = Me.gridTemplatesView.GetRowHandle(Me.AllTemplatesBinded.Count - 1)
                Me.gridTemplatesView.ClearSelection()
                Me.gridTemplatesView.SelectRow(Me.gridTemplatesView.GetRowHandle(Me.AllTemplatesBinded.Count - 1))
            End If
            Await Me.CheckButtonStatus.Log()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' When another page is shown, eleven ribbon commands for this page are switched off. When this
    ''' page is shown again, CheckButtonStatus decides each button's state afresh.
    ''' </summary>
    Public Async Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged
        If Not Me.Equals(page) Then
            Me._ribbon.ButtonState(Commands.Layout, False)
            Me._ribbon.ButtonState(Commands.ShowGroupGenerate, False)
            Me._ribbon.ButtonState(Commands.PlaceGroup, False)
            Me._ribbon.ButtonState(Commands.EditAd, False)
            Me._ribbon.ButtonState(Commands.DeleteGroup, False)
            Me._ribbon.ButtonState(Commands.ShowAdsToolsMenu, False)
            Me._ribbon.ButtonState(Commands.ImportTemplate, False)
            Me._ribbon.ButtonState(Commands.ExportTemplate, False)
            Me._ribbon.ButtonState(Commands.SynchronizeGroupItemsDifferential, False)
            Me._ribbon.ButtonState(Commands.SynchronizeGroupItemsMirror, False)
            Me._ribbon.ButtonState(Commands.HelpPage, False)
        Else
            Await Me.CheckButtonStatus.Log()
        End If
    End Sub

End Class
End Namespace
