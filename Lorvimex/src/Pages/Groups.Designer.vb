Namespace Pages
Partial Class Groups
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Groups))
        Me.gridGroups = New DevExpress.XtraGrid.GridControl()
        Me.gridViewGroups = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroupDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroupPlugins = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.gridLog = New DevExpress.XtraGrid.GridControl()
        Me.gridViewLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colEventName1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEventEvent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.butClearTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.butInvertSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.butSelectAllItems = New DevExpress.XtraBars.BarButtonItem()
        Me.butClearSelection = New DevExpress.XtraBars.BarButtonItem()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.gridAds = New DevExpress.XtraGrid.GridControl()
        Me.gridViewAds = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAdName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdPlugin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdHeader = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdsRow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gridContent = New DevExpress.XtraGrid.GridControl()
        Me.gridViewContents = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRowNum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAd = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repAccounts = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit()
        Me.repAccountsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAccountsName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccountsSite = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repTemplates = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit()
        Me.repTemplatesView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTemplatesTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTemplatesExtra = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlace = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastPlaced = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlugin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProgress = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repProgressPicture = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemBareads = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.SplitterItem2 = New DevExpress.XtraLayout.SplitterItem()
        Me.SplitterItem3 = New DevExpress.XtraLayout.SplitterItem()
        Me.popupTemplate = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.popupPlace = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.gridGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewAds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewContents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repAccountsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repTemplates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repTemplatesView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repProgressPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemBareads, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popupTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popupPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridGroups
        '
        Me.gridGroups.AllowDrop = True
        resources.ApplyResources(Me.gridGroups, "gridGroups")
        Me.gridGroups.MainView = Me.gridViewGroups
        Me.gridGroups.Name = "gridGroups"
        Me.gridGroups.ShowOnlyPredefinedDetails = True
        Me.gridGroups.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewGroups})
        '
        'gridViewGroups
        '
        Me.gridViewGroups.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colName, Me.colGroupDescription, Me.colGroupPlugins})
        Me.gridViewGroups.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.gridViewGroups.GridControl = Me.gridGroups
        Me.gridViewGroups.Name = "gridViewGroups"
        Me.gridViewGroups.OptionsCustomization.AllowColumnMoving = False
        Me.gridViewGroups.OptionsCustomization.AllowQuickHideColumns = False
        Me.gridViewGroups.OptionsLayout.LayoutVersion = "1.2"
        Me.gridViewGroups.OptionsMenu.EnableFooterMenu = False
        Me.gridViewGroups.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gridViewGroups.OptionsSelection.MultiSelect = True
        Me.gridViewGroups.OptionsView.ShowFooter = True
        Me.gridViewGroups.OptionsView.ShowGroupPanel = False
        '
        'colName
        '
        resources.ApplyResources(Me.colName, "colName")
        Me.colName.FieldName = "Name"
        Me.colName.Name = "colName"
        Me.colName.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colName.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colName.Summary1"), resources.GetString("colName.Summary2"))})
        '
        'colGroupDescription
        '
        resources.ApplyResources(Me.colGroupDescription, "colGroupDescription")
        Me.colGroupDescription.FieldName = "Description"
        Me.colGroupDescription.Name = "colGroupDescription"
        '
        'colGroupPlugins
        '
        resources.ApplyResources(Me.colGroupPlugins, "colGroupPlugins")
        Me.colGroupPlugins.FieldName = "colGroupPlugins"
        Me.colGroupPlugins.Name = "colGroupPlugins"
        Me.colGroupPlugins.OptionsColumn.AllowEdit = False
        Me.colGroupPlugins.OptionsColumn.ReadOnly = True
        Me.colGroupPlugins.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.gridLog)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.gridAds)
        Me.LayoutControl1.Controls.Add(Me.gridGroups)
        Me.LayoutControl1.Controls.Add(Me.gridContent)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1642, 679, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'gridLog
        '
        resources.ApplyResources(Me.gridLog, "gridLog")
        Me.gridLog.MainView = Me.gridViewLog
        Me.gridLog.MenuManager = Me.BarManager1
        Me.gridLog.Name = "gridLog"
        Me.gridLog.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewLog})
        '
        'gridViewLog
        '
        Me.gridViewLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colEventName1, Me.colEventEvent, Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7})
        Me.gridViewLog.GridControl = Me.gridLog
        Me.gridViewLog.Name = "gridViewLog"
        Me.gridViewLog.OptionsCustomization.AllowQuickHideColumns = False
        Me.gridViewLog.OptionsLayout.LayoutVersion = "1.2"
        Me.gridViewLog.OptionsView.ShowFooter = True
        Me.gridViewLog.OptionsView.ShowGroupPanel = False
        '
        'colEventName1
        '
        resources.ApplyResources(Me.colEventName1, "colEventName1")
        Me.colEventName1.FieldName = "GroupName"
        Me.colEventName1.Name = "colEventName1"
        '
        'colEventEvent
        '
        resources.ApplyResources(Me.colEventEvent, "colEventEvent")
        Me.colEventEvent.FieldName = "Header"
        Me.colEventEvent.Name = "colEventEvent"
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.Name = "GridColumn1"
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.FieldName = "Template"
        Me.GridColumn2.Name = "GridColumn2"
        '
        'GridColumn3
        '
        resources.ApplyResources(Me.GridColumn3, "GridColumn3")
        Me.GridColumn3.FieldName = "Plugin"
        Me.GridColumn3.Name = "GridColumn3"
        '
        'GridColumn4
        '
        resources.ApplyResources(Me.GridColumn4, "GridColumn4")
        Me.GridColumn4.FieldName = "Status"
        Me.GridColumn4.Name = "GridColumn4"
        '
        'GridColumn5
        '
        resources.ApplyResources(Me.GridColumn5, "GridColumn5")
        Me.GridColumn5.FieldName = "Message"
        Me.GridColumn5.Name = "GridColumn5"
        '
        'GridColumn6
        '
        resources.ApplyResources(Me.GridColumn6, "GridColumn6")
        Me.GridColumn6.FieldName = "Placed"
        Me.GridColumn6.Name = "GridColumn6"
        '
        'GridColumn7
        '
        resources.ApplyResources(Me.GridColumn7, "GridColumn7")
        Me.GridColumn7.FieldName = "LorvimexGroupId"
        Me.GridColumn7.Name = "GridColumn7"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.butClearTemplate, Me.butInvertSelection, Me.butSelectAllItems, Me.butClearSelection})
        Me.BarManager1.MaxItemId = 5
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'butClearTemplate
        '
        resources.ApplyResources(Me.butClearTemplate, "butClearTemplate")
        Me.butClearTemplate.Id = 0
        Me.butClearTemplate.Name = "butClearTemplate"
        '
        'butInvertSelection
        '
        resources.ApplyResources(Me.butInvertSelection, "butInvertSelection")
        Me.butInvertSelection.Id = 2
        Me.butInvertSelection.Name = "butInvertSelection"
        '
        'butSelectAllItems
        '
        resources.ApplyResources(Me.butSelectAllItems, "butSelectAllItems")
        Me.butSelectAllItems.Id = 3
        Me.butSelectAllItems.Name = "butSelectAllItems"
        '
        'butClearSelection
        '
        resources.ApplyResources(Me.butClearSelection, "butClearSelection")
        Me.butClearSelection.Id = 4
        Me.butClearSelection.Name = "butClearSelection"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl1.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl1
        '
        'gridAds
        '
        resources.ApplyResources(Me.gridAds, "gridAds")
        Me.gridAds.MainView = Me.gridViewAds
        Me.gridAds.Name = "gridAds"
        Me.gridAds.ShowOnlyPredefinedDetails = True
        Me.gridAds.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewAds})
        '
        'gridViewAds
        '
        Me.gridViewAds.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAdName, Me.colAdPlugin, Me.colAdGroup, Me.colAdHeader, Me.colAdsRow})
        Me.gridViewAds.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.gridViewAds.GridControl = Me.gridAds
        Me.gridViewAds.Name = "gridViewAds"
        Me.gridViewAds.OptionsBehavior.Editable = False
        Me.gridViewAds.OptionsCustomization.AllowColumnMoving = False
        Me.gridViewAds.OptionsCustomization.AllowQuickHideColumns = False
        Me.gridViewAds.OptionsLayout.LayoutVersion = "1.3"
        Me.gridViewAds.OptionsMenu.EnableFooterMenu = False
        Me.gridViewAds.OptionsSelection.MultiSelect = True
        Me.gridViewAds.OptionsView.ShowFooter = True
        Me.gridViewAds.OptionsView.ShowGroupPanel = False
        '
        'colAdName
        '
        resources.ApplyResources(Me.colAdName, "colAdName")
        Me.colAdName.FieldName = "Name"
        Me.colAdName.Name = "colAdName"
        Me.colAdName.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colAdName.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colAdName.Summary1"), resources.GetString("colAdName.Summary2"))})
        '
        'colAdPlugin
        '
        resources.ApplyResources(Me.colAdPlugin, "colAdPlugin")
        Me.colAdPlugin.FieldName = "Plugin"
        Me.colAdPlugin.Name = "colAdPlugin"
        Me.colAdPlugin.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        '
        'colAdGroup
        '
        resources.ApplyResources(Me.colAdGroup, "colAdGroup")
        Me.colAdGroup.FieldName = "Group"
        Me.colAdGroup.Name = "colAdGroup"
        '
        'colAdHeader
        '
        resources.ApplyResources(Me.colAdHeader, "colAdHeader")
        Me.colAdHeader.FieldName = "Header"
        Me.colAdHeader.Name = "colAdHeader"
        '
        'colAdsRow
        '
        resources.ApplyResources(Me.colAdsRow, "colAdsRow")
        Me.colAdsRow.FieldName = "colAdsRow"
        Me.colAdsRow.Name = "colAdsRow"
        Me.colAdsRow.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        '
        'gridContent
        '
        resources.ApplyResources(Me.gridContent, "gridContent")
        Me.gridContent.MainView = Me.gridViewContents
        Me.gridContent.Name = "gridContent"
        Me.gridContent.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repTemplates, Me.repAccounts, Me.repProgressPicture})
        Me.gridContent.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewContents})
        '
        'gridViewContents
        '
        Me.gridViewContents.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRowNum, Me.colAd, Me.colAccount, Me.colTemplate, Me.colPlace, Me.colLastPlaced, Me.colPlugin, Me.colMessage, Me.colProgress})
        Me.gridViewContents.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFullFocus
        Me.gridViewContents.GridControl = Me.gridContent
        Me.gridViewContents.Name = "gridViewContents"
        Me.gridViewContents.OptionsBehavior.AutoPopulateColumns = False
        Me.gridViewContents.OptionsCustomization.AllowColumnMoving = False
        Me.gridViewContents.OptionsCustomization.AllowQuickHideColumns = False
        Me.gridViewContents.OptionsFind.ShowCloseButton = False
        Me.gridViewContents.OptionsLayout.LayoutVersion = "1.6"
        Me.gridViewContents.OptionsMenu.EnableFooterMenu = False
        Me.gridViewContents.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gridViewContents.OptionsSelection.MultiSelect = True
        Me.gridViewContents.OptionsView.AnimationType = DevExpress.XtraGrid.Views.Base.GridAnimationType.AnimateAllContent
        Me.gridViewContents.OptionsView.ShowFooter = True
        Me.gridViewContents.OptionsView.ShowGroupPanel = False
        '
        'colRowNum
        '
        resources.ApplyResources(Me.colRowNum, "colRowNum")
        Me.colRowNum.FieldName = "colRowNum"
        Me.colRowNum.Name = "colRowNum"
        Me.colRowNum.OptionsColumn.AllowEdit = False
        Me.colRowNum.OptionsColumn.ReadOnly = True
        Me.colRowNum.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        '
        'colAd
        '
        resources.ApplyResources(Me.colAd, "colAd")
        Me.colAd.FieldName = "Ad.Name"
        Me.colAd.Name = "colAd"
        Me.colAd.OptionsColumn.AllowEdit = False
        Me.colAd.OptionsColumn.ReadOnly = True
        Me.colAd.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colAd.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colAd.Summary1"), resources.GetString("colAd.Summary2"))})
        '
        'colAccount
        '
        resources.ApplyResources(Me.colAccount, "colAccount")
        Me.colAccount.ColumnEdit = Me.repAccounts
        Me.colAccount.FieldName = "Account"
        Me.colAccount.FieldNameSortGroup = "Account.Name"
        Me.colAccount.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colAccount.Name = "colAccount"
        Me.colAccount.OptionsColumn.AllowEdit = False
        Me.colAccount.OptionsColumn.ReadOnly = True
        Me.colAccount.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        '
        'repAccounts
        '
        resources.ApplyResources(Me.repAccounts, "repAccounts")
        Me.repAccounts.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repAccounts.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repAccounts.DisplayMember = "Name"
        Me.repAccounts.Name = "repAccounts"
        Me.repAccounts.PopupView = Me.repAccountsView
        '
        'repAccountsView
        '
        Me.repAccountsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAccountsName, Me.colAccountsSite})
        Me.repAccountsView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repAccountsView.Name = "repAccountsView"
        Me.repAccountsView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repAccountsView.OptionsView.ShowGroupPanel = False
        '
        'colAccountsName
        '
        resources.ApplyResources(Me.colAccountsName, "colAccountsName")
        Me.colAccountsName.FieldName = "Name"
        Me.colAccountsName.Name = "colAccountsName"
        '
        'colAccountsSite
        '
        resources.ApplyResources(Me.colAccountsSite, "colAccountsSite")
        Me.colAccountsSite.FieldName = "Plugin"
        Me.colAccountsSite.Name = "colAccountsSite"
        '
        'colTemplate
        '
        resources.ApplyResources(Me.colTemplate, "colTemplate")
        Me.colTemplate.ColumnEdit = Me.repTemplates
        Me.colTemplate.FieldName = "Template"
        Me.colTemplate.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colTemplate.Name = "colTemplate"
        Me.colTemplate.OptionsColumn.AllowEdit = False
        Me.colTemplate.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colTemplate.OptionsColumn.ReadOnly = True
        Me.colTemplate.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        '
        'repTemplates
        '
        resources.ApplyResources(Me.repTemplates, "repTemplates")
        Me.repTemplates.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repTemplates.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repTemplates.DisplayMember = "Title"
        Me.repTemplates.Name = "repTemplates"
        Me.repTemplates.PopupView = Me.repTemplatesView
        Me.repTemplates.ReadOnly = True
        '
        'repTemplatesView
        '
        Me.repTemplatesView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTemplatesTitle, Me.colTemplatesExtra})
        Me.repTemplatesView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repTemplatesView.Name = "repTemplatesView"
        Me.repTemplatesView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repTemplatesView.OptionsView.ShowGroupPanel = False
        '
        'colTemplatesTitle
        '
        resources.ApplyResources(Me.colTemplatesTitle, "colTemplatesTitle")
        Me.colTemplatesTitle.FieldName = "Title"
        Me.colTemplatesTitle.Name = "colTemplatesTitle"
        '
        'colTemplatesExtra
        '
        resources.ApplyResources(Me.colTemplatesExtra, "colTemplatesExtra")
        Me.colTemplatesExtra.FieldName = "Extra"
        Me.colTemplatesExtra.Name = "colTemplatesExtra"
        '
        'colPlace
        '
        resources.ApplyResources(Me.colPlace, "colPlace")
        Me.colPlace.FieldName = "Place"
        Me.colPlace.Name = "colPlace"
        '
        'colLastPlaced
        '
        resources.ApplyResources(Me.colLastPlaced, "colLastPlaced")
        Me.colLastPlaced.FieldName = "LastPlaced"
        Me.colLastPlaced.Name = "colLastPlaced"
        Me.colLastPlaced.OptionsColumn.AllowEdit = False
        Me.colLastPlaced.OptionsColumn.ReadOnly = True
        '
        'colPlugin
        '
        resources.ApplyResources(Me.colPlugin, "colPlugin")
        Me.colPlugin.FieldName = "Category.Plugin"
        Me.colPlugin.Name = "colPlugin"
        Me.colPlugin.OptionsColumn.AllowEdit = False
        Me.colPlugin.OptionsColumn.ReadOnly = True
        '
        'colMessage
        '
        resources.ApplyResources(Me.colMessage, "colMessage")
        Me.colMessage.FieldName = "Message"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.OptionsColumn.AllowEdit = False
        Me.colMessage.OptionsColumn.ReadOnly = True
        '
        'colProgress
        '
        resources.ApplyResources(Me.colProgress, "colProgress")
        Me.colProgress.ColumnEdit = Me.repProgressPicture
        Me.colProgress.FieldName = "colProgress"
        Me.colProgress.Name = "colProgress"
        Me.colProgress.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        '
        'repProgressPicture
        '
        Me.repProgressPicture.Name = "repProgressPicture"
        resources.ApplyResources(Me.repProgressPicture, "repProgressPicture")
        Me.repProgressPicture.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem12, Me.LayoutControlItemBareads, Me.LayoutControlItem3, Me.LayoutControlItem2, Me.SplitterItem1, Me.SplitterItem2, Me.SplitterItem3})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1375, 825)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem5.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem5.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem5.Control = Me.gridContent
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 264)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(867, 541)
        Me.LayoutControlItem5.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem12.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem12.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem12.Control = Me.gridGroups
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 36)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(867, 223)
        Me.LayoutControlItem12.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItemBareads
        '
        Me.LayoutControlItemBareads.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItemBareads.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItemBareads.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItemBareads.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItemBareads.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItemBareads.Control = Me.gridAds
        resources.ApplyResources(Me.LayoutControlItemBareads, "LayoutControlItemBareads")
        Me.LayoutControlItemBareads.Location = New System.Drawing.Point(872, 36)
        Me.LayoutControlItemBareads.Name = "LayoutControlItemBareads"
        Me.LayoutControlItemBareads.Size = New System.Drawing.Size(483, 290)
        Me.LayoutControlItemBareads.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItemBareads.TextSize = New System.Drawing.Size(51, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LabelControl1
        Me.LayoutControlItem3.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(1355, 36)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem2.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem2.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem2.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutControlItem2.Control = Me.gridLog
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(872, 331)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(483, 474)
        Me.LayoutControlItem2.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(51, 13)
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem1, "SplitterItem1")
        Me.SplitterItem1.Location = New System.Drawing.Point(867, 36)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(5, 769)
        '
        'SplitterItem2
        '
        Me.SplitterItem2.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem2, "SplitterItem2")
        Me.SplitterItem2.Location = New System.Drawing.Point(872, 326)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(483, 5)
        '
        'SplitterItem3
        '
        Me.SplitterItem3.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem3, "SplitterItem3")
        Me.SplitterItem3.Location = New System.Drawing.Point(0, 259)
        Me.SplitterItem3.Name = "SplitterItem3"
        Me.SplitterItem3.Size = New System.Drawing.Size(867, 5)
        '
        'popupTemplate
        '
        Me.popupTemplate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.butClearTemplate)})
        Me.popupTemplate.Manager = Me.BarManager1
        Me.popupTemplate.Name = "popupTemplate"
        '
        'popupPlace
        '
        Me.popupPlace.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.butInvertSelection), New DevExpress.XtraBars.LinkPersistInfo(Me.butSelectAllItems), New DevExpress.XtraBars.LinkPersistInfo(Me.butClearSelection)})
        Me.popupPlace.Manager = Me.BarManager1
        Me.popupPlace.Name = "popupPlace"
        '
        'Groups
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "Groups"
        CType(Me.gridGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.gridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewAds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewContents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repAccountsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repTemplates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repTemplatesView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repProgressPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemBareads, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popupTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.popupPlace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
