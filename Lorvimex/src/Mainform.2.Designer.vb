Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Properties.Mask.EditMask = resources.GetString("txtPhone.Properties.Mask.EditMask")
        Me.txtPhone.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtZip, "txtZip")
        Me.txtZip.Name = "txtZip"
        Me.txtZip.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtKvk, "txtKvk")
        Me.txtKvk.Name = "txtKvk"
        Me.txtKvk.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtMail, "txtMail")
        Me.txtMail.MenuManager = Me.ribbonControl
        Me.txtMail.Name = "txtMail"
        Me.txtMail.StyleController = Me.LayoutControl9
        '
        'ribbonControl
        '
        Me.ribbonControl.ApplicationButtonDropDownControl = Me.BackstageViewControl1
        resources.ApplyResources(Me.ribbonControl, "ribbonControl")
        Me.ribbonControl.ExpandCollapseItem.Id = 0
        Me.ribbonControl.Images = Me.ribbonImageCollection
        Me.ribbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ribbonControl.ExpandCollapseItem, Me.ribbonControl.SearchEditItem, Me.iFind, Me.iExit, Me.Help, Me.siStatus, Me.siInfo, Me.alignButtonGroup, Me.iBoldFontStyle, Me.iItalicFontStyle, Me.iUnderlinedFontStyle, Me.fontStyleButtonGroup, Me.iLeftTextAlign, Me.iCenterTextAlign, Me.iRightTextAlign, Me.rgbiSkins, Me.iStop, Me.BarButtonItem2, Me.iAdd, Me.iDelete, Me.iPlaceAd, Me.iContentAdd, Me.iContentRemoveTemplate, Me.iContentDelete, Me.iPlaceGroup, Me.iContentRemoveAccount, Me.iCreateAd, Me.iNavAccount, Me.BarButtonItem1, Me.iEditAd, Me.BarButtonItem3, Me.BarButtonItem4, Me.iUpdates, Me.siCancel, Me.cmdSQL, Me.iCopy, Me.iDeleteAd, Me.iBackupDatabase, Me.iRestart, Me.iReportTicket, Me.BarButtonItem5, Me.iPasteText, Me.iCutText, Me.iCopyText, Me.GridGenerateGroup, Me.GridGenerateAd, Me.iGenerate, Me.iImportTemplate, Me.iExportTemplate, Me.iSendLog, Me.iLicense, Me.iDonateCredits, Me.iExtractTemplateFromAd, Me.iDeleteAdsFromSite, Me.cmdCopyGroupContent, Me.BarEditItem1, Me.iGenerateTask, Me.iGenerateTaskDelete, Me.iListTasks, Me.iSynchronizeGroupItemsIncremental, Me.iSynchronizeGroupItemsDifferential, Me.groupImport, Me.groupExport, Me.btChangeGroupAd, Me.btChangeHeaderAd, Me.btDebugger, Me.iTemplateEdit, Me.cmdGroupContentEdit, Me.groupLinkToInvisibleAd, Me.iScrapeMarktplaats, Me.iMijnWebWinkelScraper, Me.BarButtonItem9, Me.BarButtonItem10, Me.iSynchronizeGroupItems, Me.btnMagento, Me.iFixTemplateHTML, Me.iCSVImport, Me.iImportTemplateButton, Me.iCSVImportTitle, Me.iAutoLinkBareAds, Me.btnLog, Me.cmdPlayerWizard, Me.iImportFromLorvimexApp, Me.BarHeaderItem1, Me.btnMarktplaatsImport, Me.btnMijnWebWinkel, Me.btnOk, Me.btnCancel, Me.BarButtonItem11, Me.cmdWizard, Me.btnExcel, Me.btnCleanDatabase, Me.btnCompressDatabase, Me.btnHelp, Me.BarButtonItem12, Me.btnFixLastPlaced, Me.btnReportAd, Me.btnDebug, Me.iAdpackImport, Me.iAdpackExport, Me.BarButtonItem6, Me.btnSyncFeatures, Me.btnSyncFeaturesAdd, Me.btnSyncFeaturesReplace})
        Me.ribbonControl.LargeImages = Me.ribbonImageCollectionLarge
        Me.ribbonControl.MaxItemId = 184
        Me.ribbonControl.Name = "ribbonControl"
        Me.ribbonControl.PageCategories.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageCategory() {Me.pageCatAdsTools, Me.pageCatGroupTools, Me.pageCatGroupContent, Me.pageCatGroups, Me.pageCatEdit})
        Me.ribbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.homeRibbonPage, Me.tasksRibbonPage, Me.helpRibbonPage, Me.SupportRibbonPage})
        Me.ribbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repAccounts, Me.repGenerateGroup, Me.repGenerateAd, Me.RepositoryItemComboBox1})
        Me.ribbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.MacOffice
        Me.ribbonControl.ShowDisplayOptionsMenuButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.ribbonControl.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.ribbonControl.ShowToolbarCustomizeItem = False
        Me.ribbonControl.StatusBar = Me.ribbonStatusBar
        Me.ribbonControl.Toolbar.ShowCustomizeItem = False
        Me.ribbonControl.ToolTipController = Me.ToolTipController2
        '
        'ribbonImageCollection
        '
        Me.ribbonImageCollection.ImageStream = CType(resources.GetObject("ribbonImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ribbonImageCollection.Images.SetKeyName(0, "Ribbon_New_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(1, "Ribbon_Open_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(2, "Ribbon_Close_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(3, "Ribbon_Find_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(4, "Ribbon_Save_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(5, "Ribbon_SaveAs_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(6, "Ribbon_Exit_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(7, "Ribbon_Content_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(8, "Ribbon_Info_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(9, "Ribbon_Bold_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(10, "Ribbon_Italic_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(11, "Ribbon_Underline_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(12, "Ribbon_AlignLeft_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(13, "Ribbon_AlignCenter_16x16.png")
        Me.ribbonImageCollection.Images.SetKeyName(14, "Ribbon_AlignRight_16x16.png")
        '
        'iFind
        '
        resources.ApplyResources(Me.iFind, "iFind")
        Me.iFind.Id = 15
        Me.iFind.ImageOptions.ImageIndex = CType(resources.GetObject("iFind.ImageOptions.ImageIndex"), Integer)
        Me.iFind.ImageOptions.LargeImageIndex = CType(resources.GetObject("iFind.ImageOptions.LargeImageIndex"), Integer)
        Me.iFind.Name = "iFind"
        Me.iFind.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'iExit
        '
        resources.ApplyResources(Me.iExit, "iExit")
        Me.iExit.Id = 20
        Me.iExit.ImageOptions.ImageIndex = CType(resources.GetObject("iExit.ImageOptions.ImageIndex"), Integer)
        Me.iExit.ImageOptions.LargeImageIndex = CType(resources.GetObject("iExit.ImageOptions.LargeImageIndex"), Integer)
        Me.iExit.Name = "iExit"
        Me.iExit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'Help
        '
        resources.ApplyResources(Me.Help, "Help")
        Me.Help.Enabled = False
        Me.Help.Id = 24
        Me.Help.ImageOptions.Image = CType(resources.GetObject("Help.ImageOptions.Image"), System.Drawing.Image)
        Me.Help.ImageOptions.ImageIndex = CType(resources.GetObject("Help.ImageOptions.ImageIndex"), Integer)
        Me.Help.ImageOptions.LargeImage = CType(resources.GetObject("Help.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.Help.ImageOptions.LargeImageIndex = CType(resources.GetObject("Help.ImageOptions.LargeImageIndex"), Integer)
        Me.Help.Name = "Help"
        '
        'siStatus
        '
        resources.ApplyResources(Me.siStatus, "siStatus")
        Me.siStatus.Id = 31
        Me.siStatus.Name = "siStatus"
        '
        'siInfo
        '
        Me.siInfo.Id = 32
        Me.siInfo.Name = "siInfo"
        '
        'alignButtonGroup
        '
        resources.ApplyResources(Me.alignButtonGroup, "alignButtonGroup")
        Me.alignButtonGroup.Enabled = False
        Me.alignButtonGroup.Id = 52
        Me.alignButtonGroup.ItemLinks.Add(Me.iBoldFontStyle)
        Me.alignButtonGroup.ItemLinks.Add(Me.iItalicFontStyle)
        Me.alignButtonGroup.ItemLinks.Add(Me.iUnderlinedFontStyle)
        Me.alignButtonGroup.Name = "alignButtonGroup"
        '
        'iBoldFontStyle
        '
        resources.ApplyResources(Me.iBoldFontStyle, "iBoldFontStyle")
        Me.iBoldFontStyle.Enabled = False
        Me.iBoldFontStyle.Id = 53
        Me.iBoldFontStyle.ImageOptions.ImageIndex = CType(resources.GetObject("iBoldFontStyle.ImageOptions.ImageIndex"), Integer)
        Me.iBoldFontStyle.Name = "iBoldFontStyle"
        '
        'iItalicFontStyle
        '
        resources.ApplyResources(Me.iItalicFontStyle, "iItalicFontStyle")
        Me.iItalicFontStyle.Enabled = False
        Me.iItalicFontStyle.Id = 54
        Me.iItalicFontStyle.ImageOptions.ImageIndex = CType(resources.GetObject("iItalicFontStyle.ImageOptions.ImageIndex"), Integer)
        Me.iItalicFontStyle.Name = "iItalicFontStyle"
        '
        'iUnderlinedFontStyle
        '
        resources.ApplyResources(Me.iUnderlinedFontStyle, "iUnderlinedFontStyle")
        Me.iUnderlinedFontStyle.Enabled = False
        Me.iUnderlinedFontStyle.Id = 55
        Me.iUnderlinedFontStyle.ImageOptions.ImageIndex = CType(resources.GetObject("iUnderlinedFontStyle.ImageOptions.ImageIndex"), Integer)
        Me.iUnderlinedFontStyle.Name = "iUnderlinedFontStyle"
        '
        'fontStyleButtonGroup
        '
        resources.ApplyResources(Me.fontStyleButtonGroup, "fontStyleButtonGroup")
        Me.fontStyleButtonGroup.Enabled = False
        Me.fontStyleButtonGroup.Id = 56
        Me.fontStyleButtonGroup.ItemLinks.Add(Me.iLeftTextAlign)
        Me.fontStyleButtonGroup.ItemLinks.Add(Me.iCenterTextAlign)
        Me.fontStyleButtonGroup.ItemLinks.Add(Me.iRightTextAlign)
        Me.fontStyleButtonGroup.Name = "fontStyleButtonGroup"
        '
        'iLeftTextAlign
        '
        resources.ApplyResources(Me.iLeftTextAlign, "iLeftTextAlign")
        Me.iLeftTextAlign.Enabled = False
        Me.iLeftTextAlign.Id = 57
        Me.iLeftTextAlign.ImageOptions.ImageIndex = CType(resources.GetObject("iLeftTextAlign.ImageOptions.ImageIndex"), Integer)
        Me.iLeftTextAlign.Name = "iLeftTextAlign"
        '
        'iCenterTextAlign
        '
        resources.ApplyResources(Me.iCenterTextAlign, "iCenterTextAlign")
        Me.iCenterTextAlign.Enabled = False
        Me.iCenterTextAlign.Id = 58
        Me.iCenterTextAlign.ImageOptions.ImageIndex = CType(resources.GetObject("iCenterTextAlign.ImageOptions.ImageIndex"), Integer)
        Me.iCenterTextAlign.Name = "iCenterTextAlign"
        '
        'iRightTextAlign
        '
        resources.ApplyResources(Me.iRightTextAlign, "iRightTextAlign")
        Me.iRightTextAlign.Enabled = False
        Me.iRightTextAlign.Id = 59
        Me.iRightTextAlign.ImageOptions.ImageIndex = CType(resources.GetObject("iRightTextAlign.ImageOptions.ImageIndex"), Integer)
        Me.iRightTextAlign.Name = "iRightTextAlign"
        '
        'rgbiSkins
        '
        resources.ApplyResources(Me.rgbiSkins, "rgbiSkins")
        Me.rgbiSkins.Gallery.AllowHoverImages = True
        Me.rgbiSkins.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseFont = True
        Me.rgbiSkins.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseTextOptions = True
        Me.rgbiSkins.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.rgbiSkins.Gallery.ColumnCount = 4
        Me.rgbiSkins.Gallery.FixedHoverImageSize = False
        Me.rgbiSkins.Gallery.ImageSize = New System.Drawing.Size(32, 17)
        Me.rgbiSkins.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.rgbiSkins.Gallery.RowCount = 4
        Me.rgbiSkins.Id = 60
        Me.rgbiSkins.Name = "rgbiSkins"
        '
        'iStop
        '
        resources.ApplyResources(Me.iStop, "iStop")
        Me.iStop.Enabled = False
        Me.iStop.Id = 64
        Me.iStop.ImageOptions.LargeImage = CType(resources.GetObject("iStop.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iStop.Name = "iStop"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Id = 65
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'iAdd
        '
        resources.ApplyResources(Me.iAdd, "iAdd")
        Me.iAdd.Enabled = False
        Me.iAdd.Id = 69
        Me.iAdd.ImageOptions.LargeImage = CType(resources.GetObject("iAdd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iAdd.Name = "iAdd"
        '
        'iDelete
        '
        resources.ApplyResources(Me.iDelete, "iDelete")
        Me.iDelete.Enabled = False
        Me.iDelete.Id = 71
        Me.iDelete.ImageOptions.LargeImage = CType(resources.GetObject("iDelete.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iDelete.Name = "iDelete"
        '
        'iPlaceAd
        '
        resources.ApplyResources(Me.iPlaceAd, "iPlaceAd")
        Me.iPlaceAd.Enabled = False
        Me.iPlaceAd.Id = 73
        Me.iPlaceAd.ImageOptions.LargeImage = CType(resources.GetObject("iPlaceAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iPlaceAd.Name = "iPlaceAd"
        Me.iPlaceAd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iContentAdd
        '
        resources.ApplyResources(Me.iContentAdd, "iContentAdd")
        Me.iContentAdd.Enabled = False
        Me.iContentAdd.Id = 74
        Me.iContentAdd.ImageOptions.LargeImage = CType(resources.GetObject("iContentAdd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iContentAdd.Name = "iContentAdd"
        '
        'iContentRemoveTemplate
        '
        resources.ApplyResources(Me.iContentRemoveTemplate, "iContentRemoveTemplate")
        Me.iContentRemoveTemplate.Enabled = False
        Me.iContentRemoveTemplate.Id = 75
        Me.iContentRemoveTemplate.ImageOptions.Image = CType(resources.GetObject("iContentRemoveTemplate.ImageOptions.Image"), System.Drawing.Image)
        Me.iContentRemoveTemplate.ImageOptions.LargeImage = CType(resources.GetObject("iContentRemoveTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iContentRemoveTemplate.Name = "iContentRemoveTemplate"
        Me.iContentRemoveTemplate.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'iContentDelete
        '
        resources.ApplyResources(Me.iContentDelete, "iContentDelete")
        Me.iContentDelete.Enabled = False
        Me.iContentDelete.Id = 76
        Me.iContentDelete.ImageOptions.LargeImage = CType(resources.GetObject("iContentDelete.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iContentDelete.Name = "iContentDelete"
        '
        'iPlaceGroup
        '
        resources.ApplyResources(Me.iPlaceGroup, "iPlaceGroup")
        Me.iPlaceGroup.Enabled = False
        Me.iPlaceGroup.Id = 77
        Me.iPlaceGroup.ImageOptions.LargeImage = CType(resources.GetObject("iPlaceGroup.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iPlaceGroup.Name = "iPlaceGroup"
        '
        'iContentRemoveAccount
        '
        resources.ApplyResources(Me.iContentRemoveAccount, "iContentRemoveAccount")
        Me.iContentRemoveAccount.Enabled = False
        Me.iContentRemoveAccount.Id = 78
        Me.iContentRemoveAccount.ImageOptions.Image = CType(resources.GetObject("iContentRemoveAccount.ImageOptions.Image"), System.Drawing.Image)
        Me.iContentRemoveAccount.ImageOptions.LargeImage = CType(resources.GetObject("iContentRemoveAccount.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iContentRemoveAccount.Name = "iContentRemoveAccount"
        Me.iContentRemoveAccount.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'iCreateAd
        '
        Me.iCreateAd.ActAsDropDown = True
        Me.iCreateAd.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.iCreateAd, "iCreateAd")
        Me.iCreateAd.DropDownControl = Me.dropDownAccount
        Me.iCreateAd.Enabled = False
        Me.iCreateAd.Id = 80
        Me.iCreateAd.ImageOptions.LargeImage = CType(resources.GetObject("iCreateAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iCreateAd.Name = "iCreateAd"
        Me.iCreateAd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'dropDownAccount
        '
        Me.dropDownAccount.Gallery.AllowFilter = False
        Me.dropDownAccount.Gallery.Appearance.GroupCaption.Font = CType(resources.GetObject("dropDownAccount.Gallery.Appearance.GroupCaption.Font"), System.Drawing.Font)
        Me.dropDownAccount.Gallery.Appearance.GroupCaption.Options.UseFont = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Hovered.Options.UseFont = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Hovered.Options.UseTextOptions = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Hovered.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseFont = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseTextOptions = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Pressed.Options.UseFont = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Pressed.Options.UseTextOptions = True
        Me.dropDownAccount.Gallery.Appearance.ItemCaptionAppearance.Pressed.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.dropDownAccount.Gallery.AutoSize = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        Me.dropDownAccount.Gallery.ColumnCount = 1
        Me.dropDownAccount.Gallery.DrawImageBackground = False
        Me.dropDownAccount.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1})
        Me.dropDownAccount.Gallery.ImageSize = New System.Drawing.Size(2, 2)
        Me.dropDownAccount.Gallery.RowCount = 10
        Me.dropDownAccount.Gallery.ShowItemText = True
        Me.dropDownAccount.Gallery.SizeMode = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        Me.dropDownAccount.Gallery.UseMaxImageSize = True
        Me.dropDownAccount.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.dropDownAccount.MinWidth = 30
        Me.dropDownAccount.Name = "dropDownAccount"
        Me.dropDownAccount.Ribbon = Me.ribbonControl
        '
        'iNavAccount
        '
        Me.iNavAccount.ActAsDropDown = True
        Me.iNavAccount.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.iNavAccount, "iNavAccount")
        Me.iNavAccount.DropDownControl = Me.dropDownAccount
        Me.iNavAccount.Enabled = False
        Me.iNavAccount.Id = 81
        Me.iNavAccount.ImageOptions.LargeImage = CType(resources.GetObject("iNavAccount.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iNavAccount.Name = "iNavAccount"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 82
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iEditAd
        '
        resources.ApplyResources(Me.iEditAd, "iEditAd")
        Me.iEditAd.Enabled = False
        Me.iEditAd.Id = 83
        Me.iEditAd.ImageOptions.LargeImage = CType(resources.GetObject("iEditAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iEditAd.Name = "iEditAd"
        Me.iEditAd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Id = 84
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Id = 85
        Me.BarButtonItem4.Name = "BarButtonItem4"
        Me.BarButtonItem4.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iUpdates
        '
        resources.ApplyResources(Me.iUpdates, "iUpdates")
        Me.iUpdates.Id = 90
        Me.iUpdates.ImageOptions.LargeImage = CType(resources.GetObject("iUpdates.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iUpdates.Name = "iUpdates"
        Me.iUpdates.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'siCancel
        '
        resources.ApplyResources(Me.siCancel, "siCancel")
        Me.siCancel.Id = 91
        Me.siCancel.Name = "siCancel"
        Me.siCancel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'cmdSQL
        '
        resources.ApplyResources(Me.cmdSQL, "cmdSQL")
        Me.cmdSQL.Id = 92
        Me.cmdSQL.ImageOptions.LargeImage = CType(resources.GetObject("cmdSQL.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.cmdSQL.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S))
        Me.cmdSQL.Name = "cmdSQL"
        '
        'iCopy
        '
        resources.ApplyResources(Me.iCopy, "iCopy")
        Me.iCopy.Enabled = False
        Me.iCopy.Id = 94
        Me.iCopy.ImageOptions.Image = CType(resources.GetObject("iCopy.ImageOptions.Image"), System.Drawing.Image)
        Me.iCopy.ImageOptions.LargeImage = CType(resources.GetObject("iCopy.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iCopy.Name = "iCopy"
        '
        'iDeleteAd
        '
        resources.ApplyResources(Me.iDeleteAd, "iDeleteAd")
        Me.iDeleteAd.Enabled = False
        Me.iDeleteAd.Id = 95
        Me.iDeleteAd.ImageOptions.LargeImage = CType(resources.GetObject("iDeleteAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iDeleteAd.Name = "iDeleteAd"
        Me.iDeleteAd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iBackupDatabase
        '
        resources.ApplyResources(Me.iBackupDatabase, "iBackupDatabase")
        Me.iBackupDatabase.Id = 96
        Me.iBackupDatabase.ImageOptions.LargeImage = CType(resources.GetObject("iBackupDatabase.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iBackupDatabase.Name = "iBackupDatabase"
        Me.iBackupDatabase.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iRestart
        '
        resources.ApplyResources(Me.iRestart, "iRestart")
        Me.iRestart.Id = 98
        Me.iRestart.ImageOptions.LargeImage = CType(resources.GetObject("iRestart.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iRestart.Name = "iRestart"
        Me.iRestart.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iReportTicket
        '
        resources.ApplyResources(Me.iReportTicket, "iReportTicket")
        Me.iReportTicket.Id = 99
        Me.iReportTicket.ImageOptions.LargeImage = CType(resources.GetObject("iReportTicket.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iReportTicket.Name = "iReportTicket"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Id = 102
        Me.BarButtonItem5.Name = "BarButtonItem5"
        Me.BarButtonItem5.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iPasteText
        '
        resources.ApplyResources(Me.iPasteText, "iPasteText")
        Me.iPasteText.Enabled = False
        Me.iPasteText.Id = 103
        Me.iPasteText.ImageOptions.Image = CType(resources.GetObject("iPasteText.ImageOptions.Image"), System.Drawing.Image)
        Me.iPasteText.ImageOptions.LargeImage = CType(resources.GetObject("iPasteText.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iPasteText.Name = "iPasteText"
        '
        'iCutText
        '
        resources.ApplyResources(Me.iCutText, "iCutText")
        Me.iCutText.Enabled = False
        Me.iCutText.Id = 104
        Me.iCutText.ImageOptions.Image = CType(resources.GetObject("iCutText.ImageOptions.Image"), System.Drawing.Image)
        Me.iCutText.ImageOptions.LargeImage = CType(resources.GetObject("iCutText.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iCutText.Name = "iCutText"
        '
        'iCopyText
        '
        resources.ApplyResources(Me.iCopyText, "iCopyText")
        Me.iCopyText.Enabled = False
        Me.iCopyText.Id = 105
        Me.iCopyText.ImageOptions.LargeImage = CType(resources.GetObject("iCopyText.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iCopyText.Name = "iCopyText"
        '
        'GridGenerateGroup
        '
        resources.ApplyResources(Me.GridGenerateGroup, "GridGenerateGroup")
        Me.GridGenerateGroup.Edit = Me.repGenerateGroup
        Me.GridGenerateGroup.Id = 107
        Me.GridGenerateGroup.Name = "GridGenerateGroup"
        '
        'repGenerateGroup
        '
        resources.ApplyResources(Me.repGenerateGroup, "repGenerateGroup")
        Me.repGenerateGroup.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repGenerateGroup.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repGenerateGroup.DisplayMember = "Name"
        Me.repGenerateGroup.Name = "repGenerateGroup"
        Me.repGenerateGroup.PopupView = Me.repGenerateGroupView
        '
        'repGenerateGroupView
        '
        Me.repGenerateGroupView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.groupName, Me.GridColumn4})
        Me.repGenerateGroupView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repGenerateGroupView.Name = "repGenerateGroupView"
        Me.repGenerateGroupView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repGenerateGroupView.OptionsView.ShowGroupPanel = False
        '
        'groupName
        '
        resources.ApplyResources(Me.groupName, "groupName")
        Me.groupName.FieldName = "Name"
        Me.groupName.Name = "groupName"
        Me.groupName.OptionsColumn.AllowEdit = False
        Me.groupName.OptionsColumn.ReadOnly = True
        '
        'GridColumn4
        '
        resources.ApplyResources(Me.GridColumn4, "GridColumn4")
        Me.GridColumn4.FieldName = "Description"
        Me.GridColumn4.Name = "GridColumn4"
        '
        'GridGenerateAd
        '
        resources.ApplyResources(Me.GridGenerateAd, "GridGenerateAd")
        Me.GridGenerateAd.Edit = Me.repGenerateAd
        Me.GridGenerateAd.Id = 108
        Me.GridGenerateAd.Name = "GridGenerateAd"
        '
        'repGenerateAd
        '
        resources.ApplyResources(Me.repGenerateAd, "repGenerateAd")
        Me.repGenerateAd.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repGenerateAd.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repGenerateAd.DisplayMember = "Name"
        Me.repGenerateAd.Name = "repGenerateAd"
        Me.repGenerateAd.PopupView = Me.repGenerateAdView
        '
        'repGenerateAdView
        '
        Me.repGenerateAdView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3})
        Me.repGenerateAdView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repGenerateAdView.Name = "repGenerateAdView"
        Me.repGenerateAdView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repGenerateAdView.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.OptionsColumn.ReadOnly = True
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.FieldName = "Plugin"
        Me.GridColumn2.Name = "GridColumn2"
        '
        'GridColumn3
        '
        resources.ApplyResources(Me.GridColumn3, "GridColumn3")
        Me.GridColumn3.FieldName = "Account.Name"
        Me.GridColumn3.Name = "GridColumn3"
        '
        'iGenerate
        '
        resources.ApplyResources(Me.iGenerate, "iGenerate")
        Me.iGenerate.Id = 109
        Me.iGenerate.ImageOptions.LargeImage = CType(resources.GetObject("iGenerate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iGenerate.Name = "iGenerate"
        '
        'iImportTemplate
        '
        Me.iImportTemplate.ActAsDropDown = True
        Me.iImportTemplate.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.iImportTemplate, "iImportTemplate")
        Me.iImportTemplate.DropDownControl = Me.ImportMenu
        Me.iImportTemplate.Enabled = False
        Me.iImportTemplate.Id = 111
        Me.iImportTemplate.ImageOptions.LargeImage = CType(resources.GetObject("iImportTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iImportTemplate.Name = "iImportTemplate"
        '
        'ImportMenu
        '
        Me.ImportMenu.ItemLinks.Add(Me.BarHeaderItem1)
        Me.ImportMenu.ItemLinks.Add(Me.iCSVImport)
        Me.ImportMenu.ItemLinks.Add(Me.iCSVImportTitle)
        Me.ImportMenu.ItemLinks.Add(Me.iImportTemplateButton)
        Me.ImportMenu.ItemLinks.Add(Me.iImportFromLorvimexApp)
        Me.ImportMenu.ItemLinks.Add(Me.btnMarktplaatsImport)
        Me.ImportMenu.ItemLinks.Add(Me.btnMagento)
        Me.ImportMenu.ItemLinks.Add(Me.btnMijnWebWinkel)
        Me.ImportMenu.ItemLinks.Add(Me.iAdpackImport)
        Me.ImportMenu.Name = "ImportMenu"
        Me.ImportMenu.Ribbon = Me.ribbonControl
        '
        'BarHeaderItem1
        '
        resources.ApplyResources(Me.BarHeaderItem1, "BarHeaderItem1")
        Me.BarHeaderItem1.Id = 152
        Me.BarHeaderItem1.Name = "BarHeaderItem1"
        Me.BarHeaderItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iCSVImport
        '
        resources.ApplyResources(Me.iCSVImport, "iCSVImport")
        Me.iCSVImport.Id = 145
        Me.iCSVImport.Name = "iCSVImport"
        '
        'iCSVImportTitle
        '
        resources.ApplyResources(Me.iCSVImportTitle, "iCSVImportTitle")
        Me.iCSVImportTitle.Id = 147
        Me.iCSVImportTitle.Name = "iCSVImportTitle"
        '
        'iImportTemplateButton
        '
        resources.ApplyResources(Me.iImportTemplateButton, "iImportTemplateButton")
        Me.iImportTemplateButton.Id = 146
        Me.iImportTemplateButton.Name = "iImportTemplateButton"
        Me.iImportTemplateButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iImportFromLorvimexApp
        '
        resources.ApplyResources(Me.iImportFromLorvimexApp, "iImportFromLorvimexApp")
        Me.iImportFromLorvimexApp.Id = 151
        Me.iImportFromLorvimexApp.Name = "iImportFromLorvimexApp"
        Me.iImportFromLorvimexApp.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnMarktplaatsImport
        '
        resources.ApplyResources(Me.btnMarktplaatsImport, "btnMarktplaatsImport")
        Me.btnMarktplaatsImport.Id = 153
        Me.btnMarktplaatsImport.Name = "btnMarktplaatsImport"
        Me.btnMarktplaatsImport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnMagento
        '
        resources.ApplyResources(Me.btnMagento, "btnMagento")
        Me.btnMagento.Id = 143
        Me.btnMagento.ImageOptions.Image = CType(resources.GetObject("btnMagento.ImageOptions.Image"), System.Drawing.Image)
        Me.btnMagento.Name = "btnMagento"
        Me.btnMagento.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnMijnWebWinkel
        '
        resources.ApplyResources(Me.btnMijnWebWinkel, "btnMijnWebWinkel")
        Me.btnMijnWebWinkel.Id = 154
        Me.btnMijnWebWinkel.Name = "btnMijnWebWinkel"
        Me.btnMijnWebWinkel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iAdpackImport
        '
        resources.ApplyResources(Me.iAdpackImport, "iAdpackImport")
        Me.iAdpackImport.Id = 178
        Me.iAdpackImport.Name = "iAdpackImport"
        '
        'iExportTemplate
        '
        Me.iExportTemplate.ActAsDropDown = True
        Me.iExportTemplate.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.iExportTemplate, "iExportTemplate")
        Me.iExportTemplate.DropDownControl = Me.ExportMenu
        Me.iExportTemplate.Enabled = False
        Me.iExportTemplate.Id = 112
        Me.iExportTemplate.ImageOptions.LargeImage = CType(resources.GetObject("iExportTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iExportTemplate.Name = "iExportTemplate"
        '
        'ExportMenu
        '
        Me.ExportMenu.ItemLinks.Add(Me.BarHeaderItem1)
        Me.ExportMenu.ItemLinks.Add(Me.iAdpackExport)
        Me.ExportMenu.Name = "ExportMenu"
        Me.ExportMenu.Ribbon = Me.ribbonControl
        '
        'iAdpackExport
        '
        resources.ApplyResources(Me.iAdpackExport, "iAdpackExport")
        Me.iAdpackExport.Id = 179
        Me.iAdpackExport.Name = "iAdpackExport"
        '
        'iSendLog
        '
        resources.ApplyResources(Me.iSendLog, "iSendLog")
        Me.iSendLog.Id = 113
        Me.iSendLog.ImageOptions.LargeImage = CType(resources.GetObject("iSendLog.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iSendLog.Name = "iSendLog"
        '
        'iLicense
        '
        resources.ApplyResources(Me.iLicense, "iLicense")
        Me.iLicense.Id = 113
        Me.iLicense.ImageOptions.LargeImage = CType(resources.GetObject("iLicense.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iLicense.Name = "iLicense"
        '
        'iDonateCredits
        '
        resources.ApplyResources(Me.iDonateCredits, "iDonateCredits")
        Me.iDonateCredits.Id = 114
        Me.iDonateCredits.ImageOptions.LargeImage = CType(resources.GetObject("iDonateCredits.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iDonateCredits.Name = "iDonateCredits"
        Me.iDonateCredits.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iExtractTemplateFromAd
        '
        resources.ApplyResources(Me.iExtractTemplateFromAd, "iExtractTemplateFromAd")
        Me.iExtractTemplateFromAd.Id = 115
        Me.iExtractTemplateFromAd.ImageOptions.LargeImage = CType(resources.GetObject("iExtractTemplateFromAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iExtractTemplateFromAd.Name = "iExtractTemplateFromAd"
        '
        'iDeleteAdsFromSite
        '
        resources.ApplyResources(Me.iDeleteAdsFromSite, "iDeleteAdsFromSite")
        Me.iDeleteAdsFromSite.Enabled = False
        Me.iDeleteAdsFromSite.Id = 116
        Me.iDeleteAdsFromSite.ImageOptions.LargeImage = CType(resources.GetObject("iDeleteAdsFromSite.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iDeleteAdsFromSite.Name = "iDeleteAdsFromSite"
        '
        'cmdCopyGroupContent
        '
        resources.ApplyResources(Me.cmdCopyGroupContent, "cmdCopyGroupContent")
        Me.cmdCopyGroupContent.Id = 117
        Me.cmdCopyGroupContent.ImageOptions.LargeImage = CType(resources.GetObject("cmdCopyGroupContent.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.cmdCopyGroupContent.Name = "cmdCopyGroupContent"
        '
        'BarEditItem1
        '
        resources.ApplyResources(Me.BarEditItem1, "BarEditItem1")
        Me.BarEditItem1.Edit = Me.repGenerateGroup
        Me.BarEditItem1.Id = 118
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'iGenerateTask
        '
        resources.ApplyResources(Me.iGenerateTask, "iGenerateTask")
        Me.iGenerateTask.Enabled = False
        Me.iGenerateTask.Id = 113
        Me.iGenerateTask.ImageOptions.LargeImage = CType(resources.GetObject("iGenerateTask.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iGenerateTask.Name = "iGenerateTask"
        '
        'iGenerateTaskDelete
        '
        resources.ApplyResources(Me.iGenerateTaskDelete, "iGenerateTaskDelete")
        Me.iGenerateTaskDelete.Enabled = False
        Me.iGenerateTaskDelete.Id = 119
        Me.iGenerateTaskDelete.ImageOptions.LargeImage = CType(resources.GetObject("iGenerateTaskDelete.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iGenerateTaskDelete.Name = "iGenerateTaskDelete"
        '
        'iListTasks
        '
        resources.ApplyResources(Me.iListTasks, "iListTasks")
        Me.iListTasks.Id = 121
        Me.iListTasks.ImageOptions.LargeImage = CType(resources.GetObject("iListTasks.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iListTasks.Name = "iListTasks"
        '
        'iSynchronizeGroupItemsIncremental
        '
        resources.ApplyResources(Me.iSynchronizeGroupItemsIncremental, "iSynchronizeGroupItemsIncremental")
        Me.iSynchronizeGroupItemsIncremental.Id = 123
        Me.iSynchronizeGroupItemsIncremental.Name = "iSynchronizeGroupItemsIncremental"
        '
        'iSynchronizeGroupItemsDifferential
        '
        resources.ApplyResources(Me.iSynchronizeGroupItemsDifferential, "iSynchronizeGroupItemsDifferential")
        Me.iSynchronizeGroupItemsDifferential.Id = 124
        Me.iSynchronizeGroupItemsDifferential.Name = "iSynchronizeGroupItemsDifferential"
        Me.iSynchronizeGroupItemsDifferential.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'groupImport
        '
        resources.ApplyResources(Me.groupImport, "groupImport")
        Me.groupImport.Id = 125
        Me.groupImport.ImageOptions.LargeImage = CType(resources.GetObject("groupImport.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.groupImport.Name = "groupImport"
        '
        'groupExport
        '
        resources.ApplyResources(Me.groupExport, "groupExport")
        Me.groupExport.Id = 126
        Me.groupExport.ImageOptions.LargeImage = CType(resources.GetObject("groupExport.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.groupExport.Name = "groupExport"
        '
        'btChangeGroupAd
        '
        resources.ApplyResources(Me.btChangeGroupAd, "btChangeGroupAd")
        Me.btChangeGroupAd.Id = 127
        Me.btChangeGroupAd.Name = "btChangeGroupAd"
        '
        'btChangeHeaderAd
        '
        resources.ApplyResources(Me.btChangeHeaderAd, "btChangeHeaderAd")
        Me.btChangeHeaderAd.Id = 128
        Me.btChangeHeaderAd.Name = "btChangeHeaderAd"
        '
        'btDebugger
        '
        resources.ApplyResources(Me.btDebugger, "btDebugger")
        Me.btDebugger.Id = 131
        Me.btDebugger.Name = "btDebugger"
        Me.btDebugger.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iTemplateEdit
        '
        resources.ApplyResources(Me.iTemplateEdit, "iTemplateEdit")
        Me.iTemplateEdit.Enabled = False
        Me.iTemplateEdit.Id = 133
        Me.iTemplateEdit.ImageOptions.LargeImage = CType(resources.GetObject("iTemplateEdit.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iTemplateEdit.Name = "iTemplateEdit"
        '
        'cmdGroupContentEdit
        '
        resources.ApplyResources(Me.cmdGroupContentEdit, "cmdGroupContentEdit")
        Me.cmdGroupContentEdit.Id = 134
        Me.cmdGroupContentEdit.ImageOptions.LargeImage = CType(resources.GetObject("cmdGroupContentEdit.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.cmdGroupContentEdit.Name = "cmdGroupContentEdit"
        '
        'groupLinkToInvisibleAd
        '
        resources.ApplyResources(Me.groupLinkToInvisibleAd, "groupLinkToInvisibleAd")
        Me.groupLinkToInvisibleAd.Id = 135
        Me.groupLinkToInvisibleAd.ImageOptions.LargeImage = CType(resources.GetObject("groupLinkToInvisibleAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.groupLinkToInvisibleAd.Name = "groupLinkToInvisibleAd"
        '
        'iScrapeMarktplaats
        '
        resources.ApplyResources(Me.iScrapeMarktplaats, "iScrapeMarktplaats")
        Me.iScrapeMarktplaats.Id = 136
        Me.iScrapeMarktplaats.ImageOptions.LargeImage = CType(resources.GetObject("iScrapeMarktplaats.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iScrapeMarktplaats.Name = "iScrapeMarktplaats"
        '
        'iMijnWebWinkelScraper
        '
        resources.ApplyResources(Me.iMijnWebWinkelScraper, "iMijnWebWinkelScraper")
        Me.iMijnWebWinkelScraper.Id = 137
        Me.iMijnWebWinkelScraper.ImageOptions.LargeImage = CType(resources.GetObject("iMijnWebWinkelScraper.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iMijnWebWinkelScraper.Name = "iMijnWebWinkelScraper"
        Me.iMijnWebWinkelScraper.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem9
        '
        resources.ApplyResources(Me.BarButtonItem9, "BarButtonItem9")
        Me.BarButtonItem9.Id = 139
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem10
        '
        resources.ApplyResources(Me.BarButtonItem10, "BarButtonItem10")
        Me.BarButtonItem10.Id = 140
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'iSynchronizeGroupItems
        '
        resources.ApplyResources(Me.iSynchronizeGroupItems, "iSynchronizeGroupItems")
        Me.iSynchronizeGroupItems.Enabled = False
        Me.iSynchronizeGroupItems.Id = 141
        Me.iSynchronizeGroupItems.ImageOptions.LargeImage = CType(resources.GetObject("iSynchronizeGroupItems.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iSynchronizeGroupItems.Name = "iSynchronizeGroupItems"
        '
        'iFixTemplateHTML
        '
        resources.ApplyResources(Me.iFixTemplateHTML, "iFixTemplateHTML")
        Me.iFixTemplateHTML.Id = 144
        Me.iFixTemplateHTML.Name = "iFixTemplateHTML"
        Me.iFixTemplateHTML.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'iAutoLinkBareAds
        '
        resources.ApplyResources(Me.iAutoLinkBareAds, "iAutoLinkBareAds")
        Me.iAutoLinkBareAds.Id = 148
        Me.iAutoLinkBareAds.Name = "iAutoLinkBareAds"
        '
        'btnLog
        '
        resources.ApplyResources(Me.btnLog, "btnLog")
        Me.btnLog.Id = 149
        Me.btnLog.ImageOptions.LargeImage = CType(resources.GetObject("btnLog.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnLog.Name = "btnLog"
        '
        'cmdPlayerWizard
        '
        resources.ApplyResources(Me.cmdPlayerWizard, "cmdPlayerWizard")
        Me.cmdPlayerWizard.Id = 150
        Me.cmdPlayerWizard.ImageOptions.LargeImage = CType(resources.GetObject("cmdPlayerWizard.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.cmdPlayerWizard.Name = "cmdPlayerWizard"
        Me.cmdPlayerWizard.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Id = 155
        Me.btnOk.ImageOptions.Image = CType(resources.GetObject("btnOk.ImageOptions.Image"), System.Drawing.Image)
        Me.btnOk.ImageOptions.LargeImage = CType(resources.GetObject("btnOk.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnOk.Name = "btnOk"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Id = 156
        Me.btnCancel.ImageOptions.LargeImage = CType(resources.GetObject("btnCancel.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnCancel.Name = "btnCancel"
        '
        'BarButtonItem11
        '
        resources.ApplyResources(Me.BarButtonItem11, "BarButtonItem11")
        Me.BarButtonItem11.Id = 157
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'cmdWizard
        '
        resources.ApplyResources(Me.cmdWizard, "cmdWizard")
        Me.cmdWizard.Id = 158
        Me.cmdWizard.ImageOptions.Image = CType(resources.GetObject("cmdWizard.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdWizard.ImageOptions.LargeImage = CType(resources.GetObject("cmdWizard.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.cmdWizard.Name = "cmdWizard"
        '
        'btnExcel
        '
        resources.ApplyResources(Me.btnExcel, "btnExcel")
        Me.btnExcel.Id = 159
        Me.btnExcel.ImageOptions.LargeImage = CType(resources.GetObject("btnExcel.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnExcel.Name = "btnExcel"
        '
        'btnCleanDatabase
        '
        resources.ApplyResources(Me.btnCleanDatabase, "btnCleanDatabase")
        Me.btnCleanDatabase.Id = 166
        Me.btnCleanDatabase.ImageOptions.Image = CType(resources.GetObject("btnCleanDatabase.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCleanDatabase.ImageOptions.LargeImage = CType(resources.GetObject("btnCleanDatabase.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnCleanDatabase.Name = "btnCleanDatabase"
        '
        'btnCompressDatabase
        '
        resources.ApplyResources(Me.btnCompressDatabase, "btnCompressDatabase")
        Me.btnCompressDatabase.Id = 167
        Me.btnCompressDatabase.ImageOptions.Image = CType(resources.GetObject("btnCompressDatabase.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCompressDatabase.ImageOptions.LargeImage = CType(resources.GetObject("btnCompressDatabase.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnCompressDatabase.Name = "btnCompressDatabase"
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Id = 168
        Me.btnHelp.ImageOptions.Image = CType(resources.GetObject("btnHelp.ImageOptions.Image"), System.Drawing.Image)
        Me.btnHelp.ImageOptions.LargeImage = CType(resources.GetObject("btnHelp.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnHelp.Name = "btnHelp"
        '
        'BarButtonItem12
        '
        resources.ApplyResources(Me.BarButtonItem12, "BarButtonItem12")
        Me.BarButtonItem12.Id = 169
        Me.BarButtonItem12.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem12.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem12.Name = "BarButtonItem12"
        Me.BarButtonItem12.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnFixLastPlaced
        '
        resources.ApplyResources(Me.btnFixLastPlaced, "btnFixLastPlaced")
        Me.btnFixLastPlaced.Id = 170
        Me.btnFixLastPlaced.Name = "btnFixLastPlaced"
        Me.btnFixLastPlaced.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnReportAd
        '
        resources.ApplyResources(Me.btnReportAd, "btnReportAd")
        Me.btnReportAd.Id = 171
        Me.btnReportAd.ImageOptions.LargeImage = CType(resources.GetObject("btnReportAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnReportAd.Name = "btnReportAd"
        '
        'btnDebug
        '
        resources.ApplyResources(Me.btnDebug, "btnDebug")
        Me.btnDebug.Id = 177
        Me.btnDebug.ImageOptions.Image = CType(resources.GetObject("btnDebug.ImageOptions.Image"), System.Drawing.Image)
        Me.btnDebug.ImageOptions.LargeImage = CType(resources.GetObject("btnDebug.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnDebug.Name = "btnDebug"
        Me.btnDebug.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem6
        '
        resources.ApplyResources(Me.BarButtonItem6, "BarButtonItem6")
        Me.BarButtonItem6.Id = 180
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'ribbonImageCollectionLarge
        '
        resources.ApplyResources(Me.ribbonImageCollectionLarge, "ribbonImageCollectionLarge")
        Me.ribbonImageCollectionLarge.ImageStream = CType(resources.GetObject("ribbonImageCollectionLarge.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ribbonImageCollectionLarge.Images.SetKeyName(0, "Ribbon_New_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(1, "Ribbon_Open_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(2, "Ribbon_Close_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(3, "Ribbon_Find_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(4, "Ribbon_Save_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(5, "Ribbon_SaveAs_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(6, "Ribbon_Exit_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(7, "Ribbon_Content_32x32.png")
        Me.ribbonImageCollectionLarge.Images.SetKeyName(8, "Ribbon_Info_32x32.png")
        '
        'pageCatAdsTools
        '
        Me.pageCatAdsTools.Name = "pageCatAdsTools"
        Me.pageCatAdsTools.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        resources.ApplyResources(Me.pageCatAdsTools, "pageCatAdsTools")
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4, Me.pgSelectedAdsTools, Me.RibbonPageGroup9})
        Me.RibbonPage1.Name = "RibbonPage1"
        resources.ApplyResources(Me.RibbonPage1, "RibbonPage1")
        Me.RibbonPage1.Visible = False
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.AllowTextClipping = False
        Me.RibbonPageGroup4.ItemLinks.Add(Me.iImportAd)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.iExportAd)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup4, "RibbonPageGroup4")
        '
        'iImportAd
        '
        resources.ApplyResources(Me.iImportAd, "iImportAd")
        Me.iImportAd.Id = 113
        Me.iImportAd.ImageOptions.LargeImage = CType(resources.GetObject("iImportAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iImportAd.Name = "iImportAd"
        '
        'iExportAd
        '
        resources.ApplyResources(Me.iExportAd, "iExportAd")
        Me.iExportAd.Id = 114
        Me.iExportAd.ImageOptions.LargeImage = CType(resources.GetObject("iExportAd.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.iExportAd.Name = "iExportAd"
        '
        'pgSelectedAdsTools
        '
        Me.pgSelectedAdsTools.ItemLinks.Add(Me.iExtractTemplateFromAd)
        Me.pgSelectedAdsTools.Name = "pgSelectedAdsTools"
        resources.ApplyResources(Me.pgSelectedAdsTools, "pgSelectedAdsTools")
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.ItemLinks.Add(Me.btChangeGroupAd)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.btChangeHeaderAd)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        resources.ApplyResources(Me.RibbonPageGroup9, "RibbonPageGroup9")
        '
        'pageCatGroupTools
        '
        Me.pageCatGroupTools.Name = "pageCatGroupTools"
    End Sub

End Class
