Namespace Pages
Partial Class Template
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'Editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Template))
        Dim ColumnDefinition9 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim ColumnDefinition10 As DevExpress.XtraLayout.ColumnDefinition = New DevExpress.XtraLayout.ColumnDefinition()
        Dim RowDefinition5 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Dim RowDefinition6 As DevExpress.XtraLayout.RowDefinition = New DevExpress.XtraLayout.RowDefinition()
        Me.cmbCondition.Properties.Items.AddRange(New Object() {resources.GetString("cmbCondition.Properties.Items"), resources.GetString("cmbCondition.Properties.Items1"), resources.GetString("cmbCondition.Properties.Items2"), resources.GetString("cmbCondition.Properties.Items3")})
        CType(Me.cmbCondition.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbCondition.StyleController = Me.LayoutControl1
        resources.ApplyResources(Me.cmbPrice, "cmbPrice")
        Me.cmbPrice.Name = "cmbPrice"
        CType(Me.cmbPrice.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbPrice.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbPrice.Properties.Items.AddRange(New Object() {resources.GetString("cmbPrice.Properties.Items"), resources.GetString("cmbPrice.Properties.Items1"), resources.GetString("cmbPrice.Properties.Items2"), resources.GetString("cmbPrice.Properties.Items3"), resources.GetString("cmbPrice.Properties.Items4")})
        CType(Me.cmbPrice.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPrice.StyleController = Me.LayoutControl1
        resources.ApplyResources(Me.cmbDelivery, "cmbDelivery")
        Me.cmbDelivery.Name = "cmbDelivery"
        CType(Me.cmbDelivery.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDelivery.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDelivery.Properties.Items.AddRange(New Object() {resources.GetString("cmbDelivery.Properties.Items"), resources.GetString("cmbDelivery.Properties.Items1"), resources.GetString("cmbDelivery.Properties.Items2"), resources.GetString("cmbDelivery.Properties.Items3")})
        CType(Me.cmbDelivery.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbDelivery.StyleController = Me.LayoutControl1
        resources.ApplyResources(Me.txtUrl, "txtUrl")
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.StyleController = Me.LayoutControl1
        resources.ApplyResources(Me.txtSKU, "txtSKU")
        Me.txtSKU.Name = "txtSKU"
        Me.txtSKU.StyleController = Me.LayoutControl1
        resources.ApplyResources(Me.LayoutControlGroup7, "LayoutControlGroup7")
        Me.LayoutControlGroup7.ExpandButtonVisible = True
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.emptySpaceItem3})
        Me.LayoutControlGroup7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup7.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(1347, 146)
        Me.emptySpaceItem3.AllowHotTrack = False
        resources.ApplyResources(Me.emptySpaceItem3, "emptySpaceItem3")
        Me.emptySpaceItem3.Location = New System.Drawing.Point(0, 0)
        Me.emptySpaceItem3.Name = "emptySpaceItem3"
        Me.emptySpaceItem3.Size = New System.Drawing.Size(1323, 104)
        Me.emptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup9, "LayoutControlGroup9")
        Me.LayoutControlGroup9.ExpandButtonVisible = True
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup10, Me.LayoutControlGroup11})
        Me.LayoutControlGroup9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup9.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(1347, 292)
        resources.ApplyResources(Me.LayoutControlGroup10, "LayoutControlGroup10")
        Me.LayoutControlGroup10.ExpandButtonVisible = True
        Me.LayoutControlGroup10.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem4})
        Me.LayoutControlGroup10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup10.Name = "LayoutControlGroup10"
        Me.LayoutControlGroup10.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup11, "LayoutControlGroup11")
        Me.LayoutControlGroup11.ExpandButtonVisible = True
        Me.LayoutControlGroup11.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem5})
        Me.LayoutControlGroup11.Location = New System.Drawing.Point(0, 125)
        Me.LayoutControlGroup11.Name = "LayoutControlGroup11"
        Me.LayoutControlGroup11.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup12, "LayoutControlGroup12")
        Me.LayoutControlGroup12.ExpandButtonVisible = True
        Me.LayoutControlGroup12.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup13})
        Me.LayoutControlGroup12.Location = New System.Drawing.Point(0, 654)
        Me.LayoutControlGroup12.Name = "LayoutControlGroup12"
        Me.LayoutControlGroup12.Size = New System.Drawing.Size(1371, 94)
        resources.ApplyResources(Me.LayoutControlGroup13, "LayoutControlGroup13")
        Me.LayoutControlGroup13.ExpandButtonVisible = True
        Me.LayoutControlGroup13.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem6})
        Me.LayoutControlGroup13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup13.Name = "LayoutControlGroup13"
        Me.LayoutControlGroup13.Size = New System.Drawing.Size(1347, 52)
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(1323, 10)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.Header, Me.SplitterItem1, Me.SplitterItem2, Me.layoutLog, Me.LayoutControlItem48, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem8, Me.LayoutControlItem5, Me.SKU, Me.LayoutControlItem6})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1813, 768)
        Me.LayoutControlGroup1.TextVisible = False
        Me.LayoutControlItem4.Control = Me.gridTemplates
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 36)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(1413, 353)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        Me.Header.Control = Me.LabelControl2
        Me.Header.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources.ApplyResources(Me.Header, "Header")
        Me.Header.Location = New System.Drawing.Point(0, 0)
        Me.Header.Name = "Header"
        Me.Header.Size = New System.Drawing.Size(1793, 36)
        Me.Header.TextSize = New System.Drawing.Size(0, 0)
        Me.Header.TextVisible = False
        Me.SplitterItem1.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem1, "SplitterItem1")
        Me.SplitterItem1.Location = New System.Drawing.Point(1413, 36)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(5, 712)
        Me.SplitterItem2.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem2, "SplitterItem2")
        Me.SplitterItem2.Location = New System.Drawing.Point(0, 389)
        Me.SplitterItem2.Name = "SplitterItem2"
        Me.SplitterItem2.Size = New System.Drawing.Size(1413, 5)
        Me.layoutLog.AppearanceGroup.Font = CType(resources.GetObject("layoutLog.AppearanceGroup.Font"), System.Drawing.Font)
        Me.layoutLog.AppearanceGroup.Options.UseFont = True
        Me.layoutLog.AppearanceGroup.Options.UseTextOptions = True
        Me.layoutLog.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.layoutLog.AppearanceItemCaption.Font = CType(resources.GetObject("layoutLog.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.layoutLog.AppearanceItemCaption.Options.UseFont = True
        Me.layoutLog.AppearanceItemCaption.Options.UseTextOptions = True
        Me.layoutLog.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.layoutLog, "layoutLog")
        Me.layoutLog.ExpandButtonVisible = True
        Me.layoutLog.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9})
        Me.layoutLog.Location = New System.Drawing.Point(0, 394)
        Me.layoutLog.Name = "layoutLog"
        Me.layoutLog.Size = New System.Drawing.Size(1413, 354)
        Me.LayoutControlItem9.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem9.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem9.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem9.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem9.Control = Me.GridLog
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(1389, 312)
        Me.LayoutControlItem9.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        Me.LayoutControlItem48.Control = Me.FlowLayoutPanel1
        resources.ApplyResources(Me.LayoutControlItem48, "LayoutControlItem48")
        Me.LayoutControlItem48.Location = New System.Drawing.Point(1418, 36)
        Me.LayoutControlItem48.Name = "LayoutControlItem48"
        Me.LayoutControlItem48.Size = New System.Drawing.Size(375, 116)
        Me.LayoutControlItem48.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem48.TextSize = New System.Drawing.Size(98, 13)
        Me.LayoutControlItem2.Control = Me.cmbCondition
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(1418, 152)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(375, 24)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(98, 13)
        Me.LayoutControlItem3.Control = Me.cmbPrice
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(1418, 176)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(375, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(98, 13)
        Me.LayoutControlItem8.Control = Me.cmbDelivery
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(1418, 200)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(375, 24)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(98, 13)
        Me.LayoutControlItem5.Control = Me.txtUrl
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(1418, 224)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(375, 24)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(98, 13)
        Me.SKU.Control = Me.txtSKU
        resources.ApplyResources(Me.SKU, "SKU")
        Me.SKU.Location = New System.Drawing.Point(1418, 248)
        Me.SKU.Name = "SKU"
        Me.SKU.Size = New System.Drawing.Size(375, 24)
        Me.SKU.TextSize = New System.Drawing.Size(98, 13)
        Me.LayoutControlItem6.Control = Me.GroupControl1
        Me.LayoutControlItem6.Location = New System.Drawing.Point(1418, 272)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(375, 476)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.LayoutControl5.AllowCustomization = False
        Me.LayoutControl5.Controls.Add(Me.LayoutControl6)
        Me.LayoutControl5.Controls.Add(Me.GridControl1)
        Me.LayoutControl5.Controls.Add(Me.XtraTabControl2)
        Me.LayoutControl5.Controls.Add(Me.LabelControl1)
        Me.LayoutControl5.Controls.Add(Me.GridControl3)
        resources.ApplyResources(Me.LayoutControl5, "LayoutControl5")
        Me.LayoutControl5.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup14, Me.LayoutControlGroup15, Me.LayoutControlGroup18})
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1712, 1243, 973, 659))
        Me.LayoutControl5.Root = Me.LayoutControlGroup20
        Me.LayoutControl6.AllowCustomization = False
        resources.ApplyResources(Me.LayoutControl6, "LayoutControl6")
        Me.LayoutControl6.Name = "LayoutControl6"
        Me.LayoutControl6.Root = Me.LayoutControlGroup5
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SimpleLabelItem4, Me.SimpleLabelItem5})
        Me.LayoutControlGroup5.LayoutMode = DevExpress.XtraLayout.Utils.LayoutMode.Table
        Me.LayoutControlGroup5.Name = "Root"
        ColumnDefinition9.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition9.Width = 50.0R
        ColumnDefinition10.SizeType = System.Windows.Forms.SizeType.Percent
        ColumnDefinition10.Width = 50.0R
        Me.LayoutControlGroup5.OptionsTableLayoutGroup.ColumnDefinitions.AddRange(New DevExpress.XtraLayout.ColumnDefinition() {ColumnDefinition9, ColumnDefinition10})
        RowDefinition5.Height = 50.0R
        RowDefinition5.SizeType = System.Windows.Forms.SizeType.Percent
        RowDefinition6.Height = 50.0R
        RowDefinition6.SizeType = System.Windows.Forms.SizeType.Percent
        Me.LayoutControlGroup5.OptionsTableLayoutGroup.RowDefinitions.AddRange(New DevExpress.XtraLayout.RowDefinition() {RowDefinition5, RowDefinition6})
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(413, 174)
        Me.LayoutControlGroup5.TextVisible = False
        Me.SimpleLabelItem4.AllowHotTrack = False
        Me.SimpleLabelItem4.Location = New System.Drawing.Point(0, 0)
        Me.SimpleLabelItem4.Name = "SimpleLabelItem2"
        Me.SimpleLabelItem4.Size = New System.Drawing.Size(196, 77)
        Me.SimpleLabelItem4.TextSize = New System.Drawing.Size(108, 13)
        Me.SimpleLabelItem5.AllowHotTrack = False
        Me.SimpleLabelItem5.Location = New System.Drawing.Point(196, 0)
        Me.SimpleLabelItem5.Name = "SimpleLabelItem3"
        Me.SimpleLabelItem5.OptionsTableLayoutItem.ColumnIndex = 1
        Me.SimpleLabelItem5.Size = New System.Drawing.Size(197, 77)
        Me.SimpleLabelItem5.TextSize = New System.Drawing.Size(108, 13)
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        Me.GridControl1.MainView = Me.GridView2
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn11, Me.GridColumn12, Me.GridColumn13, Me.GridColumn14, Me.GridColumn15, Me.GridColumn16, Me.GridColumn17, Me.GridColumn18})
        Me.GridView2.GridControl = Me.GridControl1
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.ReadOnly = True
        Me.GridView2.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn11, "GridColumn11")
        Me.GridColumn11.FieldName = "GroupName"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn12, "GridColumn12")
        Me.GridColumn12.FieldName = "Header"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn13, "GridColumn13")
        Me.GridColumn13.FieldName = "Template"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn14, "GridColumn14")
        Me.GridColumn14.FieldName = "Name"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn15, "GridColumn15")
        Me.GridColumn15.FieldName = "Plugin"
        Me.GridColumn15.Name = "GridColumn15"
        Me.GridColumn15.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn16, "GridColumn16")
        Me.GridColumn16.FieldName = "Status"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn17, "GridColumn17")
        Me.GridColumn17.FieldName = "Message"
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn18, "GridColumn18")
        Me.GridColumn18.FieldName = "Placed"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.XtraTabControl2, "XtraTabControl2")
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage4
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage3, Me.XtraTabPage4})
        Me.XtraTabPage4.Controls.Add(Me.LayoutControl8)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        resources.ApplyResources(Me.XtraTabPage4, "XtraTabPage4")
        Me.LayoutControl8.AllowCustomization = False
        Me.LayoutControl8.Controls.Add(Me.TextEdit1)
        Me.LayoutControl8.Controls.Add(Me.ComboBoxEdit1)
        Me.LayoutControl8.Controls.Add(Me.SimpleButton2)
        Me.LayoutControl8.Controls.Add(Me.SimpleButton3)
        Me.LayoutControl8.Controls.Add(Me.GridControl2)
        Me.LayoutControl8.Controls.Add(Me.ComboBoxEdit2)
        Me.LayoutControl8.Controls.Add(Me.CheckEdit1)
        Me.LayoutControl8.Controls.Add(Me.TextEdit2)
        Me.LayoutControl8.Controls.Add(Me.ComboBoxEdit3)
        Me.LayoutControl8.Controls.Add(Me.ComboBoxEdit4)
        resources.ApplyResources(Me.LayoutControl8, "LayoutControl8")
        Me.LayoutControl8.Name = "LayoutControl8"
        Me.LayoutControl8.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(302, 519, 712, 687))
        Me.LayoutControl8.Root = Me.LayoutControlGroup8
        resources.ApplyResources(Me.TextEdit1, "TextEdit1")
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.ComboBoxEdit1, "ComboBoxEdit1")
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        CType(Me.ComboBoxEdit1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        CType(Me.ComboBoxEdit1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.SimpleButton2, "SimpleButton2")
        Me.SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.SimpleButton3, "SimpleButton3")
        Me.SimpleButton3.ImageOptions.Image = CType(resources.GetObject("SimpleButton3.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.GridControl2, "GridControl2")
        Me.GridControl2.MainView = Me.GridView3
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2})
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn19, Me.GridColumn20, Me.GridColumn21})
        Me.GridView3.GridControl = Me.GridControl2
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn19, "GridColumn19")
        Me.GridColumn19.ColumnEdit = Me.RepositoryItemComboBox1
        Me.GridColumn19.FieldName = "Name"
        Me.GridColumn19.Name = "GridColumn19"
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        CType(Me.RepositoryItemComboBox1, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        resources.ApplyResources(Me.GridColumn20, "GridColumn20")
        Me.GridColumn20.ColumnEdit = Me.RepositoryItemComboBox2
        Me.GridColumn20.FieldName = "Value"
        Me.GridColumn20.Name = "GridColumn20"
        resources.ApplyResources(Me.RepositoryItemComboBox2, "RepositoryItemComboBox2")
        CType(Me.RepositoryItemComboBox2, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        resources.ApplyResources(Me.GridColumn21, "GridColumn21")
        Me.GridColumn21.FieldName = "Plugin"
        Me.GridColumn21.Name = "GridColumn21"
        Me.GridColumn21.OptionsColumn.AllowEdit = False
        Me.GridColumn21.OptionsColumn.ReadOnly = True
        resources.ApplyResources(Me.ComboBoxEdit2, "ComboBoxEdit2")
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        CType(Me.ComboBoxEdit2.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit2.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit2.Properties.Items"), resources.GetString("ComboBoxEdit2.Properties.Items1"), resources.GetString("ComboBoxEdit2.Properties.Items2"), resources.GetString("ComboBoxEdit2.Properties.Items3")})
        CType(Me.ComboBoxEdit2.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.CheckEdit1, "CheckEdit1")
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = resources.GetString("CheckEdit1.Properties.Caption")
        Me.CheckEdit1.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.TextEdit2, "TextEdit2")
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.ComboBoxEdit3, "ComboBoxEdit3")
        Me.ComboBoxEdit3.Name = "ComboBoxEdit3"
        CType(Me.ComboBoxEdit3.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit3.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit3.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit3.Properties.Items"), resources.GetString("ComboBoxEdit3.Properties.Items1"), resources.GetString("ComboBoxEdit3.Properties.Items2"), resources.GetString("ComboBoxEdit3.Properties.Items3"), resources.GetString("ComboBoxEdit3.Properties.Items4")})
        CType(Me.ComboBoxEdit3.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit3.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.ComboBoxEdit4, "ComboBoxEdit4")
        Me.ComboBoxEdit4.Name = "ComboBoxEdit4"
        CType(Me.ComboBoxEdit4.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit4.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit4.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit4.Properties.Items"), resources.GetString("ComboBoxEdit4.Properties.Items1"), resources.GetString("ComboBoxEdit4.Properties.Items2"), resources.GetString("ComboBoxEdit4.Properties.Items3")})
        CType(Me.ComboBoxEdit4.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit4.StyleController = Me.LayoutControl8
        resources.ApplyResources(Me.LayoutControlGroup8, "LayoutControlGroup8")
        Me.LayoutControlGroup8.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup8.GroupBordersVisible = False
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem25, Me.LayoutControlItem26, Me.SimpleSeparator2, Me.SimpleLabelItem6, Me.EmptySpaceItem7, Me.LayoutControlItem27, Me.LayoutControlItem28})
        Me.LayoutControlGroup8.Name = "Root"
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup8.TextVisible = False
        Me.LayoutControlItem19.Control = Me.ComboBoxEdit3
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem19.Name = "LayoutControlItem3"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem20.Control = Me.TextEdit2
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem20.Name = "LayoutControlItem5"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem21.Control = Me.ComboBoxEdit4
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem2"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem22.Control = Me.ComboBoxEdit2
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem22.Name = "LayoutControlItem8"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem23.Control = Me.GridControl2
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 220)
        Me.LayoutControlItem23.Name = "LayoutControlItem10"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(387, 84)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextVisible = False
        Me.LayoutControlItem24.Control = Me.CheckEdit1
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem24.Name = "LayoutControlItem6"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(387, 23)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem25.Control = Me.SimpleButton3
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 162)
        Me.LayoutControlItem25.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem25.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem25.Name = "LayoutControlItem11"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem25.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        Me.LayoutControlItem26.Control = Me.SimpleButton2
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        Me.LayoutControlItem26.Location = New System.Drawing.Point(38, 162)
        Me.LayoutControlItem26.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem26.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem26.Name = "LayoutControlItem12"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem26.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        Me.SimpleSeparator2.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleSeparator2, "SimpleSeparator2")
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 143)
        Me.SimpleSeparator2.Name = "SimpleSeparator1"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(387, 2)
        Me.SimpleLabelItem6.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem6, "SimpleLabelItem6")
        Me.SimpleLabelItem6.Location = New System.Drawing.Point(0, 145)
        Me.SimpleLabelItem6.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem6.Size = New System.Drawing.Size(387, 17)
        Me.SimpleLabelItem6.TextSize = New System.Drawing.Size(77, 13)
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(76, 162)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(311, 34)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.Control = Me.ComboBoxEdit1
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 196)
        Me.LayoutControlItem27.Name = "LayoutControlItem15"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(387, 24)
        resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem27.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization
        Me.LayoutControlItem28.Control = Me.TextEdit1
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem28.Name = "SKU"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(77, 13)
        Me.XtraTabPage3.Controls.Add(Me.LayoutControl7)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        resources.ApplyResources(Me.XtraTabPage3, "XtraTabPage3")
        Me.LayoutControl7.AllowCustomization = False
        Me.LayoutControl7.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl7.Controls.Add(Me.RichEditControl2)
        resources.ApplyResources(Me.LayoutControl7, "LayoutControl7")
        Me.LayoutControl7.Name = "LayoutControl7"
        Me.LayoutControl7.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(505, 384, 250, 350))
        Me.LayoutControl7.Root = Me.LayoutControlGroup6
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.StyleController = Me.LayoutControl7
        Me.RichEditControl2.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.RichEditControl2.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        resources.ApplyResources(Me.RichEditControl2, "RichEditControl2")
        Me.RichEditControl2.Name = "RichEditControl2"
        Me.RichEditControl2.ReadOnly = True
        Me.RichEditControl2.Views.SimpleView.BackColor = System.Drawing.SystemColors.ActiveBorder
        resources.ApplyResources(Me.LayoutControlGroup6, "LayoutControlGroup6")
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.SplitterItem4, Me.LayoutControlItem18})
        Me.LayoutControlGroup6.Name = "Root"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup6.TextVisible = False
        Me.LayoutControlItem16.Control = Me.RichEditControl2
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 5)
        Me.LayoutControlItem16.Name = "LayoutControlItem1"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(387, 273)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        Me.SplitterItem4.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem4, "SplitterItem4")
        Me.SplitterItem4.Location = New System.Drawing.Point(0, 0)
        Me.SplitterItem4.Name = "SplitterItem3"
        Me.SplitterItem4.Size = New System.Drawing.Size(387, 5)
        Me.LayoutControlItem18.Control = Me.SimpleButton1
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 278)
        Me.LayoutControlItem18.Name = "LayoutControlItem13"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(387, 26)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextVisible = False
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl1.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl5
        Me.GridControl3.AllowDrop = True
        resources.ApplyResources(Me.GridControl3, "GridControl3")
        Me.GridControl3.MainView = Me.GridView4
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSearchLookUpEdit1})
        Me.GridControl3.ShowOnlyPredefinedDetails = True
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView4})
        Me.GridView4.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn22, Me.GridColumn23, Me.GridColumn27, Me.GridColumn28, Me.GridColumn29, Me.GridColumn30, Me.GridColumn31})
        Me.GridView4.GridControl = Me.GridControl3
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsBehavior.Editable = False
        Me.GridView4.OptionsBehavior.ReadOnly = True
        Me.GridView4.OptionsCustomization.AllowColumnMoving = False
        Me.GridView4.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView4.OptionsLayout.LayoutVersion = "1.4"
        Me.GridView4.OptionsMenu.EnableFooterMenu = False
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView4.OptionsSelection.MultiSelect = True
        Me.GridView4.OptionsView.ShowFooter = True
        Me.GridView4.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn22, "GridColumn22")
        Me.GridColumn22.FieldName = "Extra"
        Me.GridColumn22.Name = "GridColumn22"
        Me.GridColumn22.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("GridColumn22.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("GridColumn22.Summary1"), resources.GetString("GridColumn22.Summary2"))})
        resources.ApplyResources(Me.GridColumn23, "GridColumn23")
        Me.GridColumn23.ColumnEdit = Me.RepositoryItemSearchLookUpEdit1
        Me.GridColumn23.FieldName = "Sync"
        Me.GridColumn23.Name = "GridColumn23"
        Me.GridColumn23.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn23.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        Me.GridColumn23.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.RepositoryItemSearchLookUpEdit1, "RepositoryItemSearchLookUpEdit1")
        CType(Me.RepositoryItemSearchLookUpEdit1, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemSearchLookUpEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        CType(Me.RepositoryItemSearchLookUpEdit1, DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit).DisplayMember = "Name"
        Me.RepositoryItemSearchLookUpEdit1.Name = "RepositoryItemSearchLookUpEdit1"
        Me.RepositoryItemSearchLookUpEdit1.PopupView = Me.GridView5
        CType(Me.RepositoryItemSearchLookUpEdit1, DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit).ValueMember = "Id"
        Me.GridView5.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn24, Me.GridColumn25, Me.GridColumn26})
        Me.GridView5.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView5.GroupCount = 2
        Me.GridView5.Name = "GridView5"
        Me.GridView5.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView5.OptionsView.ShowGroupPanel = False
        Me.GridView5.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn25, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn26, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn24, DevExpress.Data.ColumnSortOrder.Ascending)})
        resources.ApplyResources(Me.GridColumn24, "GridColumn24")
        Me.GridColumn24.FieldName = "Name"
        Me.GridColumn24.Name = "GridColumn24"
        resources.ApplyResources(Me.GridColumn25, "GridColumn25")
        Me.GridColumn25.FieldName = "Group"
        Me.GridColumn25.Name = "GridColumn25"
        resources.ApplyResources(Me.GridColumn26, "GridColumn26")
        Me.GridColumn26.FieldName = "Header"
        Me.GridColumn26.Name = "GridColumn26"
        resources.ApplyResources(Me.GridColumn27, "GridColumn27")
        Me.GridColumn27.FieldName = "Title"
        Me.GridColumn27.Name = "GridColumn27"
        resources.ApplyResources(Me.GridColumn28, "GridColumn28")
        Me.GridColumn28.FieldName = "Price"
        Me.GridColumn28.Name = "GridColumn28"
        resources.ApplyResources(Me.GridColumn29, "GridColumn29")
        Me.GridColumn29.FieldName = "colRow"
        Me.GridColumn29.Name = "GridColumn29"
    End Sub

End Class
End Namespace
