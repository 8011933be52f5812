Namespace Pages
Partial Class Template
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Template))
        Me.GridColumn29.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        resources.ApplyResources(Me.GridColumn30, "GridColumn30")
        Me.GridColumn30.FieldName = "colCat"
        Me.GridColumn30.Name = "GridColumn30"
        Me.GridColumn30.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        resources.ApplyResources(Me.GridColumn31, "GridColumn31")
        Me.GridColumn31.FieldName = "colUsed"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.OptionsColumn.ReadOnly = True
        Me.GridColumn31.OptionsColumn.ShowCaption = False
        Me.GridColumn31.OptionsColumn.ShowInCustomizationForm = False
        Me.GridColumn31.OptionsColumn.ShowInExpressionEditor = False
        Me.GridColumn31.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn31.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn31.OptionsFilter.AllowFilter = False
        Me.GridColumn31.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        resources.ApplyResources(Me.LayoutControlGroup14, "LayoutControlGroup14")
        Me.LayoutControlGroup14.ExpandButtonVisible = True
        Me.LayoutControlGroup14.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem8})
        Me.LayoutControlGroup14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup14.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup14.Size = New System.Drawing.Size(1347, 146)
        Me.EmptySpaceItem8.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem8, "EmptySpaceItem8")
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem8.Name = "emptySpaceItem3"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(1323, 104)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup15, "LayoutControlGroup15")
        Me.LayoutControlGroup15.ExpandButtonVisible = True
        Me.LayoutControlGroup15.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup16, Me.LayoutControlGroup17})
        Me.LayoutControlGroup15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup15.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup15.Size = New System.Drawing.Size(1347, 292)
        resources.ApplyResources(Me.LayoutControlGroup16, "LayoutControlGroup16")
        Me.LayoutControlGroup16.ExpandButtonVisible = True
        Me.LayoutControlGroup16.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem9})
        Me.LayoutControlGroup16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup16.Name = "LayoutControlGroup10"
        Me.LayoutControlGroup16.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem9.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup17, "LayoutControlGroup17")
        Me.LayoutControlGroup17.ExpandButtonVisible = True
        Me.LayoutControlGroup17.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem10})
        Me.LayoutControlGroup17.Location = New System.Drawing.Point(0, 125)
        Me.LayoutControlGroup17.Name = "LayoutControlGroup11"
        Me.LayoutControlGroup17.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem10.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem10, "EmptySpaceItem10")
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup18, "LayoutControlGroup18")
        Me.LayoutControlGroup18.ExpandButtonVisible = True
        Me.LayoutControlGroup18.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup19})
        Me.LayoutControlGroup18.Location = New System.Drawing.Point(0, 654)
        Me.LayoutControlGroup18.Name = "LayoutControlGroup12"
        Me.LayoutControlGroup18.Size = New System.Drawing.Size(1371, 94)
        resources.ApplyResources(Me.LayoutControlGroup19, "LayoutControlGroup19")
        Me.LayoutControlGroup19.ExpandButtonVisible = True
        Me.LayoutControlGroup19.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem11})
        Me.LayoutControlGroup19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup19.Name = "LayoutControlGroup13"
        Me.LayoutControlGroup19.Size = New System.Drawing.Size(1347, 52)
        Me.EmptySpaceItem11.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem11, "EmptySpaceItem11")
        Me.EmptySpaceItem11.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem11.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem11.Size = New System.Drawing.Size(1323, 10)
        Me.EmptySpaceItem11.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup20, "LayoutControlGroup20")
        Me.LayoutControlGroup20.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup20.GroupBordersVisible = False
        Me.LayoutControlGroup20.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem29, Me.LayoutControlItem30, Me.LayoutControlItem31, Me.SplitterItem5, Me.SplitterItem6, Me.LayoutControlGroup21, Me.EmptySpaceItem12, Me.LayoutControlItem33})
        Me.LayoutControlGroup20.Name = "Root"
        Me.LayoutControlGroup20.Size = New System.Drawing.Size(1813, 768)
        Me.LayoutControlGroup20.TextVisible = False
        Me.LayoutControlItem29.Control = Me.GridControl3
        resources.ApplyResources(Me.LayoutControlItem29, "LayoutControlItem29")
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 36)
        Me.LayoutControlItem29.MinSize = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem29.Name = "LayoutControlItem4"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(1371, 488)
        Me.LayoutControlItem29.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem29.TextVisible = False
        Me.LayoutControlItem30.Control = Me.LabelControl1
        Me.LayoutControlItem30.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem30.Name = "Header"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(1793, 36)
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextVisible = False
        Me.LayoutControlItem31.Control = Me.XtraTabControl2
        resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
        Me.LayoutControlItem31.Location = New System.Drawing.Point(1376, 36)
        Me.LayoutControlItem31.Name = "Tabs"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(417, 356)
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextVisible = False
        Me.SplitterItem5.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem5, "SplitterItem5")
        Me.SplitterItem5.Location = New System.Drawing.Point(1371, 36)
        Me.SplitterItem5.Name = "SplitterItem1"
        Me.SplitterItem5.Size = New System.Drawing.Size(5, 712)
        Me.SplitterItem6.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem6, "SplitterItem6")
        Me.SplitterItem6.Location = New System.Drawing.Point(0, 524)
        Me.SplitterItem6.Name = "SplitterItem2"
        Me.SplitterItem6.Size = New System.Drawing.Size(1371, 5)
        Me.LayoutControlGroup21.AppearanceGroup.Font = CType(resources.GetObject("LayoutControlGroup21.AppearanceGroup.Font"), System.Drawing.Font)
        Me.LayoutControlGroup21.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup21.AppearanceGroup.Options.UseTextOptions = True
        Me.LayoutControlGroup21.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlGroup21.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlGroup21.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlGroup21.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup21.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlGroup21.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.LayoutControlGroup21, "LayoutControlGroup21")
        Me.LayoutControlGroup21.ExpandButtonVisible = True
        Me.LayoutControlGroup21.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem32})
        Me.LayoutControlGroup21.Location = New System.Drawing.Point(0, 529)
        Me.LayoutControlGroup21.Name = "layoutLog"
        Me.LayoutControlGroup21.Size = New System.Drawing.Size(1371, 219)
        Me.LayoutControlItem32.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem32.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem32.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem32.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem32.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem32.Control = Me.GridControl1
        resources.ApplyResources(Me.LayoutControlItem32, "LayoutControlItem32")
        Me.LayoutControlItem32.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem32.Name = "LayoutControlItem9"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(1347, 177)
        Me.LayoutControlItem32.TextLocation = DevExpress.Utils.Locations.Right
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem32.TextVisible = False
        Me.EmptySpaceItem12.AllowHotTrack = False
        Me.EmptySpaceItem12.Location = New System.Drawing.Point(1376, 392)
        Me.EmptySpaceItem12.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem12.Size = New System.Drawing.Size(417, 178)
        Me.EmptySpaceItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.Control = Me.LayoutControl6
        Me.LayoutControlItem33.Location = New System.Drawing.Point(1376, 570)
        Me.LayoutControlItem33.Name = "LayoutControlItem14"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(417, 178)
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem33.TextVisible = False
        Me.LayoutControl11.AllowCustomization = False
        Me.LayoutControl11.Controls.Add(Me.GridControl7)
        Me.LayoutControl11.Controls.Add(Me.XtraTabControl4)
        Me.LayoutControl11.Controls.Add(Me.LabelControl4)
        Me.LayoutControl11.Controls.Add(Me.GridControl9)
        resources.ApplyResources(Me.LayoutControl11, "LayoutControl11")
        Me.LayoutControl11.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup34, Me.LayoutControlGroup35, Me.LayoutControlGroup38})
        Me.LayoutControl11.Name = "LayoutControl11"
        Me.LayoutControl11.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1712, 1243, 973, 659))
        Me.LayoutControl11.Root = Me.LayoutControlGroup40
        resources.ApplyResources(Me.GridControl7, "GridControl7")
        Me.GridControl7.MainView = Me.GridView10
        Me.GridControl7.Name = "GridControl7"
        Me.GridControl7.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView10})
        Me.GridView10.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn53, Me.GridColumn54, Me.GridColumn55, Me.GridColumn56, Me.GridColumn57, Me.GridColumn58, Me.GridColumn59, Me.GridColumn60})
        Me.GridView10.GridControl = Me.GridControl7
        Me.GridView10.Name = "GridView10"
        Me.GridView10.OptionsBehavior.ReadOnly = True
        Me.GridView10.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView10.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn53, "GridColumn53")
        Me.GridColumn53.FieldName = "GroupName"
        Me.GridColumn53.Name = "GridColumn53"
        Me.GridColumn53.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn54, "GridColumn54")
        Me.GridColumn54.FieldName = "Header"
        Me.GridColumn54.Name = "GridColumn54"
        Me.GridColumn54.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn55, "GridColumn55")
        Me.GridColumn55.FieldName = "Template"
        Me.GridColumn55.Name = "GridColumn55"
        Me.GridColumn55.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn56, "GridColumn56")
        Me.GridColumn56.FieldName = "Name"
        Me.GridColumn56.Name = "GridColumn56"
        Me.GridColumn56.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn57, "GridColumn57")
        Me.GridColumn57.FieldName = "Plugin"
        Me.GridColumn57.Name = "GridColumn57"
        Me.GridColumn57.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn58, "GridColumn58")
        Me.GridColumn58.FieldName = "Status"
        Me.GridColumn58.Name = "GridColumn58"
        Me.GridColumn58.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn59, "GridColumn59")
        Me.GridColumn59.FieldName = "Message"
        Me.GridColumn59.Name = "GridColumn59"
        Me.GridColumn59.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.GridColumn60, "GridColumn60")
        Me.GridColumn60.FieldName = "Placed"
        Me.GridColumn60.Name = "GridColumn60"
        Me.GridColumn60.OptionsColumn.AllowEdit = False
        resources.ApplyResources(Me.XtraTabControl4, "XtraTabControl4")
        Me.XtraTabControl4.Name = "XtraTabControl4"
        Me.XtraTabControl4.SelectedTabPage = Me.XtraTabPage7
        Me.XtraTabControl4.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage7, Me.XtraTabPage8})
        Me.XtraTabPage7.Controls.Add(Me.LayoutControl12)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        resources.ApplyResources(Me.XtraTabPage7, "XtraTabPage7")
        Me.LayoutControl12.AllowCustomization = False
        Me.LayoutControl12.Controls.Add(Me.SimpleButton7)
        Me.LayoutControl12.Controls.Add(Me.RichEditControl4)
        resources.ApplyResources(Me.LayoutControl12, "LayoutControl12")
        Me.LayoutControl12.Name = "LayoutControl12"
        Me.LayoutControl12.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(505, 384, 250, 350))
        Me.LayoutControl12.Root = Me.LayoutControlGroup32
        resources.ApplyResources(Me.SimpleButton7, "SimpleButton7")
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.StyleController = Me.LayoutControl12
        Me.RichEditControl4.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.RichEditControl4.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        resources.ApplyResources(Me.RichEditControl4, "RichEditControl4")
        Me.RichEditControl4.Name = "RichEditControl4"
        Me.RichEditControl4.ReadOnly = True
        Me.RichEditControl4.Views.SimpleView.BackColor = System.Drawing.SystemColors.ActiveBorder
        resources.ApplyResources(Me.LayoutControlGroup32, "LayoutControlGroup32")
        Me.LayoutControlGroup32.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup32.GroupBordersVisible = False
        Me.LayoutControlGroup32.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.SplitterItem10, Me.LayoutControlItem50})
        Me.LayoutControlGroup32.Name = "Root"
        Me.LayoutControlGroup32.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup32.TextVisible = False
        Me.LayoutControlItem14.Control = Me.RichEditControl4
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 5)
        Me.LayoutControlItem14.Name = "LayoutControlItem1"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(387, 273)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        Me.SplitterItem10.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem10, "SplitterItem10")
        Me.SplitterItem10.Location = New System.Drawing.Point(0, 0)
        Me.SplitterItem10.Name = "SplitterItem3"
        Me.SplitterItem10.Size = New System.Drawing.Size(387, 5)
        Me.LayoutControlItem50.Control = Me.SimpleButton7
        resources.ApplyResources(Me.LayoutControlItem50, "LayoutControlItem50")
        Me.LayoutControlItem50.Location = New System.Drawing.Point(0, 278)
        Me.LayoutControlItem50.Name = "LayoutControlItem13"
        Me.LayoutControlItem50.Size = New System.Drawing.Size(387, 26)
        Me.LayoutControlItem50.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem50.TextVisible = False
        Me.XtraTabPage8.Controls.Add(Me.LayoutControl13)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        resources.ApplyResources(Me.XtraTabPage8, "XtraTabPage8")
        Me.LayoutControl13.AllowCustomization = False
        Me.LayoutControl13.Controls.Add(Me.TextEdit5)
        Me.LayoutControl13.Controls.Add(Me.ComboBoxEdit9)
        Me.LayoutControl13.Controls.Add(Me.SimpleButton8)
        Me.LayoutControl13.Controls.Add(Me.SimpleButton9)
        Me.LayoutControl13.Controls.Add(Me.GridControl8)
        Me.LayoutControl13.Controls.Add(Me.ComboBoxEdit10)
        Me.LayoutControl13.Controls.Add(Me.CheckEdit3)
        Me.LayoutControl13.Controls.Add(Me.TextEdit6)
        Me.LayoutControl13.Controls.Add(Me.ComboBoxEdit11)
        Me.LayoutControl13.Controls.Add(Me.ComboBoxEdit12)
        resources.ApplyResources(Me.LayoutControl13, "LayoutControl13")
        Me.LayoutControl13.Name = "LayoutControl13"
        Me.LayoutControl13.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(302, 519, 712, 687))
        Me.LayoutControl13.Root = Me.LayoutControlGroup33
        resources.ApplyResources(Me.TextEdit5, "TextEdit5")
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.ComboBoxEdit9, "ComboBoxEdit9")
        Me.ComboBoxEdit9.Name = "ComboBoxEdit9"
        Me.ComboBoxEdit9.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit9.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit9.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit9.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.SimpleButton8, "SimpleButton8")
        Me.SimpleButton8.ImageOptions.Image = CType(resources.GetObject("SimpleButton8.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.SimpleButton9, "SimpleButton9")
        Me.SimpleButton9.ImageOptions.Image = CType(resources.GetObject("SimpleButton9.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.GridControl8, "GridControl8")
        Me.GridControl8.MainView = Me.GridView11
        Me.GridControl8.Name = "GridControl8"
        Me.GridControl8.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox5, Me.RepositoryItemComboBox6})
        Me.GridControl8.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView11})
        Me.GridView11.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn61, Me.GridColumn62, Me.GridColumn63})
        Me.GridView11.GridControl = Me.GridControl8
        Me.GridView11.Name = "GridView11"
        Me.GridView11.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn61, "GridColumn61")
        Me.GridColumn61.ColumnEdit = Me.RepositoryItemComboBox5
        Me.GridColumn61.FieldName = "Name"
        Me.GridColumn61.Name = "GridColumn61"
        resources.ApplyResources(Me.RepositoryItemComboBox5, "RepositoryItemComboBox5")
        Me.RepositoryItemComboBox5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox5.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox5.Name = "RepositoryItemComboBox5"
        resources.ApplyResources(Me.GridColumn62, "GridColumn62")
        Me.GridColumn62.ColumnEdit = Me.RepositoryItemComboBox6
        Me.GridColumn62.FieldName = "Value"
        Me.GridColumn62.Name = "GridColumn62"
        resources.ApplyResources(Me.RepositoryItemComboBox6, "RepositoryItemComboBox6")
        Me.RepositoryItemComboBox6.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox6.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox6.Name = "RepositoryItemComboBox6"
        resources.ApplyResources(Me.GridColumn63, "GridColumn63")
        Me.GridColumn63.FieldName = "Plugin"
        Me.GridColumn63.Name = "GridColumn63"
        Me.GridColumn63.OptionsColumn.AllowEdit = False
        Me.GridColumn63.OptionsColumn.ReadOnly = True
        resources.ApplyResources(Me.ComboBoxEdit10, "ComboBoxEdit10")
        Me.ComboBoxEdit10.Name = "ComboBoxEdit10"
        Me.ComboBoxEdit10.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit10.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit10.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit10.Properties.Items"), resources.GetString("ComboBoxEdit10.Properties.Items1"), resources.GetString("ComboBoxEdit10.Properties.Items2"), resources.GetString("ComboBoxEdit10.Properties.Items3")})
        Me.ComboBoxEdit10.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit10.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.CheckEdit3, "CheckEdit3")
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Caption = resources.GetString("CheckEdit3.Properties.Caption")
        Me.CheckEdit3.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.TextEdit6, "TextEdit6")
        Me.TextEdit6.Name = "TextEdit6"
        Me.TextEdit6.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.ComboBoxEdit11, "ComboBoxEdit11")
        Me.ComboBoxEdit11.Name = "ComboBoxEdit11"
        Me.ComboBoxEdit11.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit11.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit11.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit11.Properties.Items"), resources.GetString("ComboBoxEdit11.Properties.Items1"), resources.GetString("ComboBoxEdit11.Properties.Items2"), resources.GetString("ComboBoxEdit11.Properties.Items3"), resources.GetString("ComboBoxEdit11.Properties.Items4")})
        Me.ComboBoxEdit11.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit11.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.ComboBoxEdit12, "ComboBoxEdit12")
        Me.ComboBoxEdit12.Name = "ComboBoxEdit12"
        Me.ComboBoxEdit12.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit12.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit12.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit12.Properties.Items"), resources.GetString("ComboBoxEdit12.Properties.Items1"), resources.GetString("ComboBoxEdit12.Properties.Items2"), resources.GetString("ComboBoxEdit12.Properties.Items3")})
        Me.ComboBoxEdit12.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit12.StyleController = Me.LayoutControl13
        resources.ApplyResources(Me.LayoutControlGroup33, "LayoutControlGroup33")
        Me.LayoutControlGroup33.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup33.GroupBordersVisible = False
        Me.LayoutControlGroup33.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem51, Me.LayoutControlItem52, Me.LayoutControlItem53, Me.LayoutControlItem54, Me.LayoutControlItem55, Me.LayoutControlItem56, Me.LayoutControlItem57, Me.LayoutControlItem58, Me.SimpleSeparator4, Me.SimpleLabelItem3, Me.EmptySpaceItem19, Me.LayoutControlItem59, Me.LayoutControlItem60})
        Me.LayoutControlGroup33.Name = "Root"
        Me.LayoutControlGroup33.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup33.TextVisible = False
        Me.LayoutControlItem51.Control = Me.ComboBoxEdit11
        resources.ApplyResources(Me.LayoutControlItem51, "LayoutControlItem51")
        Me.LayoutControlItem51.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem51.Name = "LayoutControlItem3"
        Me.LayoutControlItem51.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem51.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem52.Control = Me.TextEdit6
        resources.ApplyResources(Me.LayoutControlItem52, "LayoutControlItem52")
        Me.LayoutControlItem52.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem52.Name = "LayoutControlItem5"
        Me.LayoutControlItem52.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem52.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem53.Control = Me.ComboBoxEdit12
        resources.ApplyResources(Me.LayoutControlItem53, "LayoutControlItem53")
        Me.LayoutControlItem53.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem53.Name = "LayoutControlItem2"
        Me.LayoutControlItem53.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem53.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem54.Control = Me.ComboBoxEdit10
        resources.ApplyResources(Me.LayoutControlItem54, "LayoutControlItem54")
        Me.LayoutControlItem54.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem54.Name = "LayoutControlItem8"
        Me.LayoutControlItem54.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem54.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem55.Control = Me.GridControl8
        resources.ApplyResources(Me.LayoutControlItem55, "LayoutControlItem55")
        Me.LayoutControlItem55.Location = New System.Drawing.Point(0, 220)
        Me.LayoutControlItem55.Name = "LayoutControlItem10"
        Me.LayoutControlItem55.Size = New System.Drawing.Size(387, 84)
        Me.LayoutControlItem55.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem55.TextVisible = False
        Me.LayoutControlItem56.Control = Me.CheckEdit3
        resources.ApplyResources(Me.LayoutControlItem56, "LayoutControlItem56")
        Me.LayoutControlItem56.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem56.Name = "LayoutControlItem6"
        Me.LayoutControlItem56.Size = New System.Drawing.Size(387, 23)
        Me.LayoutControlItem56.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem57.Control = Me.SimpleButton9
        resources.ApplyResources(Me.LayoutControlItem57, "LayoutControlItem57")
        Me.LayoutControlItem57.Location = New System.Drawing.Point(0, 162)
        Me.LayoutControlItem57.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem57.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem57.Name = "LayoutControlItem11"
        Me.LayoutControlItem57.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem57.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem57.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem57.TextVisible = False
        Me.LayoutControlItem58.Control = Me.SimpleButton8
        resources.ApplyResources(Me.LayoutControlItem58, "LayoutControlItem58")
        Me.LayoutControlItem58.Location = New System.Drawing.Point(38, 162)
        Me.LayoutControlItem58.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem58.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem58.Name = "LayoutControlItem12"
        Me.LayoutControlItem58.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem58.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem58.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem58.TextVisible = False
        Me.SimpleSeparator4.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleSeparator4, "SimpleSeparator4")
        Me.SimpleSeparator4.Location = New System.Drawing.Point(0, 143)
        Me.SimpleSeparator4.Name = "SimpleSeparator1"
        Me.SimpleSeparator4.Size = New System.Drawing.Size(387, 2)
        Me.SimpleLabelItem3.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem3, "SimpleLabelItem3")
        Me.SimpleLabelItem3.Location = New System.Drawing.Point(0, 145)
        Me.SimpleLabelItem3.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem3.Size = New System.Drawing.Size(387, 17)
        Me.SimpleLabelItem3.TextSize = New System.Drawing.Size(77, 13)
        Me.EmptySpaceItem19.AllowHotTrack = False
        Me.EmptySpaceItem19.Location = New System.Drawing.Point(76, 162)
        Me.EmptySpaceItem19.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem19.Size = New System.Drawing.Size(311, 34)
        Me.EmptySpaceItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem59.Control = Me.ComboBoxEdit9
        Me.LayoutControlItem59.Location = New System.Drawing.Point(0, 196)
        Me.LayoutControlItem59.Name = "LayoutControlItem15"
        Me.LayoutControlItem59.Size = New System.Drawing.Size(387, 24)
        resources.ApplyResources(Me.LayoutControlItem59, "LayoutControlItem59")
        Me.LayoutControlItem59.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem59.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.LayoutControlItem60.Control = Me.TextEdit5
        Me.LayoutControlItem60.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem60.Name = "SKU"
        Me.LayoutControlItem60.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem60.TextSize = New System.Drawing.Size(77, 13)
        Me.LabelControl4.Appearance.Font = CType(resources.GetObject("LabelControl4.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl4.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.StyleController = Me.LayoutControl11
        Me.GridControl9.AllowDrop = True
        resources.ApplyResources(Me.GridControl9, "GridControl9")
        Me.GridControl9.MainView = Me.GridView12
        Me.GridControl9.Name = "GridControl9"
        Me.GridControl9.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSearchLookUpEdit3})
        Me.GridControl9.ShowOnlyPredefinedDetails = True
        Me.GridControl9.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView12})
        Me.GridView12.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView12.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn64, Me.GridColumn65, Me.GridColumn69, Me.GridColumn70, Me.GridColumn71, Me.GridColumn72, Me.GridColumn73})
        Me.GridView12.GridControl = Me.GridControl9
        Me.GridView12.Name = "GridView12"
        Me.GridView12.OptionsBehavior.Editable = False
        Me.GridView12.OptionsBehavior.ReadOnly = True
        Me.GridView12.OptionsCustomization.AllowColumnMoving = False
        Me.GridView12.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView12.OptionsLayout.LayoutVersion = "1.4"
        Me.GridView12.OptionsMenu.EnableFooterMenu = False
        Me.GridView12.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView12.OptionsSelection.MultiSelect = True
        Me.GridView12.OptionsView.ShowFooter = True
        Me.GridView12.OptionsView.ShowGroupPanel = False
        resources.ApplyResources(Me.GridColumn64, "GridColumn64")
        Me.GridColumn64.FieldName = "Extra"
        Me.GridColumn64.Name = "GridColumn64"
        Me.GridColumn64.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("GridColumn64.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("GridColumn64.Summary1"), resources.GetString("GridColumn64.Summary2"))})
        resources.ApplyResources(Me.GridColumn65, "GridColumn65")
        Me.GridColumn65.ColumnEdit = Me.RepositoryItemSearchLookUpEdit3
        Me.GridColumn65.FieldName = "Sync"
        Me.GridColumn65.Name = "GridColumn65"
        Me.GridColumn65.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn65.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        Me.GridColumn65.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.RepositoryItemSearchLookUpEdit3, "RepositoryItemSearchLookUpEdit3")
        Me.RepositoryItemSearchLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemSearchLookUpEdit3.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemSearchLookUpEdit3.DisplayMember = "Name"
        Me.RepositoryItemSearchLookUpEdit3.Name = "RepositoryItemSearchLookUpEdit3"
        Me.RepositoryItemSearchLookUpEdit3.PopupView = Me.GridView13
        Me.RepositoryItemSearchLookUpEdit3.ValueMember = "Id"
        Me.GridView13.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn66, Me.GridColumn67, Me.GridColumn68})
        Me.GridView13.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView13.GroupCount = 2
        Me.GridView13.Name = "GridView13"
        Me.GridView13.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView13.OptionsView.ShowGroupPanel = False
        Me.GridView13.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn67, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn68, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn66, DevExpress.Data.ColumnSortOrder.Ascending)})
        resources.ApplyResources(Me.GridColumn66, "GridColumn66")
        Me.GridColumn66.FieldName = "Name"
        Me.GridColumn66.Name = "GridColumn66"
        resources.ApplyResources(Me.GridColumn67, "GridColumn67")
        Me.GridColumn67.FieldName = "Group"
        Me.GridColumn67.Name = "GridColumn67"
        resources.ApplyResources(Me.GridColumn68, "GridColumn68")
        Me.GridColumn68.FieldName = "Header"
        Me.GridColumn68.Name = "GridColumn68"
        resources.ApplyResources(Me.GridColumn69, "GridColumn69")
        Me.GridColumn69.FieldName = "Title"
        Me.GridColumn69.Name = "GridColumn69"
        resources.ApplyResources(Me.GridColumn70, "GridColumn70")
        Me.GridColumn70.FieldName = "Price"
        Me.GridColumn70.Name = "GridColumn70"
        resources.ApplyResources(Me.GridColumn71, "GridColumn71")
        Me.GridColumn71.FieldName = "colRow"
        Me.GridColumn71.Name = "GridColumn71"
        Me.GridColumn71.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        resources.ApplyResources(Me.GridColumn72, "GridColumn72")
        Me.GridColumn72.FieldName = "colCat"
        Me.GridColumn72.Name = "GridColumn72"
        Me.GridColumn72.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        resources.ApplyResources(Me.GridColumn73, "GridColumn73")
        Me.GridColumn73.FieldName = "colUsed"
        Me.GridColumn73.Name = "GridColumn73"
        Me.GridColumn73.OptionsColumn.ReadOnly = True
        Me.GridColumn73.OptionsColumn.ShowCaption = False
        Me.GridColumn73.OptionsColumn.ShowInCustomizationForm = False
        Me.GridColumn73.OptionsColumn.ShowInExpressionEditor = False
        Me.GridColumn73.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn73.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn73.OptionsFilter.AllowFilter = False
        Me.GridColumn73.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        resources.ApplyResources(Me.LayoutControlGroup34, "LayoutControlGroup34")
        Me.LayoutControlGroup34.ExpandButtonVisible = True
        Me.LayoutControlGroup34.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem20})
        Me.LayoutControlGroup34.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup34.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup34.Size = New System.Drawing.Size(1347, 146)
        Me.EmptySpaceItem20.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem20, "EmptySpaceItem20")
        Me.EmptySpaceItem20.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem20.Name = "emptySpaceItem3"
        Me.EmptySpaceItem20.Size = New System.Drawing.Size(1323, 104)
        Me.EmptySpaceItem20.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup35, "LayoutControlGroup35")
        Me.LayoutControlGroup35.ExpandButtonVisible = True
        Me.LayoutControlGroup35.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup36, Me.LayoutControlGroup37})
        Me.LayoutControlGroup35.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup35.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup35.Size = New System.Drawing.Size(1347, 292)
        resources.ApplyResources(Me.LayoutControlGroup36, "LayoutControlGroup36")
        Me.LayoutControlGroup36.ExpandButtonVisible = True
        Me.LayoutControlGroup36.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem21})
        Me.LayoutControlGroup36.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup36.Name = "LayoutControlGroup10"
        Me.LayoutControlGroup36.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem21.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem21, "EmptySpaceItem21")
        Me.EmptySpaceItem21.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem21.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem21.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem21.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup37, "LayoutControlGroup37")
        Me.LayoutControlGroup37.ExpandButtonVisible = True
        Me.LayoutControlGroup37.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem22})
        Me.LayoutControlGroup37.Location = New System.Drawing.Point(0, 125)
        Me.LayoutControlGroup37.Name = "LayoutControlGroup11"
        Me.LayoutControlGroup37.Size = New System.Drawing.Size(1323, 125)
        Me.EmptySpaceItem22.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem22, "EmptySpaceItem22")
        Me.EmptySpaceItem22.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem22.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem22.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem22.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup38, "LayoutControlGroup38")
        Me.LayoutControlGroup38.ExpandButtonVisible = True
        Me.LayoutControlGroup38.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup39})
        Me.LayoutControlGroup38.Location = New System.Drawing.Point(0, 654)
        Me.LayoutControlGroup38.Name = "LayoutControlGroup12"
        Me.LayoutControlGroup38.Size = New System.Drawing.Size(1371, 94)
        resources.ApplyResources(Me.LayoutControlGroup39, "LayoutControlGroup39")
        Me.LayoutControlGroup39.ExpandButtonVisible = True
        Me.LayoutControlGroup39.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem23})
        Me.LayoutControlGroup39.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup39.Name = "LayoutControlGroup13"
        Me.LayoutControlGroup39.Size = New System.Drawing.Size(1347, 52)
        Me.EmptySpaceItem23.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem23, "EmptySpaceItem23")
        Me.EmptySpaceItem23.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem23.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem23.Size = New System.Drawing.Size(1323, 10)
        Me.EmptySpaceItem23.TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.LayoutControlGroup40, "LayoutControlGroup40")
        Me.LayoutControlGroup40.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup40.GroupBordersVisible = False
    End Sub

End Class
End Namespace
