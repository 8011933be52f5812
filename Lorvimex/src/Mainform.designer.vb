Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Me.NewTemplate1 = New Lorvimex.NewTemplate
        Me.splitContainerControl = New DevExpress.XtraEditors.SplitContainerControl
        Me.navBarControl = New DevExpress.XtraNavBar.NavBarControl
        Me.groupAdmin = New DevExpress.XtraNavBar.NavBarGroup
        Me.navItemAccount = New DevExpress.XtraNavBar.NavBarItem
        Me.navItemTemplate = New DevExpress.XtraNavBar.NavBarItem
        Me.navitemGroup = New DevExpress.XtraNavBar.NavBarItem
        Me.navItemAds = New DevExpress.XtraNavBar.NavBarItem
        Me.inboxItem = New DevExpress.XtraNavBar.NavBarItem
        Me.outboxItem = New DevExpress.XtraNavBar.NavBarItem
        Me.draftsItem = New DevExpress.XtraNavBar.NavBarItem
        Me.trashItem = New DevExpress.XtraNavBar.NavBarItem
        Me.calendarItem = New DevExpress.XtraNavBar.NavBarItem
        Me.navbarImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.BrowserTabStrip = New DevExpress.XtraTab.XtraTabControl
        Me.MainBrowserTabPage = New DevExpress.XtraTab.XtraTabPage
        Me.BackstageViewControl1 = New DevExpress.XtraBars.Ribbon.BackstageViewControl
        Me.BackstageViewClientControl1 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl
        Me.GroupControl13 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl9 = New DevExpress.XtraLayout.LayoutControl
        Me.txtFirstName = New DevExpress.XtraEditors.TextEdit
        Me.txtLastName = New DevExpress.XtraEditors.TextEdit
        Me.txtCity = New DevExpress.XtraEditors.TextEdit
        Me.txtPhone = New DevExpress.XtraEditors.TextEdit
        Me.txtZip = New DevExpress.XtraEditors.TextEdit
        Me.txtKvk = New DevExpress.XtraEditors.TextEdit
        Me.txtMail = New DevExpress.XtraEditors.TextEdit
        Me.ribbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.ribbonImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.iFind = New DevExpress.XtraBars.BarButtonItem
        Me.iExit = New DevExpress.XtraBars.BarButtonItem
        Me.Help = New DevExpress.XtraBars.BarButtonItem
        Me.siStatus = New DevExpress.XtraBars.BarStaticItem
        Me.siInfo = New DevExpress.XtraBars.BarStaticItem
        Me.alignButtonGroup = New DevExpress.XtraBars.BarButtonGroup
        Me.iBoldFontStyle = New DevExpress.XtraBars.BarButtonItem
        Me.iItalicFontStyle = New DevExpress.XtraBars.BarButtonItem
        Me.iUnderlinedFontStyle = New DevExpress.XtraBars.BarButtonItem
        Me.fontStyleButtonGroup = New DevExpress.XtraBars.BarButtonGroup
        Me.iLeftTextAlign = New DevExpress.XtraBars.BarButtonItem
        Me.iCenterTextAlign = New DevExpress.XtraBars.BarButtonItem
        Me.iRightTextAlign = New DevExpress.XtraBars.BarButtonItem
        Me.rgbiSkins = New DevExpress.XtraBars.RibbonGalleryBarItem
        Me.iStop = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.iAdd = New DevExpress.XtraBars.BarButtonItem
        Me.iDelete = New DevExpress.XtraBars.BarButtonItem
        Me.iPlaceAd = New DevExpress.XtraBars.BarButtonItem
        Me.iContentAdd = New DevExpress.XtraBars.BarButtonItem
        Me.iContentRemoveTemplate = New DevExpress.XtraBars.BarButtonItem
        Me.iContentDelete = New DevExpress.XtraBars.BarButtonItem
        Me.iPlaceGroup = New DevExpress.XtraBars.BarButtonItem
        Me.iContentRemoveAccount = New DevExpress.XtraBars.BarButtonItem
        Me.iCreateAd = New DevExpress.XtraBars.BarButtonItem
        Me.dropDownAccount = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.iNavAccount = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.iEditAd = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem
        Me.iUpdates = New DevExpress.XtraBars.BarButtonItem
        Me.siCancel = New DevExpress.XtraBars.BarButtonItem
        Me.cmdSQL = New DevExpress.XtraBars.BarButtonItem
        Me.iCopy = New DevExpress.XtraBars.BarButtonItem
        Me.iDeleteAd = New DevExpress.XtraBars.BarButtonItem
        Me.iBackupDatabase = New DevExpress.XtraBars.BarButtonItem
        Me.iRestart = New DevExpress.XtraBars.BarButtonItem
        Me.iReportTicket = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem
        Me.iPasteText = New DevExpress.XtraBars.BarButtonItem
        Me.iCutText = New DevExpress.XtraBars.BarButtonItem
        Me.iCopyText = New DevExpress.XtraBars.BarButtonItem
        Me.GridGenerateGroup = New DevExpress.XtraBars.BarEditItem
        Me.repGenerateGroup = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
        Me.repGenerateGroupView = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.groupName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridGenerateAd = New DevExpress.XtraBars.BarEditItem
        Me.repGenerateAd = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
        Me.repGenerateAdView = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.iGenerate = New DevExpress.XtraBars.BarButtonItem
        Me.iImportTemplate = New DevExpress.XtraBars.BarButtonItem
        Me.ImportMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarHeaderItem1 = New DevExpress.XtraBars.BarHeaderItem
        Me.iCSVImport = New DevExpress.XtraBars.BarButtonItem
        Me.iCSVImportTitle = New DevExpress.XtraBars.BarButtonItem
        Me.iImportTemplateButton = New DevExpress.XtraBars.BarButtonItem
        Me.iImportFromLorvimexApp = New DevExpress.XtraBars.BarButtonItem
        Me.btnMarktplaatsImport = New DevExpress.XtraBars.BarButtonItem
        Me.btnMagento = New DevExpress.XtraBars.BarButtonItem
        Me.btnMijnWebWinkel = New DevExpress.XtraBars.BarButtonItem
        Me.iAdpackImport = New DevExpress.XtraBars.BarButtonItem
        Me.iExportTemplate = New DevExpress.XtraBars.BarButtonItem
        Me.ExportMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.iAdpackExport = New DevExpress.XtraBars.BarButtonItem
        Me.iSendLog = New DevExpress.XtraBars.BarButtonItem
        Me.iLicense = New DevExpress.XtraBars.BarButtonItem
        Me.iDonateCredits = New DevExpress.XtraBars.BarButtonItem
        Me.iExtractTemplateFromAd = New DevExpress.XtraBars.BarButtonItem
        Me.iDeleteAdsFromSite = New DevExpress.XtraBars.BarButtonItem
        Me.cmdCopyGroupContent = New DevExpress.XtraBars.BarButtonItem
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem
        Me.iGenerateTask = New DevExpress.XtraBars.BarButtonItem
        Me.iGenerateTaskDelete = New DevExpress.XtraBars.BarButtonItem
        Me.iListTasks = New DevExpress.XtraBars.BarButtonItem
        Me.iSynchronizeGroupItemsIncremental = New DevExpress.XtraBars.BarButtonItem
        Me.iSynchronizeGroupItemsDifferential = New DevExpress.XtraBars.BarButtonItem
        Me.groupImport = New DevExpress.XtraBars.BarButtonItem
        Me.groupExport = New DevExpress.XtraBars.BarButtonItem
        Me.btChangeGroupAd = New DevExpress.XtraBars.BarButtonItem
        Me.btChangeHeaderAd = New DevExpress.XtraBars.BarButtonItem
        Me.btDebugger = New DevExpress.XtraBars.BarButtonItem
        Me.iTemplateEdit = New DevExpress.XtraBars.BarButtonItem
        Me.cmdGroupContentEdit = New DevExpress.XtraBars.BarButtonItem
        Me.groupLinkToInvisibleAd = New DevExpress.XtraBars.BarButtonItem
        Me.iScrapeMarktplaats = New DevExpress.XtraBars.BarButtonItem
        Me.iMijnWebWinkelScraper = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem
        Me.iSynchronizeGroupItems = New DevExpress.XtraBars.BarButtonItem
        Me.iFixTemplateHTML = New DevExpress.XtraBars.BarButtonItem
        Me.iAutoLinkBareAds = New DevExpress.XtraBars.BarButtonItem
        Me.btnLog = New DevExpress.XtraBars.BarButtonItem
        Me.cmdPlayerWizard = New DevExpress.XtraBars.BarButtonItem
        Me.btnOk = New DevExpress.XtraBars.BarButtonItem
        Me.btnCancel = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem
        Me.cmdWizard = New DevExpress.XtraBars.BarButtonItem
        Me.btnExcel = New DevExpress.XtraBars.BarButtonItem
        Me.btnCleanDatabase = New DevExpress.XtraBars.BarButtonItem
        Me.btnCompressDatabase = New DevExpress.XtraBars.BarButtonItem
        Me.btnHelp = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem
        Me.btnFixLastPlaced = New DevExpress.XtraBars.BarButtonItem
        Me.btnReportAd = New DevExpress.XtraBars.BarButtonItem
        Me.btnDebug = New DevExpress.XtraBars.BarToggleSwitchItem
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem
        Me.ribbonImageCollectionLarge = New DevExpress.Utils.ImageCollection(Me.components)
        Me.pageCatAdsTools = New DevExpress.XtraBars.Ribbon.RibbonPageCategory
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.iImportAd = New DevExpress.XtraBars.BarButtonItem
        Me.iExportAd = New DevExpress.XtraBars.BarButtonItem
        Me.pgSelectedAdsTools = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.pageCatGroupTools = New DevExpress.XtraBars.Ribbon.RibbonPageCategory
        Me.pageGroupsCreateItems = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.grpGenerateItems = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.pageCatGroupContent = New DevExpress.XtraBars.Ribbon.RibbonPageCategory
        Me.pageGroupcontent = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup13 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.pageCatGroups = New DevExpress.XtraBars.Ribbon.RibbonPageCategory
        Me.pageGroups = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup14 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.pageCatEdit = New DevExpress.XtraBars.Ribbon.RibbonPageCategory
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.formatRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.homeRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.groupAds = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.GroupContentPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.exitRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.tasksRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.helpRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.helpRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.skinsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.MaintenancePageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.groupHelpModules = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.SupportRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage
        Me.SupportRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.repAccounts = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.ribbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar
        Me.ToolTipController2 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.txtAddress = New DevExpress.XtraEditors.TextEdit
        Me.checkPersonal = New DevExpress.XtraEditors.CheckEdit
        Me.txtIban = New DevExpress.XtraEditors.TextEdit
        Me.txtBtw = New DevExpress.XtraEditors.TextEdit
        Me.txtWeb = New DevExpress.XtraEditors.TextEdit
        Me.txtFacebook = New DevExpress.XtraEditors.TextEdit
        Me.txtTwitter = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem35 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem38 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem37 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem40 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem39 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem36 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem10 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem11 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem13 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem41 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem42 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem43 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem12 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem14 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl
        Me.richFooter = New DevExpress.XtraRichEdit.RichEditControl
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl
        Me.txtRaportEmail = New System.Windows.Forms.TextBox
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton
        Me.btnChooseDatabase = New DevExpress.XtraEditors.SimpleButton
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl
        Me.cmdCondition = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cmbDelivery = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cmbPriceType = New DevExpress.XtraEditors.ComboBoxEdit
        Me.chkCustomizableControls = New DevExpress.XtraEditors.CheckEdit
        Me.cmbLanguage = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cmdResetControls = New DevExpress.XtraEditors.SimpleButton
        Me.chkTestMode = New DevExpress.XtraEditors.CheckEdit
        Me.cmbFindPanelParserKind = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cmbFindPanelBehavior = New DevExpress.XtraEditors.ComboBoxEdit
        Me.txtStandardShippingCosts = New DevExpress.XtraEditors.TextEdit
        Me.txtTransport = New DevExpress.XtraEditors.ComboBoxEdit
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator
        Me.LayoutControlItemParserKind = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItemPanelBehavior = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl
        Me.CountDown1 = New Lorvimex.CountDown
        Me.BackstageViewClientControl2 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.gridPluginsSettings = New DevExpress.XtraGrid.GridControl
        Me.gridPluginsSettingsView = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colPluginName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GroupControl6 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl7 = New DevExpress.XtraLayout.LayoutControl
        Me.txtRetries = New DevExpress.XtraEditors.TextEdit
        Me.chkManualPlace = New DevExpress.XtraEditors.CheckEdit
        Me.chkPayOneClick = New DevExpress.XtraEditors.CheckEdit
        Me.chkManualLogin = New DevExpress.XtraEditors.CheckEdit
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl7 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl6 = New DevExpress.XtraLayout.LayoutControl
        Me.txtTimeslotDays = New System.Windows.Forms.TextBox
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl
        Me.chkTimeslotIgnoreOnDefault = New DevExpress.XtraEditors.CheckEdit
        Me.chkAutoDeletePlugin = New DevExpress.XtraEditors.CheckEdit
        Me.rgAutoDeletePlugin = New DevExpress.XtraEditors.RadioGroup
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.BackstageViewClientControl3 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl
        Me.GroupControl8 = New DevExpress.XtraEditors.GroupControl
        Me.btnActivateProfile = New DevExpress.XtraEditors.SimpleButton
        Me.btnDeleteProfile = New DevExpress.XtraEditors.SimpleButton
        Me.btnAddProfile = New DevExpress.XtraEditors.SimpleButton
        Me.gridProfiles = New DevExpress.XtraGrid.GridControl
        Me.gridViewProfiles = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colProfileId = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colProfileName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.PanelControl6 = New DevExpress.XtraEditors.PanelControl
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl
        Me.BackstageViewClientControl4 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl
        Me.PanelControl7 = New DevExpress.XtraEditors.PanelControl
        Me.GroupControl9 = New DevExpress.XtraEditors.GroupControl
        Me.LayoutControl8 = New DevExpress.XtraLayout.LayoutControl
        Me.GroupControl11 = New DevExpress.XtraEditors.GroupControl
        Me.btnBackupProtect = New DevExpress.XtraEditors.SimpleButton
        Me.bntBackupDelete = New DevExpress.XtraEditors.SimpleButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnRestoreBackup = New DevExpress.XtraEditors.SimpleButton
        Me.lstBackups = New System.Windows.Forms.ListBox
        Me.btnBackupSaveAs = New DevExpress.XtraEditors.SimpleButton
        Me.GroupControl10 = New DevExpress.XtraEditors.GroupControl
        Me.Label3 = New System.Windows.Forms.Label
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBackupFrequency = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBackupCount = New System.Windows.Forms.TextBox
        Me.chkAutoBackup = New DevExpress.XtraEditors.CheckEdit
        Me.txtBackupPath = New System.Windows.Forms.TextBox
        Me.btnBackup = New DevExpress.XtraEditors.SimpleButton
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem
        Me.GroupControl12 = New DevExpress.XtraEditors.GroupControl
        Me.PanelControl9 = New DevExpress.XtraEditors.PanelControl
        Me.PanelControl8 = New DevExpress.XtraEditors.PanelControl
        Me.BackstageViewTabItem1 = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem
        Me.BackstageViewTabItem2 = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem
        Me.BackstageViewTabItem3 = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem
        Me.BackstageViewTabItem4 = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem
        Me.cmdExit = New DevExpress.XtraBars.Ribbon.BackstageViewButtonItem
        Me.SqlControl = New Lorvimex.SQL
        Me.Groups1 = New Lorvimex.Pages.Groups
        Me.Template1 = New Lorvimex.Pages.Template
        Me.popupControlContainer2 = New DevExpress.XtraBars.PopupControlContainer(Me.components)
        Me.buttonEdit = New DevExpress.XtraEditors.ButtonEdit
        Me.popupControlContainer1 = New DevExpress.XtraBars.PopupControlContainer(Me.components)
        Me.someLabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.someLabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.Accounts1 = New Lorvimex.Pages.Accounts
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.appMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.Toast = New DevExpress.XtraBars.Alerter.AlertControl(Me.components)
        Me.WaitScreen = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Lorvimex.WaitForm), True, True)
        Me.RadialMenu1 = New DevExpress.XtraBars.Ribbon.RadialMenu(Me.components)
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.WizardManager = New DevExpress.Utils.VisualEffects.AdornerUIManager(Me.components)
        Me.Wizard = New DevExpress.Utils.VisualEffects.Badge
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.AutoBackupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.WorkspaceManager1 = New DevExpress.Utils.WorkspaceManager(Me.components)
        Me.btnSyncFeatures = New DevExpress.XtraBars.BarSubItem
        Me.btnSyncFeaturesAdd = New DevExpress.XtraBars.BarButtonItem
        Me.btnSyncFeaturesReplace = New DevExpress.XtraBars.BarButtonItem
        CType(Me.splitContainerControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainerControl.SuspendLayout()
        CType(Me.navBarControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrowserTabStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BrowserTabStrip.SuspendLayout()
        CType(Me.BackstageViewControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackstageViewControl1.SuspendLayout()
        Me.BackstageViewClientControl1.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControl13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl13.SuspendLayout()
        CType(Me.LayoutControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl9.SuspendLayout()
        CType(Me.txtFirstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKvk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribbonImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropDownAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repGenerateGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repGenerateGroupView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repGenerateAd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repGenerateAdView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribbonImageCollectionLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkPersonal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIban.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBtw.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFacebook.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTwitter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl4.SuspendLayout()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.cmdCondition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDelivery.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPriceType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCustomizableControls.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTestMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFindPanelParserKind.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFindPanelBehavior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStandardShippingCosts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTransport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemParserKind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemPanelBehavior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackstageViewClientControl2.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.gridPluginsSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPluginsSettingsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl6.SuspendLayout()
        CType(Me.LayoutControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl7.SuspendLayout()
        CType(Me.txtRetries.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkManualPlace.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPayOneClick.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkManualLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl7.SuspendLayout()
        CType(Me.LayoutControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl6.SuspendLayout()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl5.SuspendLayout()
        CType(Me.chkTimeslotIgnoreOnDefault.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutoDeletePlugin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgAutoDeletePlugin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackstageViewClientControl3.SuspendLayout()
        CType(Me.PanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl4.SuspendLayout()
        CType(Me.GroupControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl8.SuspendLayout()
        CType(Me.gridProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BackstageViewClientControl4.SuspendLayout()
        CType(Me.PanelControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl7.SuspendLayout()
        CType(Me.GroupControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl9.SuspendLayout()
        CType(Me.LayoutControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl8.SuspendLayout()
        CType(Me.GroupControl11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl11.SuspendLayout()
        CType(Me.GroupControl10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl10.SuspendLayout()
        CType(Me.chkAutoBackup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popupControlContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupControlContainer2.SuspendLayout()
        CType(Me.buttonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.popupControlContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupControlContainer1.SuspendLayout()
        CType(Me.appMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadialMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WizardManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splitContainerControl
        '
        resources.ApplyResources(Me.splitContainerControl, "splitContainerControl")
        Me.splitContainerControl.Name = "splitContainerControl"
        '
        'splitContainerControl.Panel1
        '
        Me.splitContainerControl.Panel1.Controls.Add(Me.navBarControl)
        resources.ApplyResources(Me.splitContainerControl.Panel1, "splitContainerControl.Panel1")
        '
        'splitContainerControl.Panel2
        '
        Me.splitContainerControl.Panel2.Controls.Add(Me.BrowserTabStrip)
        Me.splitContainerControl.Panel2.Controls.Add(Me.BackstageViewControl1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.SqlControl)
        Me.splitContainerControl.Panel2.Controls.Add(Me.Groups1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.NewTemplate1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.Template1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.popupControlContainer2)
        Me.splitContainerControl.Panel2.Controls.Add(Me.popupControlContainer1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.Accounts1)
        Me.splitContainerControl.Panel2.Controls.Add(Me.ComboBox1)
        resources.ApplyResources(Me.splitContainerControl.Panel2, "splitContainerControl.Panel2")
        Me.splitContainerControl.SplitterPosition = 132
        '
        'navBarControl
        '
        Me.navBarControl.ActiveGroup = Me.groupAdmin
        Me.navBarControl.Appearance.ItemActive.BackColor = System.Drawing.Color.Blue
        Me.navBarControl.Appearance.ItemActive.Options.UseBackColor = True
        resources.ApplyResources(Me.navBarControl, "navBarControl")
        Me.navBarControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.groupAdmin})
        Me.navBarControl.HotTrackedGroupCursor = System.Windows.Forms.Cursors.No
        Me.navBarControl.HotTrackedItemCursor = System.Windows.Forms.Cursors.Arrow
        Me.navBarControl.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.inboxItem, Me.outboxItem, Me.draftsItem, Me.trashItem, Me.calendarItem, Me.navitemGroup, Me.navItemAccount, Me.navItemTemplate, Me.navItemAds})
        Me.navBarControl.LargeImages = Me.navbarImageList2
        Me.navBarControl.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInControl
        Me.navBarControl.Name = "navBarControl"
        Me.navBarControl.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.navBarControl.OptionsNavPane.ShowExpandButton = False
        Me.navBarControl.OptionsNavPane.ShowOverflowButton = False
        Me.navBarControl.OptionsNavPane.ShowOverflowPanel = False
        Me.navBarControl.OptionsNavPane.ShowSplitter = False
        Me.navBarControl.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.NavigationPane
        Me.navBarControl.View = New DevExpress.XtraNavBar.ViewInfo.SkinNavigationPaneViewInfoRegistrator
        '
        'groupAdmin
        '
        resources.ApplyResources(Me.groupAdmin, "groupAdmin")
        Me.groupAdmin.Expanded = True
        Me.groupAdmin.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.LargeIconsList
        Me.groupAdmin.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.navItemAccount), New DevExpress.XtraNavBar.NavBarItemLink(Me.navItemTemplate), New DevExpress.XtraNavBar.NavBarItemLink(Me.navitemGroup), New DevExpress.XtraNavBar.NavBarItemLink(Me.navItemAds)})
        Me.groupAdmin.Name = "groupAdmin"
        Me.groupAdmin.NavigationPaneVisible = False
        '
        'navItemAccount
        '
        resources.ApplyResources(Me.navItemAccount, "navItemAccount")
        Me.navItemAccount.ImageOptions.LargeImageIndex = 3
        Me.navItemAccount.Name = "navItemAccount"
        '
        'navItemTemplate
        '
        resources.ApplyResources(Me.navItemTemplate, "navItemTemplate")
        Me.navItemTemplate.ImageOptions.LargeImageIndex = 1
        Me.navItemTemplate.Name = "navItemTemplate"
        '
        'navitemGroup
        '
        resources.ApplyResources(Me.navitemGroup, "navitemGroup")
        Me.navitemGroup.ImageOptions.LargeImageIndex = 0
        Me.navitemGroup.Name = "navitemGroup"
        '
        'navItemAds
        '
        resources.ApplyResources(Me.navItemAds, "navItemAds")
        Me.navItemAds.ImageOptions.LargeImageIndex = 2
        Me.navItemAds.Name = "navItemAds"
        Me.navItemAds.Visible = False
        '
        'inboxItem
        '
        resources.ApplyResources(Me.inboxItem, "inboxItem")
        Me.inboxItem.ImageOptions.SmallImageIndex = 0
        Me.inboxItem.Name = "inboxItem"
        '
        'outboxItem
        '
        resources.ApplyResources(Me.outboxItem, "outboxItem")
        Me.outboxItem.ImageOptions.SmallImageIndex = 1
        Me.outboxItem.Name = "outboxItem"
        '
        'draftsItem
        '
        resources.ApplyResources(Me.draftsItem, "draftsItem")
        Me.draftsItem.ImageOptions.SmallImageIndex = 2
        Me.draftsItem.Name = "draftsItem"
        '
        'trashItem
        '
        resources.ApplyResources(Me.trashItem, "trashItem")
        Me.trashItem.ImageOptions.SmallImageIndex = 3
        Me.trashItem.Name = "trashItem"
        '
        'calendarItem
        '
        resources.ApplyResources(Me.calendarItem, "calendarItem")
        Me.calendarItem.ImageOptions.SmallImageIndex = 4
        Me.calendarItem.Name = "calendarItem"
        '
        'navbarImageList2
        '
        Me.navbarImageList2.ImageStream = CType(resources.GetObject("navbarImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.navbarImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.navbarImageList2.Images.SetKeyName(0, "index.png")
        Me.navbarImageList2.Images.SetKeyName(1, "document_into.png")
        Me.navbarImageList2.Images.SetKeyName(2, "text_rich_colored.png")
        Me.navbarImageList2.Images.SetKeyName(3, "id_cards.png")
        '
        'BrowserTabStrip
        '
        resources.ApplyResources(Me.BrowserTabStrip, "BrowserTabStrip")
        Me.BrowserTabStrip.Name = "BrowserTabStrip"
        Me.BrowserTabStrip.SelectedTabPage = Me.MainBrowserTabPage
        Me.BrowserTabStrip.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.MainBrowserTabPage})
        '
        'MainBrowserTabPage
        '
        resources.ApplyResources(Me.MainBrowserTabPage, "MainBrowserTabPage")
        '
        'NewTemplate1
        '
        resources.ApplyResources(Me.NewTemplate1, "NewTemplate1")
        Me.NewTemplate1.EditMode = False
        Me.NewTemplate1.Name = "NewTemplate1"
        Me.NewTemplate1.OnClose = Nothing
        Me.NewTemplate1.Templates = Nothing
        '
        'MainBrowserTabPage
        '
        resources.ApplyResources(Me.MainBrowserTabPage, "MainBrowserTabPage")
        Me.MainBrowserTabPage.Name = "MainBrowserTabPage"
        '
        'BackstageViewControl1
        '
        Me.BackstageViewControl1.Controls.Add(Me.BackstageViewClientControl1)
        Me.BackstageViewControl1.Controls.Add(Me.BackstageViewClientControl2)
        Me.BackstageViewControl1.Controls.Add(Me.BackstageViewClientControl3)
        Me.BackstageViewControl1.Controls.Add(Me.BackstageViewClientControl4)
        Me.BackstageViewControl1.Items.Add(Me.BackstageViewTabItem1)
        Me.BackstageViewControl1.Items.Add(Me.BackstageViewTabItem2)
        Me.BackstageViewControl1.Items.Add(Me.BackstageViewTabItem3)
        Me.BackstageViewControl1.Items.Add(Me.BackstageViewTabItem4)
        Me.BackstageViewControl1.Items.Add(Me.cmdExit)
        resources.ApplyResources(Me.BackstageViewControl1, "BackstageViewControl1")
        Me.BackstageViewControl1.Name = "BackstageViewControl1"
        Me.BackstageViewControl1.OwnerControl = Me.ribbonControl
        Me.BackstageViewControl1.SelectedTab = Me.BackstageViewTabItem2
        Me.BackstageViewControl1.SelectedTabIndex = 1
        '
        'BackstageViewClientControl1
        '
        Me.BackstageViewClientControl1.Controls.Add(Me.PanelControl1)
        resources.ApplyResources(Me.BackstageViewClientControl1, "BackstageViewClientControl1")
        Me.BackstageViewClientControl1.Name = "BackstageViewClientControl1"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.GroupControl13)
        Me.PanelControl1.Controls.Add(Me.GroupControl4)
        Me.PanelControl1.Controls.Add(Me.GroupControl3)
        Me.PanelControl1.Controls.Add(Me.GroupControl2)
        Me.PanelControl1.Controls.Add(Me.GroupControl1)
        Me.PanelControl1.Controls.Add(Me.PanelControl3)
        Me.PanelControl1.Controls.Add(Me.PanelControl2)
        Me.PanelControl1.Controls.Add(Me.CountDown1)
        resources.ApplyResources(Me.PanelControl1, "PanelControl1")
        Me.PanelControl1.Name = "PanelControl1"
        '
        'GroupControl13
        '
        Me.GroupControl13.Controls.Add(Me.LayoutControl9)
        resources.ApplyResources(Me.GroupControl13, "GroupControl13")
        Me.GroupControl13.Name = "GroupControl13"
        '
        'LayoutControl9
        '
        Me.LayoutControl9.AllowCustomization = False
        Me.LayoutControl9.Controls.Add(Me.txtFirstName)
        Me.LayoutControl9.Controls.Add(Me.txtLastName)
        Me.LayoutControl9.Controls.Add(Me.txtCity)
        Me.LayoutControl9.Controls.Add(Me.txtPhone)
        Me.LayoutControl9.Controls.Add(Me.txtZip)
        Me.LayoutControl9.Controls.Add(Me.txtKvk)
        Me.LayoutControl9.Controls.Add(Me.txtMail)
        Me.LayoutControl9.Controls.Add(Me.txtAddress)
        Me.LayoutControl9.Controls.Add(Me.checkPersonal)
        Me.LayoutControl9.Controls.Add(Me.txtIban)
        Me.LayoutControl9.Controls.Add(Me.txtBtw)
        Me.LayoutControl9.Controls.Add(Me.txtWeb)
        Me.LayoutControl9.Controls.Add(Me.txtFacebook)
        Me.LayoutControl9.Controls.Add(Me.txtTwitter)
        resources.ApplyResources(Me.LayoutControl9, "LayoutControl9")
        Me.LayoutControl9.Name = "LayoutControl9"
        Me.LayoutControl9.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1830, 581, 450, 400))
        Me.LayoutControl9.Root = Me.LayoutControlGroup9
        '
        'txtFirstName
        '
        resources.ApplyResources(Me.txtFirstName, "txtFirstName")
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.StyleController = Me.LayoutControl9
        '
        'txtLastName
        '
        resources.ApplyResources(Me.txtLastName, "txtLastName")
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.StyleController = Me.LayoutControl9
        '
        'txtCity
        '
        resources.ApplyResources(Me.txtCity, "txtCity")
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Properties.Mask.EditMask = resources.GetString("txtCity.Properties.Mask.EditMask")
        Me.txtCity.Properties.Mask.MaskType = CType(resources.GetObject("txtCity.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtCity.StyleController = Me.LayoutControl9
        '
        'txtPhone
        '
        resources.ApplyResources(Me.txtPhone, "txtPhone")
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()

    End Sub

End Class
