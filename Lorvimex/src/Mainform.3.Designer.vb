Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Me.pageCatGroupTools.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.pageGroupsCreateItems})
        Me.pageGroupsCreateItems.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.grpGenerateItems})
        Me.pageGroupsCreateItems.Name = "pageGroupsCreateItems"
        Me.pageGroupsCreateItems.Visible = False
        Me.grpGenerateItems.ItemLinks.Add(Me.GridGenerateGroup)
        Me.grpGenerateItems.ItemLinks.Add(Me.GridGenerateAd)
        Me.grpGenerateItems.ItemLinks.Add(Me.iGenerate)
        Me.grpGenerateItems.Name = "grpGenerateItems"
        Me.grpGenerateItems.ShowCaptionButton = False
        Me.pageCatGroupContent.Name = "pageCatGroupContent"
        Me.pageCatGroupContent.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.pageGroupcontent})
        Me.pageGroupcontent.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup2, Me.RibbonPageGroup13})
        Me.pageGroupcontent.Name = "pageGroupcontent"
        Me.pageGroupcontent.Visible = False
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarEditItem1)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.cmdCopyGroupContent)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup13.ItemLinks.Add(Me.cmdGroupContentEdit)
        Me.RibbonPageGroup13.Name = "RibbonPageGroup13"
        Me.pageCatGroups.Name = "pageCatGroups"
        Me.pageCatGroups.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.pageGroups})
        resources.ApplyResources(Me.pageCatGroups, "pageCatGroups")
        Me.pageGroups.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup8, Me.RibbonPageGroup14})
        Me.pageGroups.Name = "pageGroups"
        resources.ApplyResources(Me.pageGroups, "pageGroups")
        Me.pageGroups.Visible = False
        Me.RibbonPageGroup8.ItemLinks.Add(Me.groupImport)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.groupExport)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        resources.ApplyResources(Me.RibbonPageGroup8, "RibbonPageGroup8")
        Me.RibbonPageGroup14.ItemLinks.Add(Me.groupLinkToInvisibleAd)
        Me.RibbonPageGroup14.Name = "RibbonPageGroup14"
        resources.ApplyResources(Me.RibbonPageGroup14, "RibbonPageGroup14")
        Me.pageCatEdit.AutoStretchPageHeaders = True
        Me.pageCatEdit.Name = "pageCatEdit"
        Me.pageCatEdit.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage2})
        resources.ApplyResources(Me.pageCatEdit, "pageCatEdit")
        Me.RibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup3, Me.formatRibbonPageGroup, Me.RibbonPageGroup5})
        Me.RibbonPage2.Name = "RibbonPage2"
        resources.ApplyResources(Me.RibbonPage2, "RibbonPage2")
        Me.RibbonPage2.Visible = False
        Me.RibbonPageGroup3.ItemLinks.Add(Me.btnOk)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.btnCancel)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.btnSyncFeatures)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.ShowCaptionButton = False
        Me.RibbonPageGroup3.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        Me.formatRibbonPageGroup.ItemLinks.Add(Me.iCutText)
        Me.formatRibbonPageGroup.ItemLinks.Add(Me.iCopyText)
        Me.formatRibbonPageGroup.ItemLinks.Add(Me.iPasteText)
        Me.formatRibbonPageGroup.ItemLinks.Add(Me.alignButtonGroup)
        Me.formatRibbonPageGroup.ItemLinks.Add(Me.fontStyleButtonGroup)
        Me.formatRibbonPageGroup.Name = "formatRibbonPageGroup"
        Me.formatRibbonPageGroup.ShowCaptionButton = False
        resources.ApplyResources(Me.formatRibbonPageGroup, "formatRibbonPageGroup")
        Me.RibbonPageGroup5.ItemLinks.Add(Me.btnHelp)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        resources.ApplyResources(Me.RibbonPageGroup5, "RibbonPageGroup5")
        Me.homeRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.groupAds, Me.RibbonPageGroup1, Me.RibbonPageGroup6, Me.GroupContentPageGroup, Me.exitRibbonPageGroup})
        Me.homeRibbonPage.Name = "homeRibbonPage"
        resources.ApplyResources(Me.homeRibbonPage, "homeRibbonPage")
        Me.groupAds.ItemLinks.Add(Me.iEditAd)
        Me.groupAds.ItemLinks.Add(Me.iPlaceAd)
        Me.groupAds.ItemLinks.Add(Me.iDeleteAd)
        Me.groupAds.ItemLinks.Add(Me.iPlaceGroup)
        Me.groupAds.ItemLinks.Add(Me.iDeleteAdsFromSite)
        Me.groupAds.ItemLinks.Add(Me.iStop)
        Me.groupAds.ItemLinks.Add(Me.iNavAccount)
        Me.groupAds.ItemLinks.Add(Me.BarButtonItem1)
        Me.groupAds.ItemLinks.Add(Me.BarButtonItem4)
        Me.groupAds.Name = "groupAds"
        Me.groupAds.ShowCaptionButton = False
        resources.ApplyResources(Me.groupAds, "groupAds")
        Me.RibbonPageGroup1.ItemLinks.Add(Me.iAdd)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.iDelete)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.iCopy)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.iTemplateEdit)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.iSynchronizeGroupItems)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem6)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        Me.RibbonPageGroup6.AllowTextClipping = False
        Me.RibbonPageGroup6.ItemLinks.Add(Me.iImportTemplate)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.iExportTemplate)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        resources.ApplyResources(Me.RibbonPageGroup6, "RibbonPageGroup6")
        Me.GroupContentPageGroup.AllowTextClipping = False
        Me.GroupContentPageGroup.ItemLinks.Add(Me.iContentAdd)
        Me.GroupContentPageGroup.ItemLinks.Add(Me.iContentDelete)
        Me.GroupContentPageGroup.ItemLinks.Add(Me.iContentRemoveAccount)
        Me.GroupContentPageGroup.ItemLinks.Add(Me.iContentRemoveTemplate)
        Me.GroupContentPageGroup.Name = "GroupContentPageGroup"
        Me.GroupContentPageGroup.ShowCaptionButton = False
        resources.ApplyResources(Me.GroupContentPageGroup, "GroupContentPageGroup")
        Me.GroupContentPageGroup.Visible = False
        Me.exitRibbonPageGroup.AllowTextClipping = False
        Me.exitRibbonPageGroup.ItemLinks.Add(Me.Help)
        Me.exitRibbonPageGroup.ItemLinks.Add(Me.iExit)
        Me.exitRibbonPageGroup.ItemLinks.Add(Me.BarButtonItem5)
        Me.exitRibbonPageGroup.Name = "exitRibbonPageGroup"
        Me.exitRibbonPageGroup.ShowCaptionButton = False
        Me.exitRibbonPageGroup.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        Me.tasksRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup7})
        Me.tasksRibbonPage.Name = "tasksRibbonPage"
        resources.ApplyResources(Me.tasksRibbonPage, "tasksRibbonPage")
        Me.RibbonPageGroup7.AllowTextClipping = False
        Me.RibbonPageGroup7.ItemLinks.Add(Me.iGenerateTask)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.iGenerateTaskDelete)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.iListTasks)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnLog)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        resources.ApplyResources(Me.RibbonPageGroup7, "RibbonPageGroup7")
        Me.helpRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.helpRibbonPageGroup, Me.skinsRibbonPageGroup, Me.MaintenancePageGroup, Me.groupHelpModules})
        Me.helpRibbonPage.Name = "helpRibbonPage"
        resources.ApplyResources(Me.helpRibbonPage, "helpRibbonPage")
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.cmdWizard)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.cmdPlayerWizard)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.iUpdates)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.iLicense)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.iDonateCredits)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.btnExcel)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.BarButtonItem12)
        Me.helpRibbonPageGroup.Name = "helpRibbonPageGroup"
        resources.ApplyResources(Me.helpRibbonPageGroup, "helpRibbonPageGroup")
        Me.skinsRibbonPageGroup.ItemLinks.Add(Me.rgbiSkins)
        Me.skinsRibbonPageGroup.Name = "skinsRibbonPageGroup"
        Me.skinsRibbonPageGroup.ShowCaptionButton = False
        resources.ApplyResources(Me.skinsRibbonPageGroup, "skinsRibbonPageGroup")
        Me.MaintenancePageGroup.ItemLinks.Add(Me.iCreateAd)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.iBackupDatabase)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.iRestart)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.btnDebug)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.btDebugger)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.iFixTemplateHTML)
        Me.MaintenancePageGroup.ItemLinks.Add(Me.btnFixLastPlaced)
        Me.MaintenancePageGroup.Name = "MaintenancePageGroup"
        resources.ApplyResources(Me.MaintenancePageGroup, "MaintenancePageGroup")
        Me.groupHelpModules.AllowTextClipping = False
        Me.groupHelpModules.ItemLinks.Add(Me.iMijnWebWinkelScraper)
        Me.groupHelpModules.Name = "groupHelpModules"
        resources.ApplyResources(Me.groupHelpModules, "groupHelpModules")
        Me.groupHelpModules.Visible = False
        Me.SupportRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.SupportRibbonPageGroup})
        Me.SupportRibbonPage.Name = "SupportRibbonPage"
        resources.ApplyResources(Me.SupportRibbonPage, "SupportRibbonPage")
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.btnReportAd)
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.iReportTicket)
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.iSendLog)
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.btnCompressDatabase)
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.btnCleanDatabase)
        Me.SupportRibbonPageGroup.ItemLinks.Add(Me.cmdSQL)
        Me.SupportRibbonPageGroup.Name = "SupportRibbonPageGroup"
        resources.ApplyResources(Me.SupportRibbonPageGroup, "SupportRibbonPageGroup")
        resources.ApplyResources(Me.repAccounts, "repAccounts")
        Me.repAccounts.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repAccounts.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repAccounts.Name = "repAccounts"
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.ribbonStatusBar.ItemLinks.Add(Me.siStatus)
        Me.ribbonStatusBar.ItemLinks.Add(Me.siInfo)
        Me.ribbonStatusBar.ItemLinks.Add(Me.siCancel)
        resources.ApplyResources(Me.ribbonStatusBar, "ribbonStatusBar")
        Me.ribbonStatusBar.Name = "ribbonStatusBar"
        Me.ribbonStatusBar.Ribbon = Me.ribbonControl
        Me.ToolTipController2.AutoPopDelay = 500000000
        resources.ApplyResources(Me.txtAddress, "txtAddress")
        Me.txtAddress.MenuManager = Me.ribbonControl
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.checkPersonal, "checkPersonal")
        Me.checkPersonal.MenuManager = Me.ribbonControl
        Me.checkPersonal.Name = "checkPersonal"
        Me.checkPersonal.Properties.Caption = resources.GetString("checkPersonal.Properties.Caption")
        Me.checkPersonal.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtIban, "txtIban")
        Me.txtIban.MenuManager = Me.ribbonControl
        Me.txtIban.Name = "txtIban"
        Me.txtIban.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtBtw, "txtBtw")
        Me.txtBtw.MenuManager = Me.ribbonControl
        Me.txtBtw.Name = "txtBtw"
        Me.txtBtw.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtWeb, "txtWeb")
        Me.txtWeb.MenuManager = Me.ribbonControl
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtFacebook, "txtFacebook")
        Me.txtFacebook.MenuManager = Me.ribbonControl
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.StyleController = Me.LayoutControl9
        resources.ApplyResources(Me.txtTwitter, "txtTwitter")
        Me.txtTwitter.MenuManager = Me.ribbonControl
        Me.txtTwitter.Name = "txtTwitter"
        Me.txtTwitter.StyleController = Me.LayoutControl9
        Me.LayoutControlGroup9.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup9.GroupBordersVisible = False
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem30, Me.LayoutControlItem31, Me.LayoutControlItem32, Me.LayoutControlItem33, Me.LayoutControlItem35, Me.LayoutControlItem38, Me.LayoutControlItem37, Me.LayoutControlItem40, Me.LayoutControlItem39, Me.LayoutControlItem36, Me.EmptySpaceItem10, Me.EmptySpaceItem11, Me.EmptySpaceItem13, Me.LayoutControlItem41, Me.LayoutControlItem42, Me.LayoutControlItem43, Me.EmptySpaceItem12, Me.EmptySpaceItem14, Me.EmptySpaceItem9, Me.LayoutControlItem34})
        Me.LayoutControlGroup9.Name = "Root"
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(641, 742)
        Me.LayoutControlGroup9.TextVisible = False
        Me.LayoutControlItem30.Control = Me.txtFirstName
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
        Me.LayoutControlItem30.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem31.Control = Me.txtLastName
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
        Me.LayoutControlItem31.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem32.Control = Me.txtCity
        Me.LayoutControlItem32.Location = New System.Drawing.Point(0, 116)
        Me.LayoutControlItem32.Name = "LayoutControlItem32"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem32, "LayoutControlItem32")
        Me.LayoutControlItem32.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem33.Control = Me.txtPhone
        Me.LayoutControlItem33.Location = New System.Drawing.Point(0, 155)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem33, "LayoutControlItem33")
        Me.LayoutControlItem33.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem35.Control = Me.txtKvk
        Me.LayoutControlItem35.Location = New System.Drawing.Point(0, 220)
        Me.LayoutControlItem35.Name = "LayoutControlItem35"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem35, "LayoutControlItem35")
        Me.LayoutControlItem35.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem38.Control = Me.checkPersonal
        Me.LayoutControlItem38.Location = New System.Drawing.Point(0, 400)
        Me.LayoutControlItem38.Name = "LayoutControlItem38"
        Me.LayoutControlItem38.Size = New System.Drawing.Size(617, 24)
        Me.LayoutControlItem38.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem38.TextVisible = False
        Me.LayoutControlItem37.Control = Me.txtAddress
        Me.LayoutControlItem37.Location = New System.Drawing.Point(0, 64)
        Me.LayoutControlItem37.Name = "LayoutControlItem37"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem37, "LayoutControlItem37")
        Me.LayoutControlItem37.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem40.Control = Me.txtBtw
        Me.LayoutControlItem40.Location = New System.Drawing.Point(0, 246)
        Me.LayoutControlItem40.Name = "LayoutControlItem40"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem40, "LayoutControlItem40")
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem39.Control = Me.txtIban
        Me.LayoutControlItem39.Location = New System.Drawing.Point(0, 272)
        Me.LayoutControlItem39.Name = "LayoutControlItem39"
        Me.LayoutControlItem39.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem39, "LayoutControlItem39")
        Me.LayoutControlItem39.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem36.Control = Me.txtMail
        Me.LayoutControlItem36.Location = New System.Drawing.Point(0, 181)
        Me.LayoutControlItem36.Name = "LayoutControlItem36"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem36, "LayoutControlItem36")
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(98, 16)
        Me.EmptySpaceItem10.AllowHotTrack = False
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(0, 52)
        Me.EmptySpaceItem10.MaxSize = New System.Drawing.Size(0, 12)
        Me.EmptySpaceItem10.MinSize = New System.Drawing.Size(12, 12)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(617, 12)
        Me.EmptySpaceItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem11.AllowHotTrack = False
        Me.EmptySpaceItem11.Location = New System.Drawing.Point(0, 207)
        Me.EmptySpaceItem11.Name = "EmptySpaceItem11"
        Me.EmptySpaceItem11.Size = New System.Drawing.Size(617, 13)
        Me.EmptySpaceItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem13.AllowHotTrack = False
        Me.EmptySpaceItem13.Location = New System.Drawing.Point(0, 298)
        Me.EmptySpaceItem13.MaxSize = New System.Drawing.Size(0, 12)
        Me.EmptySpaceItem13.MinSize = New System.Drawing.Size(12, 12)
        Me.EmptySpaceItem13.Name = "EmptySpaceItem13"
        Me.EmptySpaceItem13.Size = New System.Drawing.Size(617, 12)
        Me.EmptySpaceItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem41.Control = Me.txtWeb
        Me.LayoutControlItem41.Location = New System.Drawing.Point(0, 310)
        Me.LayoutControlItem41.Name = "LayoutControlItem41"
        Me.LayoutControlItem41.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem41, "LayoutControlItem41")
        Me.LayoutControlItem41.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem42.Control = Me.txtFacebook
        Me.LayoutControlItem42.Location = New System.Drawing.Point(0, 336)
        Me.LayoutControlItem42.Name = "LayoutControlItem42"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem42, "LayoutControlItem42")
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(98, 16)
        Me.LayoutControlItem43.Control = Me.txtTwitter
        Me.LayoutControlItem43.Location = New System.Drawing.Point(0, 362)
        Me.LayoutControlItem43.Name = "LayoutControlItem43"
        Me.LayoutControlItem43.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem43, "LayoutControlItem43")
        Me.LayoutControlItem43.TextSize = New System.Drawing.Size(98, 16)
        Me.EmptySpaceItem12.AllowHotTrack = False
        Me.EmptySpaceItem12.Location = New System.Drawing.Point(0, 388)
        Me.EmptySpaceItem12.MaxSize = New System.Drawing.Size(0, 12)
        Me.EmptySpaceItem12.MinSize = New System.Drawing.Size(12, 12)
        Me.EmptySpaceItem12.Name = "EmptySpaceItem12"
        Me.EmptySpaceItem12.Size = New System.Drawing.Size(617, 12)
        Me.EmptySpaceItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem14.AllowHotTrack = False
        Me.EmptySpaceItem14.Location = New System.Drawing.Point(0, 142)
        Me.EmptySpaceItem14.Name = "EmptySpaceItem14"
        Me.EmptySpaceItem14.Size = New System.Drawing.Size(617, 13)
        Me.EmptySpaceItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem9.AllowHotTrack = False
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 424)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(617, 294)
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem34.Control = Me.txtZip
        Me.LayoutControlItem34.Location = New System.Drawing.Point(0, 90)
        Me.LayoutControlItem34.Name = "LayoutControlItem34"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(617, 26)
        resources.ApplyResources(Me.LayoutControlItem34, "LayoutControlItem34")
        Me.LayoutControlItem34.TextLocation = DevExpress.Utils.Locations.Left
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(98, 16)
        Me.GroupControl4.Controls.Add(Me.richFooter)
        resources.ApplyResources(Me.GroupControl4, "GroupControl4")
        Me.GroupControl4.Name = "GroupControl4"
        Me.richFooter.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        resources.ApplyResources(Me.richFooter, "richFooter")
        Me.richFooter.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.richFooter.MenuManager = Me.ribbonControl
        Me.richFooter.Name = "richFooter"
        Me.GroupControl3.Controls.Add(Me.LayoutControl4)
        resources.ApplyResources(Me.GroupControl3, "GroupControl3")
        Me.GroupControl3.Name = "GroupControl3"
        Me.LayoutControl4.AllowCustomization = False
        Me.LayoutControl4.Controls.Add(Me.txtRaportEmail)
        resources.ApplyResources(Me.LayoutControl4, "LayoutControl4")
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Root = Me.LayoutControlGroup4
        resources.ApplyResources(Me.txtRaportEmail, "txtRaportEmail")
        Me.txtRaportEmail.Name = "txtRaportEmail"
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem20})
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(696, 59)
        Me.LayoutControlGroup4.TextVisible = False
        Me.LayoutControlItem20.Control = Me.txtRaportEmail
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(672, 35)
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(116, 16)
        Me.GroupControl2.Controls.Add(Me.LayoutControl2)
        resources.ApplyResources(Me.GroupControl2, "GroupControl2")
        Me.GroupControl2.Name = "GroupControl2"
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.SimpleButton2)
        Me.LayoutControl2.Controls.Add(Me.btnChooseDatabase)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(2104, 607, 250, 350))
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        Me.SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.SimpleButton2, "SimpleButton2")
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.StyleController = Me.LayoutControl2
        Me.btnChooseDatabase.ImageOptions.Image = CType(resources.GetObject("btnChooseDatabase.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnChooseDatabase, "btnChooseDatabase")
        Me.btnChooseDatabase.Name = "btnChooseDatabase"
        Me.btnChooseDatabase.StyleController = Me.LayoutControl2
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.EmptySpaceItem4, Me.LayoutControlItem11})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(696, 62)
        Me.LayoutControlGroup2.TextVisible = False
        Me.LayoutControlItem10.Control = Me.btnChooseDatabase
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(216, 38)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(216, 0)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(377, 38)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.Control = Me.SimpleButton2
        Me.LayoutControlItem11.Location = New System.Drawing.Point(593, 0)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(79, 38)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        Me.GroupControl1.Controls.Add(Me.LayoutControl3)
        resources.ApplyResources(Me.GroupControl1, "GroupControl1")
        Me.GroupControl1.Name = "GroupControl1"
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.cmdCondition)
        Me.LayoutControl3.Controls.Add(Me.cmbDelivery)
        Me.LayoutControl3.Controls.Add(Me.cmbPriceType)
        Me.LayoutControl3.Controls.Add(Me.chkCustomizableControls)
        Me.LayoutControl3.Controls.Add(Me.cmbLanguage)
        Me.LayoutControl3.Controls.Add(Me.cmdResetControls)
        Me.LayoutControl3.Controls.Add(Me.chkTestMode)
        Me.LayoutControl3.Controls.Add(Me.cmbFindPanelParserKind)
        Me.LayoutControl3.Controls.Add(Me.cmbFindPanelBehavior)
        Me.LayoutControl3.Controls.Add(Me.txtStandardShippingCosts)
        Me.LayoutControl3.Controls.Add(Me.txtTransport)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(2161, 404, 761, 736))
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        resources.ApplyResources(Me.cmdCondition, "cmdCondition")
        Me.cmdCondition.MenuManager = Me.ribbonControl
        Me.cmdCondition.Name = "cmdCondition"
        Me.cmdCondition.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmdCondition.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmdCondition.Properties.Items.AddRange(New Object() {resources.GetString("cmdCondition.Properties.Items"), resources.GetString("cmdCondition.Properties.Items1"), resources.GetString("cmdCondition.Properties.Items2"), resources.GetString("cmdCondition.Properties.Items3")})
        Me.cmdCondition.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmdCondition.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmbDelivery, "cmbDelivery")
        Me.cmbDelivery.MenuManager = Me.ribbonControl
        Me.cmbDelivery.Name = "cmbDelivery"
        Me.cmbDelivery.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDelivery.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDelivery.Properties.Items.AddRange(New Object() {resources.GetString("cmbDelivery.Properties.Items"), resources.GetString("cmbDelivery.Properties.Items1"), resources.GetString("cmbDelivery.Properties.Items2"), resources.GetString("cmbDelivery.Properties.Items3")})
        Me.cmbDelivery.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbDelivery.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmbPriceType, "cmbPriceType")
        Me.cmbPriceType.MenuManager = Me.ribbonControl
        Me.cmbPriceType.Name = "cmbPriceType"
        Me.cmbPriceType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbPriceType.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbPriceType.Properties.Items.AddRange(New Object() {resources.GetString("cmbPriceType.Properties.Items"), resources.GetString("cmbPriceType.Properties.Items1"), resources.GetString("cmbPriceType.Properties.Items2"), resources.GetString("cmbPriceType.Properties.Items3"), resources.GetString("cmbPriceType.Properties.Items4")})
        Me.cmbPriceType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPriceType.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.chkCustomizableControls, "chkCustomizableControls")
        Me.chkCustomizableControls.MenuManager = Me.ribbonControl
        Me.chkCustomizableControls.Name = "chkCustomizableControls"
        Me.chkCustomizableControls.Properties.Caption = resources.GetString("chkCustomizableControls.Properties.Caption")
        Me.chkCustomizableControls.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.MenuManager = Me.ribbonControl
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbLanguage.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbLanguage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLanguage.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmdResetControls, "cmdResetControls")
        Me.cmdResetControls.ImageOptions.Image = CType(resources.GetObject("cmdResetControls.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdResetControls.Name = "cmdResetControls"
        Me.cmdResetControls.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.chkTestMode, "chkTestMode")
        Me.chkTestMode.MenuManager = Me.ribbonControl
        Me.chkTestMode.Name = "chkTestMode"
        Me.chkTestMode.Properties.Caption = resources.GetString("chkTestMode.Properties.Caption")
        Me.chkTestMode.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmbFindPanelParserKind, "cmbFindPanelParserKind")
        Me.cmbFindPanelParserKind.Name = "cmbFindPanelParserKind"
        Me.cmbFindPanelParserKind.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbFindPanelParserKind.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbFindPanelParserKind.Properties.Items.AddRange(New Object() {resources.GetString("cmbFindPanelParserKind.Properties.Items"), resources.GetString("cmbFindPanelParserKind.Properties.Items1")})
        Me.cmbFindPanelParserKind.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbFindPanelParserKind.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.cmbFindPanelBehavior, "cmbFindPanelBehavior")
        Me.cmbFindPanelBehavior.Name = "cmbFindPanelBehavior"
        Me.cmbFindPanelBehavior.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbFindPanelBehavior.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbFindPanelBehavior.Properties.Items.AddRange(New Object() {resources.GetString("cmbFindPanelBehavior.Properties.Items"), resources.GetString("cmbFindPanelBehavior.Properties.Items1")})
        Me.cmbFindPanelBehavior.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbFindPanelBehavior.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.txtStandardShippingCosts, "txtStandardShippingCosts")
        Me.txtStandardShippingCosts.MenuManager = Me.ribbonControl
        Me.txtStandardShippingCosts.Name = "txtStandardShippingCosts"
        Me.txtStandardShippingCosts.Properties.Mask.EditMask = resources.GetString("txtStandardShippingCosts.Properties.Mask.EditMask")
        Me.txtStandardShippingCosts.Properties.Mask.MaskType = CType(resources.GetObject("txtStandardShippingCosts.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtStandardShippingCosts.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtStandardShippingCosts.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtStandardShippingCosts.StyleController = Me.LayoutControl3
        resources.ApplyResources(Me.txtTransport, "txtTransport")
        Me.txtTransport.MenuManager = Me.ribbonControl
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("txtTransport.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.txtTransport.Properties.Items.AddRange(New Object() {resources.GetString("txtTransport.Properties.Items"), resources.GetString("txtTransport.Properties.Items1"), resources.GetString("txtTransport.Properties.Items2"), resources.GetString("txtTransport.Properties.Items3"), resources.GetString("txtTransport.Properties.Items4")})
        Me.txtTransport.StyleController = Me.LayoutControl3
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.EmptySpaceItem3, Me.LayoutControlItem15, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.SimpleSeparator1, Me.LayoutControlItemParserKind, Me.LayoutControlItemPanelBehavior, Me.LayoutControlItem4, Me.LayoutControlItem9})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(696, 289)
        Me.LayoutControlGroup3.TextVisible = False
        Me.LayoutControlItem16.Control = Me.chkTestMode
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(672, 24)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        Me.LayoutControlItem17.Control = Me.chkCustomizableControls
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(672, 24)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        Me.LayoutControlItem18.Control = Me.cmdResetControls
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(124, 31)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        Me.LayoutControlItem19.Control = Me.cmbLanguage
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 79)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(341, 26)
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(155, 16)
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(124, 48)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(548, 31)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.Control = Me.cmdCondition
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 105)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(341, 26)
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(155, 16)
        Me.LayoutControlItem13.Control = Me.cmbPriceType
        Me.LayoutControlItem13.Location = New System.Drawing.Point(341, 79)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(331, 26)
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(155, 16)
        Me.LayoutControlItem14.Control = Me.cmbDelivery
    End Sub

End Class
