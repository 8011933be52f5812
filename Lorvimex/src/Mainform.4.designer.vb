Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Animation
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Dim PushTransition1 As DevExpress.Utils.Animation.PushTransition = New DevExpress.Utils.Animation.PushTransition()
        Me.LayoutControlItem14.Location = New System.Drawing.Point(341, 105)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(331, 26)
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(155, 16)
        Me.SimpleSeparator1.AllowHotTrack = False
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 157)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(672, 2)
        Me.LayoutControlItemParserKind.Control = Me.cmbFindPanelParserKind
        resources.ApplyResources(Me.LayoutControlItemParserKind, "LayoutControlItemParserKind")
        Me.LayoutControlItemParserKind.Location = New System.Drawing.Point(0, 159)
        Me.LayoutControlItemParserKind.Name = "LayoutControlItemParserKind"
        Me.LayoutControlItemParserKind.Size = New System.Drawing.Size(672, 26)
        Me.LayoutControlItemParserKind.TextSize = New System.Drawing.Size(155, 16)
        Me.LayoutControlItemPanelBehavior.Control = Me.cmbFindPanelBehavior
        resources.ApplyResources(Me.LayoutControlItemPanelBehavior, "LayoutControlItemPanelBehavior")
        Me.LayoutControlItemPanelBehavior.Location = New System.Drawing.Point(0, 185)
        Me.LayoutControlItemPanelBehavior.Name = "LayoutControlItemPanelBehavior"
        Me.LayoutControlItemPanelBehavior.Size = New System.Drawing.Size(672, 80)
        Me.LayoutControlItemPanelBehavior.TextSize = New System.Drawing.Size(155, 16)
        Me.LayoutControlItem4.Control = Me.txtStandardShippingCosts
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 131)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(341, 26)
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(155, 16)
        Me.LayoutControlItem9.Control = Me.txtTransport
        Me.LayoutControlItem9.Location = New System.Drawing.Point(341, 131)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(331, 26)
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(155, 16)
        Me.PanelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl3, "PanelControl3")
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl2, "PanelControl2")
        Me.PanelControl2.Name = "PanelControl2"
        resources.ApplyResources(Me.CountDown1, "CountDown1")
        Me.CountDown1.Name = "CountDown1"
        Me.BackstageViewClientControl2.Controls.Add(Me.LayoutControl1)
        resources.ApplyResources(Me.BackstageViewClientControl2, "BackstageViewClientControl2")
        Me.BackstageViewClientControl2.Name = "BackstageViewClientControl2"
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.gridPluginsSettings)
        Me.LayoutControl1.Controls.Add(Me.GroupControl6)
        Me.LayoutControl1.Controls.Add(Me.GroupControl7)
        Me.LayoutControl1.Controls.Add(Me.GroupControl5)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1283, 564, 398, 526))
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.gridPluginsSettings.EmbeddedNavigator.Margin = CType(resources.GetObject("gridPluginsSettings.EmbeddedNavigator.Margin"), System.Windows.Forms.Padding)
        resources.ApplyResources(Me.gridPluginsSettings, "gridPluginsSettings")
        Me.gridPluginsSettings.MainView = Me.gridPluginsSettingsView
        Me.gridPluginsSettings.MenuManager = Me.ribbonControl
        Me.gridPluginsSettings.Name = "gridPluginsSettings"
        Me.gridPluginsSettings.ViewCollection.AddRange(New BaseView() {Me.gridPluginsSettingsView})
        Me.gridPluginsSettingsView.Columns.AddRange(New GridColumn() {Me.colPluginName})
        Me.gridPluginsSettingsView.DetailHeight = 431
        Me.gridPluginsSettingsView.GridControl = Me.gridPluginsSettings
        Me.gridPluginsSettingsView.Name = "gridPluginsSettingsView"
        Me.gridPluginsSettingsView.OptionsBehavior.Editable = False
        Me.gridPluginsSettingsView.OptionsBehavior.ReadOnly = True
        Me.gridPluginsSettingsView.OptionsMenu.EnableColumnMenu = False
        Me.gridPluginsSettingsView.OptionsMenu.EnableFooterMenu = False
        Me.gridPluginsSettingsView.OptionsMenu.EnableGroupPanelMenu = False
        Me.gridPluginsSettingsView.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.colPluginName, "colPluginName")
        Me.colPluginName.FieldName = "Column"
        Me.colPluginName.MinWidth = 23
        Me.colPluginName.Name = "colPluginName"
        Me.GroupControl6.Controls.Add(Me.LayoutControl7)
        resources.ApplyResources(Me.GroupControl6, "GroupControl6")
        Me.GroupControl6.Name = "GroupControl6"
        Me.LayoutControl7.AllowCustomization = False
        Me.LayoutControl7.Controls.Add(Me.txtRetries)
        Me.LayoutControl7.Controls.Add(Me.chkManualPlace)
        Me.LayoutControl7.Controls.Add(Me.chkPayOneClick)
        Me.LayoutControl7.Controls.Add(Me.chkManualLogin)
        resources.ApplyResources(Me.LayoutControl7, "LayoutControl7")
        Me.LayoutControl7.Name = "LayoutControl7"
        Me.LayoutControl7.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1183, 93, 650, 400))
        Me.LayoutControl7.Root = Me.LayoutControlGroup7
        resources.ApplyResources(Me.txtRetries, "txtRetries")
        Me.txtRetries.MenuManager = Me.ribbonControl
        Me.txtRetries.Name = "txtRetries"
        Me.txtRetries.StyleController = Me.LayoutControl7
        resources.ApplyResources(Me.chkManualPlace, "chkManualPlace")
        Me.chkManualPlace.MenuManager = Me.ribbonControl
        Me.chkManualPlace.Name = "chkManualPlace"
        Me.chkManualPlace.Properties.Caption = resources.GetString("chkManualPlace.Properties.Caption")
        Me.chkManualPlace.StyleController = Me.LayoutControl7
        resources.ApplyResources(Me.chkPayOneClick, "chkPayOneClick")
        Me.chkPayOneClick.MenuManager = Me.ribbonControl
        Me.chkPayOneClick.Name = "chkPayOneClick"
        Me.chkPayOneClick.Properties.Caption = resources.GetString("chkPayOneClick.Properties.Caption")
        Me.chkPayOneClick.StyleController = Me.LayoutControl7
        resources.ApplyResources(Me.chkManualLogin, "chkManualLogin")
        Me.chkManualLogin.MenuManager = Me.ribbonControl
        Me.chkManualLogin.Name = "chkManualLogin"
        Me.chkManualLogin.Properties.Caption = resources.GetString("chkManualLogin.Properties.Caption")
        Me.chkManualLogin.StyleController = Me.LayoutControl7
        Me.LayoutControlGroup7.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup7.GroupBordersVisible = False
        Me.LayoutControlGroup7.Items.AddRange(New BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem8, Me.EmptySpaceItem6, Me.LayoutControlItem29, Me.LayoutControlItem24})
        Me.LayoutControlGroup7.Name = "Root"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(312, 143)
        Me.LayoutControlGroup7.TextVisible = False
        Me.LayoutControlItem7.Control = Me.chkManualPlace
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(288, 24)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        Me.LayoutControlItem8.Control = Me.txtRetries
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(288, 26)
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(101, 16)
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 74)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(288, 21)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.Control = Me.chkPayOneClick
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 95)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(288, 24)
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextVisible = False
        Me.LayoutControlItem24.Control = Me.chkManualLogin
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(288, 24)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextVisible = False
        Me.GroupControl7.Controls.Add(Me.LayoutControl6)
        resources.ApplyResources(Me.GroupControl7, "GroupControl7")
        Me.GroupControl7.Name = "GroupControl7"
        Me.LayoutControl6.AllowCustomization = False
        Me.LayoutControl6.Controls.Add(Me.txtTimeslotDays)
        resources.ApplyResources(Me.LayoutControl6, "LayoutControl6")
        Me.LayoutControl6.Name = "LayoutControl6"
        Me.LayoutControl6.Root = Me.LayoutControlGroup6
        resources.ApplyResources(Me.txtTimeslotDays, "txtTimeslotDays")
        Me.txtTimeslotDays.Name = "txtTimeslotDays"
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New BaseLayoutItem() {Me.LayoutControlItem3})
        Me.LayoutControlGroup6.Name = "LayoutControlGroup6"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(312, 114)
        Me.LayoutControlGroup6.TextVisible = False
        Me.LayoutControlItem3.Control = Me.txtTimeslotDays
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(288, 90)
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(79, 16)
        Me.GroupControl5.Controls.Add(Me.LayoutControl5)
        resources.ApplyResources(Me.GroupControl5, "GroupControl5")
        Me.GroupControl5.Name = "GroupControl5"
        Me.LayoutControl5.AllowCustomization = False
        Me.LayoutControl5.Controls.Add(Me.chkTimeslotIgnoreOnDefault)
        Me.LayoutControl5.Controls.Add(Me.chkAutoDeletePlugin)
        Me.LayoutControl5.Controls.Add(Me.rgAutoDeletePlugin)
        resources.ApplyResources(Me.LayoutControl5, "LayoutControl5")
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1077, 330, 450, 400))
        Me.LayoutControl5.Root = Me.LayoutControlGroup5
        resources.ApplyResources(Me.chkTimeslotIgnoreOnDefault, "chkTimeslotIgnoreOnDefault")
        Me.chkTimeslotIgnoreOnDefault.MenuManager = Me.ribbonControl
        Me.chkTimeslotIgnoreOnDefault.Name = "chkTimeslotIgnoreOnDefault"
        Me.chkTimeslotIgnoreOnDefault.Properties.Caption = resources.GetString("chkTimeslotIgnoreOnDefault.Properties.Caption")
        Me.chkTimeslotIgnoreOnDefault.StyleController = Me.LayoutControl5
        resources.ApplyResources(Me.chkAutoDeletePlugin, "chkAutoDeletePlugin")
        Me.chkAutoDeletePlugin.MenuManager = Me.ribbonControl
        Me.chkAutoDeletePlugin.Name = "chkAutoDeletePlugin"
        Me.chkAutoDeletePlugin.Properties.Caption = resources.GetString("chkAutoDeletePlugin.Properties.Caption")
        Me.chkAutoDeletePlugin.StyleController = Me.LayoutControl5
        resources.ApplyResources(Me.rgAutoDeletePlugin, "rgAutoDeletePlugin")
        Me.rgAutoDeletePlugin.MenuManager = Me.ribbonControl
        Me.rgAutoDeletePlugin.Name = "rgAutoDeletePlugin"
        Me.rgAutoDeletePlugin.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.rgAutoDeletePlugin.Properties.Appearance.Options.UseBackColor = True
        Me.rgAutoDeletePlugin.Properties.Items.AddRange(New RadioGroupItem() {New RadioGroupItem(resources.GetObject("rgAutoDeletePlugin.Properties.Items"), resources.GetString("rgAutoDeletePlugin.Properties.Items1")), New RadioGroupItem(resources.GetObject("rgAutoDeletePlugin.Properties.Items2"), resources.GetString("rgAutoDeletePlugin.Properties.Items3"))})
        Me.rgAutoDeletePlugin.StyleController = Me.LayoutControl5
        Me.rgAutoDeletePlugin.ToolTipController = Me.ToolTipController2
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem6, Me.LayoutControlItem12})
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(312, 104)
        Me.LayoutControlGroup5.TextVisible = False
        Me.LayoutControlItem2.Control = Me.rgAutoDeletePlugin
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(288, 56)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        Me.LayoutControlItem6.Control = Me.chkAutoDeletePlugin
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(129, 24)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        Me.LayoutControlItem12.Control = Me.chkTimeslotIgnoreOnDefault
        Me.LayoutControlItem12.Location = New System.Drawing.Point(129, 0)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(159, 24)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem2, Me.LayoutControlItem21, Me.LayoutControlItem23, Me.LayoutControlItem5, Me.EmptySpaceItem1, Me.EmptySpaceItem5, Me.EmptySpaceItem7})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1492, 1064)
        Me.LayoutControlGroup1.TextVisible = False
        Me.LayoutControlItem1.Control = Me.gridPluginsSettings
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(345, 319)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 917)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(665, 123)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.Control = Me.GroupControl5
        Me.LayoutControlItem21.Location = New System.Drawing.Point(345, 319)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(320, 135)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        Me.LayoutControlItem23.Control = Me.GroupControl7
        Me.LayoutControlItem23.Location = New System.Drawing.Point(345, 174)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(320, 145)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        Me.LayoutControlItem5.Control = Me.GroupControl6
        Me.LayoutControlItem5.Location = New System.Drawing.Point(345, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(320, 174)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(665, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(803, 1040)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(345, 454)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(320, 463)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 319)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(345, 598)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.BackstageViewClientControl3.Controls.Add(Me.PanelControl4)
        resources.ApplyResources(Me.BackstageViewClientControl3, "BackstageViewClientControl3")
        Me.BackstageViewClientControl3.Name = "BackstageViewClientControl3"
        Me.PanelControl4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl4.Controls.Add(Me.GroupControl8)
        Me.PanelControl4.Controls.Add(Me.PanelControl6)
        Me.PanelControl4.Controls.Add(Me.PanelControl5)
        resources.ApplyResources(Me.PanelControl4, "PanelControl4")
        Me.PanelControl4.Name = "PanelControl4"
        Me.GroupControl8.Controls.Add(Me.btnActivateProfile)
        Me.GroupControl8.Controls.Add(Me.btnDeleteProfile)
        Me.GroupControl8.Controls.Add(Me.btnAddProfile)
        Me.GroupControl8.Controls.Add(Me.gridProfiles)
        resources.ApplyResources(Me.GroupControl8, "GroupControl8")
        Me.GroupControl8.Name = "GroupControl8"
        Me.btnActivateProfile.ImageOptions.Image = CType(resources.GetObject("btnActivateProfile.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnActivateProfile, "btnActivateProfile")
        Me.btnActivateProfile.Name = "btnActivateProfile"
        Me.btnDeleteProfile.ImageOptions.Image = CType(resources.GetObject("btnDeleteProfile.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnDeleteProfile, "btnDeleteProfile")
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnAddProfile.ImageOptions.Image = CType(resources.GetObject("btnAddProfile.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAddProfile, "btnAddProfile")
        Me.btnAddProfile.Name = "btnAddProfile"
        resources.ApplyResources(Me.gridProfiles, "gridProfiles")
        Me.gridProfiles.EmbeddedNavigator.Margin = CType(resources.GetObject("gridProfiles.EmbeddedNavigator.Margin"), System.Windows.Forms.Padding)
        Me.gridProfiles.MainView = Me.gridViewProfiles
        Me.gridProfiles.MenuManager = Me.ribbonControl
        Me.gridProfiles.Name = "gridProfiles"
        Me.gridProfiles.ViewCollection.AddRange(New BaseView() {Me.gridViewProfiles})
        Me.gridViewProfiles.Columns.AddRange(New GridColumn() {Me.colProfileId, Me.colProfileName})
        Me.gridViewProfiles.DetailHeight = 431
        Me.gridViewProfiles.FocusRectStyle = DrawFocusRectStyle.RowFullFocus
        Me.gridViewProfiles.GridControl = Me.gridProfiles
        Me.gridViewProfiles.Name = "gridViewProfiles"
        Me.gridViewProfiles.OptionsMenu.EnableColumnMenu = False
        Me.gridViewProfiles.OptionsMenu.EnableFooterMenu = False
        Me.gridViewProfiles.OptionsMenu.EnableGroupPanelMenu = False
        Me.gridViewProfiles.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.colProfileId, "colProfileId")
        Me.colProfileId.FieldName = "Id"
        Me.colProfileId.MinWidth = 23
        Me.colProfileId.Name = "colProfileId"
        resources.ApplyResources(Me.colProfileName, "colProfileName")
        Me.colProfileName.FieldName = "Name"
        Me.colProfileName.MinWidth = 23
        Me.colProfileName.Name = "colProfileName"
        Me.PanelControl6.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl6, "PanelControl6")
        Me.PanelControl6.Name = "PanelControl6"
        Me.PanelControl5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl5, "PanelControl5")
        Me.PanelControl5.Name = "PanelControl5"
        Me.BackstageViewClientControl4.Controls.Add(Me.PanelControl7)
        resources.ApplyResources(Me.BackstageViewClientControl4, "BackstageViewClientControl4")
        Me.BackstageViewClientControl4.Name = "BackstageViewClientControl4"
        Me.PanelControl7.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl7.Controls.Add(Me.GroupControl9)
        Me.PanelControl7.Controls.Add(Me.GroupControl12)
        Me.PanelControl7.Controls.Add(Me.PanelControl9)
        Me.PanelControl7.Controls.Add(Me.PanelControl8)
        resources.ApplyResources(Me.PanelControl7, "PanelControl7")
        Me.PanelControl7.Name = "PanelControl7"
        Me.GroupControl9.Controls.Add(Me.LayoutControl8)
        resources.ApplyResources(Me.GroupControl9, "GroupControl9")
        Me.GroupControl9.Name = "GroupControl9"
        Me.LayoutControl8.AllowCustomization = False
        Me.LayoutControl8.Controls.Add(Me.GroupControl11)
        Me.LayoutControl8.Controls.Add(Me.GroupControl10)
        Me.LayoutControl8.Controls.Add(Me.chkAutoBackup)
        Me.LayoutControl8.Controls.Add(Me.txtBackupPath)
        Me.LayoutControl8.Controls.Add(Me.btnBackup)
        resources.ApplyResources(Me.LayoutControl8, "LayoutControl8")
        Me.LayoutControl8.Name = "LayoutControl8"
        Me.LayoutControl8.Root = Me.LayoutControlGroup8
        Me.GroupControl11.Controls.Add(Me.btnBackupProtect)
        Me.GroupControl11.Controls.Add(Me.bntBackupDelete)
        Me.GroupControl11.Controls.Add(Me.Label1)
        Me.GroupControl11.Controls.Add(Me.btnRestoreBackup)
        Me.GroupControl11.Controls.Add(Me.lstBackups)
        Me.GroupControl11.Controls.Add(Me.btnBackupSaveAs)
        resources.ApplyResources(Me.GroupControl11, "GroupControl11")
        Me.GroupControl11.Name = "GroupControl11"
        Me.GroupControl11.ShowCaption = False
        Me.btnBackupProtect.ImageOptions.Image = CType(resources.GetObject("btnBackupProtect.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnBackupProtect, "btnBackupProtect")
        Me.btnBackupProtect.Name = "btnBackupProtect"
        Me.bntBackupDelete.ImageOptions.Image = CType(resources.GetObject("bntBackupDelete.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.bntBackupDelete, "bntBackupDelete")
        Me.bntBackupDelete.Name = "bntBackupDelete"
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.btnRestoreBackup.ImageOptions.Image = CType(resources.GetObject("btnRestoreBackup.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRestoreBackup, "btnRestoreBackup")
        Me.btnRestoreBackup.Name = "btnRestoreBackup"
        Me.lstBackups.FormattingEnabled = True
        resources.ApplyResources(Me.lstBackups, "lstBackups")
        Me.lstBackups.Name = "lstBackups"
        Me.btnBackupSaveAs.ImageOptions.Image = CType(resources.GetObject("btnBackupSaveAs.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnBackupSaveAs, "btnBackupSaveAs")
        Me.btnBackupSaveAs.Name = "btnBackupSaveAs"
        Me.GroupControl10.Controls.Add(Me.Label3)
        Me.GroupControl10.Controls.Add(Me.SimpleButton1)
        Me.GroupControl10.Controls.Add(Me.Label2)
        Me.GroupControl10.Controls.Add(Me.txtBackupFrequency)
        Me.GroupControl10.Controls.Add(Me.Label5)
        Me.GroupControl10.Controls.Add(Me.Label4)
        Me.GroupControl10.Controls.Add(Me.txtBackupCount)
        resources.ApplyResources(Me.GroupControl10, "GroupControl10")
        Me.GroupControl10.Name = "GroupControl10"
        Me.GroupControl10.ShowCaption = False
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.Name = "SimpleButton1"
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        resources.ApplyResources(Me.txtBackupFrequency, "txtBackupFrequency")
        Me.txtBackupFrequency.Name = "txtBackupFrequency"
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        resources.ApplyResources(Me.txtBackupCount, "txtBackupCount")
        Me.txtBackupCount.Name = "txtBackupCount"
        resources.ApplyResources(Me.chkAutoBackup, "chkAutoBackup")
        Me.chkAutoBackup.MenuManager = Me.ribbonControl
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Properties.Caption = resources.GetString("chkAutoBackup.Properties.Caption")
        Me.chkAutoBackup.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.txtBackupPath, "txtBackupPath")
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.ReadOnly = True
        resources.ApplyResources(Me.btnBackup, "btnBackup")
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.StyleController = Me.LayoutControl8
        Me.LayoutControlGroup8.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.Items.AddRange(New BaseLayoutItem() {Me.LayoutControlItem22, Me.LayoutControlItem25, Me.LayoutControlItem28, Me.LayoutControlItem26, Me.LayoutControlItem27})
        Me.LayoutControlGroup8.Name = "Root"
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(813, 432)
        Me.LayoutControlGroup8.TextVisible = False
        Me.LayoutControlItem22.Control = Me.chkAutoBackup
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(789, 24)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        Me.LayoutControlItem25.Control = Me.txtBackupPath
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(664, 31)
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(36, 16)
        Me.LayoutControlItem28.Control = Me.btnBackup
        Me.LayoutControlItem28.Location = New System.Drawing.Point(664, 24)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(125, 31)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextVisible = False
        Me.LayoutControlItem26.Control = Me.GroupControl10
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 55)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(252, 353)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        Me.LayoutControlItem27.Control = Me.GroupControl11
        Me.LayoutControlItem27.Location = New System.Drawing.Point(252, 55)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(537, 353)
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextVisible = False
        resources.ApplyResources(Me.GroupControl12, "GroupControl12")
        Me.GroupControl12.Name = "GroupControl12"
        Me.PanelControl9.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl9, "PanelControl9")
        Me.PanelControl9.Name = "PanelControl9"
        Me.PanelControl8.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.PanelControl8, "PanelControl8")
        Me.PanelControl8.Name = "PanelControl8"
        resources.ApplyResources(Me.BackstageViewTabItem1, "BackstageViewTabItem1")
        Me.BackstageViewTabItem1.ContentControl = Me.BackstageViewClientControl1
        Me.BackstageViewTabItem1.Name = "BackstageViewTabItem1"
        resources.ApplyResources(Me.BackstageViewTabItem2, "BackstageViewTabItem2")
        Me.BackstageViewTabItem2.ContentControl = Me.BackstageViewClientControl2
        Me.BackstageViewTabItem2.Name = "BackstageViewTabItem2"
        Me.BackstageViewTabItem2.Selected = True
        resources.ApplyResources(Me.BackstageViewTabItem3, "BackstageViewTabItem3")
        Me.BackstageViewTabItem3.ContentControl = Me.BackstageViewClientControl3
        Me.BackstageViewTabItem3.Name = "BackstageViewTabItem3"
        resources.ApplyResources(Me.BackstageViewTabItem4, "BackstageViewTabItem4")
        Me.BackstageViewTabItem4.ContentControl = Me.BackstageViewClientControl4
        Me.BackstageViewTabItem4.Name = "BackstageViewTabItem4"
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Name = "cmdExit"
        resources.ApplyResources(Me.SqlControl, "SqlControl")
        Me.SqlControl.Name = "SqlControl"
        resources.ApplyResources(Me.Groups1, "Groups1")
        Me.Groups1.Name = "Groups1"
        resources.ApplyResources(Me.Template1, "Template1")
        Me.Template1.Name = "Template1"
        Me.popupControlContainer2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.popupControlContainer2.Appearance.Options.UseBackColor = True
        Me.popupControlContainer2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.popupControlContainer2.Controls.Add(Me.buttonEdit)
        resources.ApplyResources(Me.popupControlContainer2, "popupControlContainer2")
        Me.popupControlContainer2.Name = "popupControlContainer2"
        Me.popupControlContainer2.Ribbon = Me.ribbonControl
        resources.ApplyResources(Me.buttonEdit, "buttonEdit")
        Me.buttonEdit.MenuManager = Me.ribbonControl
        Me.buttonEdit.Name = "buttonEdit"
        Me.buttonEdit.Properties.Buttons.AddRange(New EditorButton() {New EditorButton()})
        Me.popupControlContainer1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.popupControlContainer1.Appearance.Options.UseBackColor = True
        Me.popupControlContainer1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.popupControlContainer1.Controls.Add(Me.someLabelControl2)
        Me.popupControlContainer1.Controls.Add(Me.someLabelControl1)
        resources.ApplyResources(Me.popupControlContainer1, "popupControlContainer1")
        Me.popupControlContainer1.Name = "popupControlContainer1"
        Me.popupControlContainer1.Ribbon = Me.ribbonControl
        resources.ApplyResources(Me.someLabelControl2, "someLabelControl2")
        Me.someLabelControl2.Name = "someLabelControl2"
        resources.ApplyResources(Me.someLabelControl1, "someLabelControl1")
        Me.someLabelControl1.Name = "someLabelControl1"
        resources.ApplyResources(Me.Accounts1, "Accounts1")
        Me.Accounts1.Name = "Accounts1"
        Me.ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.appMenu.BottomPaneControlContainer = Me.popupControlContainer2
        Me.appMenu.ItemLinks.Add(Me.iExit)
        Me.appMenu.Name = "appMenu"
        Me.appMenu.Ribbon = Me.ribbonControl
        Me.appMenu.RightPaneControlContainer = Me.popupControlContainer1
        Me.appMenu.ShowRightPane = True
        Me.RadialMenu1.CloseOnOuterMouseClick = False
        Me.RadialMenu1.CollapseOnOuterMouseClick = False
        Me.RadialMenu1.Glyph = CType(resources.GetObject("RadialMenu1.Glyph"), System.Drawing.Image)
        Me.RadialMenu1.ItemLinks.Add(Me.iBoldFontStyle)
        Me.RadialMenu1.ItemLinks.Add(Me.iItalicFontStyle)
        Me.RadialMenu1.ItemLinks.Add(Me.iUnderlinedFontStyle)
        Me.RadialMenu1.ItemLinks.Add(Me.iLeftTextAlign)
        Me.RadialMenu1.ItemLinks.Add(Me.iCenterTextAlign)
        Me.RadialMenu1.ItemLinks.Add(Me.iRightTextAlign)
        Me.RadialMenu1.ItemLinks.Add(Me.iCopy)
        Me.RadialMenu1.ItemLinks.Add(Me.iPasteText)
        Me.RadialMenu1.ItemLinks.Add(Me.iCutText)
        Me.RadialMenu1.Name = "RadialMenu1"
        Me.RadialMenu1.Ribbon = Me.ribbonControl
        resources.ApplyResources(Me.BarButtonItem7, "BarButtonItem7")
        Me.BarButtonItem7.Id = 111
        Me.BarButtonItem7.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem7.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem7.Name = "BarButtonItem7"
        resources.ApplyResources(Me.BarButtonItem8, "BarButtonItem8")
        Me.BarButtonItem8.Enabled = False
        Me.BarButtonItem8.Id = 113
        Me.BarButtonItem8.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem8.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem8.Name = "BarButtonItem8"
        Me.RibbonPageGroup10.ItemLinks.Add(Me.btChangeGroupAd)
        Me.RibbonPageGroup10.ItemLinks.Add(Me.btChangeHeaderAd)
        Me.RibbonPageGroup10.Name = "RibbonPageGroup10"
        resources.ApplyResources(Me.RibbonPageGroup10, "RibbonPageGroup10")
        Me.RibbonPageGroup11.ItemLinks.Add(Me.btChangeGroupAd)
        Me.RibbonPageGroup11.ItemLinks.Add(Me.btChangeHeaderAd)
        Me.RibbonPageGroup11.Name = "RibbonPageGroup11"
        resources.ApplyResources(Me.RibbonPageGroup11, "RibbonPageGroup11")
        Me.ToolTipController1.AutoPopDelay = 500000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.InitialDelay = 500000
        Me.ToolTipController1.ReshowDelay = 500000
        WizardManager.Elements.Add(Me.Wizard)
        WizardManager.Owner = Me
        Me.Wizard.Appearance.BackColor = System.Drawing.Color.DodgerBlue
        Me.Wizard.Appearance.Font = CType(resources.GetObject("Wizard.Appearance.Font"), System.Drawing.Font)
        Me.Wizard.Appearance.Options.UseBackColor = True
        Me.Wizard.Appearance.Options.UseFont = True
        Me.Wizard.Properties.TextMargin = New System.Nullable(Of Padding)(New Padding(5))
        Me.AutoBackupTimer.Enabled = True
        Me.AutoBackupTimer.Interval = 10000
        Me.WorkspaceManager1.TargetControl = Me
        Me.WorkspaceManager1.TransitionType = PushTransition1
        resources.ApplyResources(Me.btnSyncFeatures, "btnSyncFeatures")
        Me.btnSyncFeatures.Id = 181
        Me.btnSyncFeatures.ImageOptions.Image = CType(resources.GetObject("BarSubItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSyncFeatures.LinksPersistInfo.AddRange(New LinkPersistInfo() {New LinkPersistInfo(Me.btnSyncFeaturesAdd), New LinkPersistInfo(Me.btnSyncFeaturesReplace)})
        Me.btnSyncFeatures.Name = "btnSyncFeatures"
        Me.btnSyncFeatures.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        resources.ApplyResources(Me.btnSyncFeaturesAdd, "btnSyncFeaturesAdd")
        Me.btnSyncFeaturesAdd.Id = 182
        Me.btnSyncFeaturesAdd.Name = "btnSyncFeaturesAdd"
        resources.ApplyResources(Me.btnSyncFeaturesReplace, "btnSyncFeaturesReplace")
        Me.btnSyncFeaturesReplace.Id = 183
        Me.btnSyncFeaturesReplace.Name = "btnSyncFeaturesReplace"
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.Controls.Add(Me.splitContainerControl)
        Me.Controls.Add(Me.ribbonStatusBar)
        Me.Controls.Add(Me.ribbonControl)
        Me.Name = "Mainform"
        Me.Ribbon = Me.ribbonControl
        Me.StatusBar = Me.ribbonStatusBar
        CType(Me.splitContainerControl, ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainerControl.ResumeLayout(False)
        CType(Me.navBarControl, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrowserTabStrip, ComponentModel.ISupportInitialize).EndInit()
        Me.BrowserTabStrip.ResumeLayout(False)
        CType(Me.BackstageViewControl1, ComponentModel.ISupportInitialize).EndInit()
        Me.BackstageViewControl1.ResumeLayout(False)
        Me.BackstageViewClientControl1.ResumeLayout(False)
        CType(Me.PanelControl1, ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.GroupControl13, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl13.ResumeLayout(False)
        CType(Me.LayoutControl9, ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl9.ResumeLayout(False)
        CType(Me.txtFirstName.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastName.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKvk.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMail.Properties, ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
