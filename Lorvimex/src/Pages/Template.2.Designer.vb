Namespace Pages
Partial Class Template
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Template))
        Me.ColCatHeader.Name = "ColCatHeader"
        resources.ApplyResources(Me.colCatSpeurders, "colCatSpeurders")
        Me.colCatSpeurders.ColumnEdit = Me.repBareAdsGrid
        Me.colCatSpeurders.FieldName = "Speurders"
        Me.colCatSpeurders.Name = "colCatSpeurders"
        Me.colCatSpeurders.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatSpeurders.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatMarktnet, "colCatMarktnet")
        Me.colCatMarktnet.ColumnEdit = Me.repBareAdsGrid
        Me.colCatMarktnet.FieldName = "Marktnet"
        Me.colCatMarktnet.Name = "colCatMarktnet"
        Me.colCatMarktnet.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatMarktnet.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatTweedehandsNet, "colCatTweedehandsNet")
        Me.colCatTweedehandsNet.ColumnEdit = Me.repBareAdsGrid
        Me.colCatTweedehandsNet.FieldName = "TweedehandsNet"
        Me.colCatTweedehandsNet.Name = "colCatTweedehandsNet"
        Me.colCatTweedehandsNet.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatTweedehandsNet.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatMarktplazaNl, "colCatMarktplazaNl")
        Me.colCatMarktplazaNl.ColumnEdit = Me.repBareAdsGrid
        Me.colCatMarktplazaNl.FieldName = "MarktplazaNl"
        Me.colCatMarktplazaNl.Name = "colCatMarktplazaNl"
        Me.colCatMarktplazaNl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatMarktplazaNl.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatMarktplazaBe, "colCatMarktplazaBe")
        Me.colCatMarktplazaBe.ColumnEdit = Me.repBareAdsGrid
        Me.colCatMarktplazaBe.FieldName = "MarktplazaBe"
        Me.colCatMarktplazaBe.Name = "colCatMarktplazaBe"
        Me.colCatMarktplazaBe.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatMarktplazaBe.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatTweedehandsBe, "colCatTweedehandsBe")
        Me.colCatTweedehandsBe.ColumnEdit = Me.repBareAdsGrid
        Me.colCatTweedehandsBe.FieldName = "TweedehandsBe"
        Me.colCatTweedehandsBe.Name = "colCatTweedehandsBe"
        Me.colCatTweedehandsBe.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colCatTweedehandsBe.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        resources.ApplyResources(Me.colCatAdmarkt, "colCatAdmarkt")
        Me.colCatAdmarkt.ColumnEdit = Me.repBareAdsGrid
        Me.colCatAdmarkt.FieldName = "Admarkt"
        Me.colCatAdmarkt.Name = "colCatAdmarkt"
        Me.colCatAdmarkt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.colUsed, "colUsed")
        Me.colUsed.FieldName = "colUsed"
        Me.colUsed.Name = "colUsed"
        Me.colUsed.OptionsColumn.ReadOnly = True
        Me.colUsed.OptionsColumn.ShowCaption = False
        Me.colUsed.OptionsColumn.ShowInCustomizationForm = False
        Me.colUsed.OptionsColumn.ShowInExpressionEditor = False
        Me.colUsed.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colUsed.OptionsFilter.AllowAutoFilter = False
        Me.colUsed.OptionsFilter.AllowFilter = False
        Me.colUsed.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox2)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox4)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox5)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox6)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox7)
        Me.FlowLayoutPanel1.Controls.Add(Me.PictureBox8)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox1.StyleController = Me.LayoutControl3
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.GridControl4)
        Me.LayoutControl3.Controls.Add(Me.XtraTabControl3)
        Me.LayoutControl3.Controls.Add(Me.LabelControl3)
        Me.LayoutControl3.Controls.Add(Me.GridControl6)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup24, Me.LayoutControlGroup25, Me.LayoutControlGroup28})
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1712, 1243, 973, 659)
        Me.LayoutControl3.Root = Me.LayoutControlGroup30
        '
        'GridControl4
        '
        resources.ApplyResources(Me.GridControl4, "GridControl4")
        Me.GridControl4.MainView = Me.GridView6
        Me.GridControl4.Name = "GridControl4"
        Me.GridControl4.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView6})
        '
        'GridView6
        '
        Me.GridView6.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37, Me.GridColumn38, Me.GridColumn39})
        Me.GridView6.GridControl = Me.GridControl4
        Me.GridView6.Name = "GridView6"
        Me.GridView6.OptionsBehavior.ReadOnly = True
        Me.GridView6.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView6.OptionsView.ShowGroupPanel = False
        '
        'GridColumn32
        '
        resources.ApplyResources(Me.GridColumn32, "GridColumn32")
        Me.GridColumn32.FieldName = "GroupName"
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.OptionsColumn.AllowEdit = False
        '
        'GridColumn33
        '
        resources.ApplyResources(Me.GridColumn33, "GridColumn33")
        Me.GridColumn33.FieldName = "Header"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.OptionsColumn.AllowEdit = False
        '
        'GridColumn34
        '
        resources.ApplyResources(Me.GridColumn34, "GridColumn34")
        Me.GridColumn34.FieldName = "Template"
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.OptionsColumn.AllowEdit = False
        '
        'GridColumn35
        '
        resources.ApplyResources(Me.GridColumn35, "GridColumn35")
        Me.GridColumn35.FieldName = "Name"
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.OptionsColumn.AllowEdit = False
        '
        'GridColumn36
        '
        resources.ApplyResources(Me.GridColumn36, "GridColumn36")
        Me.GridColumn36.FieldName = "Plugin"
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.OptionsColumn.AllowEdit = False
        '
        'GridColumn37
        '
        resources.ApplyResources(Me.GridColumn37, "GridColumn37")
        Me.GridColumn37.FieldName = "Status"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.OptionsColumn.AllowEdit = False
        '
        'GridColumn38
        '
        resources.ApplyResources(Me.GridColumn38, "GridColumn38")
        Me.GridColumn38.FieldName = "Message"
        Me.GridColumn38.Name = "GridColumn38"
        Me.GridColumn38.OptionsColumn.AllowEdit = False
        '
        'GridColumn39
        '
        resources.ApplyResources(Me.GridColumn39, "GridColumn39")
        Me.GridColumn39.FieldName = "Placed"
        Me.GridColumn39.Name = "GridColumn39"
        Me.GridColumn39.OptionsColumn.AllowEdit = False
        '
        'XtraTabControl3
        '
        resources.ApplyResources(Me.XtraTabControl3, "XtraTabControl3")
        Me.XtraTabControl3.Name = "XtraTabControl3"
        Me.XtraTabControl3.SelectedTabPage = Me.XtraTabPage5
        Me.XtraTabControl3.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5, Me.XtraTabPage6})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.LayoutControl9)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        resources.ApplyResources(Me.XtraTabPage5, "XtraTabPage5")
        '
        'LayoutControl9
        '
        Me.LayoutControl9.AllowCustomization = False
        Me.LayoutControl9.Controls.Add(Me.SimpleButton4)
        Me.LayoutControl9.Controls.Add(Me.RichEditControl3)
        resources.ApplyResources(Me.LayoutControl9, "LayoutControl9")
        Me.LayoutControl9.Name = "LayoutControl9"
        Me.LayoutControl9.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(505, 384, 250, 350)
        Me.LayoutControl9.Root = Me.LayoutControlGroup22
        '
        'SimpleButton4
        '
        resources.ApplyResources(Me.SimpleButton4, "SimpleButton4")
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.StyleController = Me.LayoutControl9
        '
        'RichEditControl3
        '
        Me.RichEditControl3.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.RichEditControl3.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        resources.ApplyResources(Me.RichEditControl3, "RichEditControl3")
        Me.RichEditControl3.Name = "RichEditControl3"
        Me.RichEditControl3.ReadOnly = True
        Me.RichEditControl3.Views.SimpleView.BackColor = System.Drawing.SystemColors.ActiveBorder
        '
        'LayoutControlGroup22
        '
        resources.ApplyResources(Me.LayoutControlGroup22, "LayoutControlGroup22")
        Me.LayoutControlGroup22.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup22.GroupBordersVisible = False
        Me.LayoutControlGroup22.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.SplitterItem7, Me.LayoutControlItem17})
        Me.LayoutControlGroup22.Name = "Root"
        Me.LayoutControlGroup22.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup22.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.RichEditControl3
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 5)
        Me.LayoutControlItem7.Name = "LayoutControlItem1"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(387, 273)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'SplitterItem7
        '
        Me.SplitterItem7.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem7, "SplitterItem7")
        Me.SplitterItem7.Location = New System.Drawing.Point(0, 0)
        Me.SplitterItem7.Name = "SplitterItem3"
        Me.SplitterItem7.Size = New System.Drawing.Size(387, 5)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.SimpleButton4
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 278)
        Me.LayoutControlItem17.Name = "LayoutControlItem13"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(387, 26)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.LayoutControl10)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        resources.ApplyResources(Me.XtraTabPage6, "XtraTabPage6")
        '
        'LayoutControl10
        '
        Me.LayoutControl10.AllowCustomization = False
        Me.LayoutControl10.Controls.Add(Me.TextEdit3)
        Me.LayoutControl10.Controls.Add(Me.ComboBoxEdit5)
        Me.LayoutControl10.Controls.Add(Me.SimpleButton5)
        Me.LayoutControl10.Controls.Add(Me.SimpleButton6)
        Me.LayoutControl10.Controls.Add(Me.GridControl5)
        Me.LayoutControl10.Controls.Add(Me.ComboBoxEdit6)
        Me.LayoutControl10.Controls.Add(Me.CheckEdit2)
        Me.LayoutControl10.Controls.Add(Me.TextEdit4)
        Me.LayoutControl10.Controls.Add(Me.ComboBoxEdit7)
        Me.LayoutControl10.Controls.Add(Me.ComboBoxEdit8)
        resources.ApplyResources(Me.LayoutControl10, "LayoutControl10")
        Me.LayoutControl10.Name = "LayoutControl10"
        Me.LayoutControl10.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(302, 519, 712, 687)
        Me.LayoutControl10.Root = Me.LayoutControlGroup23
        '
        'TextEdit3
        '
        resources.ApplyResources(Me.TextEdit3, "TextEdit3")
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.StyleController = Me.LayoutControl10
        '
        'ComboBoxEdit5
        '
        resources.ApplyResources(Me.ComboBoxEdit5, "ComboBoxEdit5")
        Me.ComboBoxEdit5.Name = "ComboBoxEdit5"
        Me.ComboBoxEdit5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit5.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit5.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit5.StyleController = Me.LayoutControl10
        '
        'SimpleButton5
        '
        resources.ApplyResources(Me.SimpleButton5, "SimpleButton5")
        Me.SimpleButton5.ImageOptions.Image = CType(resources.GetObject("SimpleButton5.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.StyleController = Me.LayoutControl10
        '
        'SimpleButton6
        '
        resources.ApplyResources(Me.SimpleButton6, "SimpleButton6")
        Me.SimpleButton6.ImageOptions.Image = CType(resources.GetObject("SimpleButton6.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.StyleController = Me.LayoutControl10
        '
        'GridControl5
        '
        resources.ApplyResources(Me.GridControl5, "GridControl5")
        Me.GridControl5.MainView = Me.GridView7
        Me.GridControl5.Name = "GridControl5"
        Me.GridControl5.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox3, Me.RepositoryItemComboBox4})
        Me.GridControl5.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView7})
        '
        'GridView7
        '
        Me.GridView7.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn40, Me.GridColumn41, Me.GridColumn42})
        Me.GridView7.GridControl = Me.GridControl5
        Me.GridView7.Name = "GridView7"
        Me.GridView7.OptionsView.ShowGroupPanel = False
        '
        'GridColumn40
        '
        resources.ApplyResources(Me.GridColumn40, "GridColumn40")
        Me.GridColumn40.ColumnEdit = Me.RepositoryItemComboBox3
        Me.GridColumn40.FieldName = "Name"
        Me.GridColumn40.Name = "GridColumn40"
        '
        'RepositoryItemComboBox3
        '
        resources.ApplyResources(Me.RepositoryItemComboBox3, "RepositoryItemComboBox3")
        Me.RepositoryItemComboBox3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox3.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox3.Name = "RepositoryItemComboBox3"
        '
        'GridColumn41
        '
        resources.ApplyResources(Me.GridColumn41, "GridColumn41")
        Me.GridColumn41.ColumnEdit = Me.RepositoryItemComboBox4
        Me.GridColumn41.FieldName = "Value"
        Me.GridColumn41.Name = "GridColumn41"
        '
        'RepositoryItemComboBox4
        '
        resources.ApplyResources(Me.RepositoryItemComboBox4, "RepositoryItemComboBox4")
        Me.RepositoryItemComboBox4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox4.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox4.Name = "RepositoryItemComboBox4"
        '
        'GridColumn42
        '
        resources.ApplyResources(Me.GridColumn42, "GridColumn42")
        Me.GridColumn42.FieldName = "Plugin"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.OptionsColumn.AllowEdit = False
        Me.GridColumn42.OptionsColumn.ReadOnly = True
        '
        'ComboBoxEdit6
        '
        resources.ApplyResources(Me.ComboBoxEdit6, "ComboBoxEdit6")
        Me.ComboBoxEdit6.Name = "ComboBoxEdit6"
        Me.ComboBoxEdit6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit6.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit6.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit6.Properties.Items"), resources.GetString("ComboBoxEdit6.Properties.Items1"), resources.GetString("ComboBoxEdit6.Properties.Items2"), resources.GetString("ComboBoxEdit6.Properties.Items3")})
        Me.ComboBoxEdit6.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit6.StyleController = Me.LayoutControl10
        '
        'CheckEdit2
        '
        resources.ApplyResources(Me.CheckEdit2, "CheckEdit2")
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = resources.GetString("CheckEdit2.Properties.Caption")
        Me.CheckEdit2.StyleController = Me.LayoutControl10
        '
        'TextEdit4
        '
        resources.ApplyResources(Me.TextEdit4, "TextEdit4")
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.StyleController = Me.LayoutControl10
        '
        'ComboBoxEdit7
        '
        resources.ApplyResources(Me.ComboBoxEdit7, "ComboBoxEdit7")
        Me.ComboBoxEdit7.Name = "ComboBoxEdit7"
        Me.ComboBoxEdit7.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit7.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit7.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit7.Properties.Items"), resources.GetString("ComboBoxEdit7.Properties.Items1"), resources.GetString("ComboBoxEdit7.Properties.Items2"), resources.GetString("ComboBoxEdit7.Properties.Items3"), resources.GetString("ComboBoxEdit7.Properties.Items4")})
        Me.ComboBoxEdit7.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit7.StyleController = Me.LayoutControl10
        '
        'ComboBoxEdit8
        '
        resources.ApplyResources(Me.ComboBoxEdit8, "ComboBoxEdit8")
        Me.ComboBoxEdit8.Name = "ComboBoxEdit8"
        Me.ComboBoxEdit8.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit8.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit8.Properties.Items.AddRange(New Object() {resources.GetString("ComboBoxEdit8.Properties.Items"), resources.GetString("ComboBoxEdit8.Properties.Items1"), resources.GetString("ComboBoxEdit8.Properties.Items2"), resources.GetString("ComboBoxEdit8.Properties.Items3")})
        Me.ComboBoxEdit8.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit8.StyleController = Me.LayoutControl10
        '
        'LayoutControlGroup23
        '
        resources.ApplyResources(Me.LayoutControlGroup23, "LayoutControlGroup23")
        Me.LayoutControlGroup23.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup23.GroupBordersVisible = False
        Me.LayoutControlGroup23.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem34, Me.LayoutControlItem35, Me.LayoutControlItem36, Me.LayoutControlItem37, Me.LayoutControlItem38, Me.LayoutControlItem39, Me.LayoutControlItem40, Me.LayoutControlItem41, Me.SimpleSeparator3, Me.SimpleLabelItem2, Me.EmptySpaceItem13, Me.LayoutControlItem42, Me.LayoutControlItem43})
        Me.LayoutControlGroup23.Name = "Root"
        Me.LayoutControlGroup23.Size = New System.Drawing.Size(407, 324)
        Me.LayoutControlGroup23.TextVisible = False
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.ComboBoxEdit7
        resources.ApplyResources(Me.LayoutControlItem34, "LayoutControlItem34")
        Me.LayoutControlItem34.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem34.Name = "LayoutControlItem3"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem35
        '
        Me.LayoutControlItem35.Control = Me.TextEdit4
        resources.ApplyResources(Me.LayoutControlItem35, "LayoutControlItem35")
        Me.LayoutControlItem35.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem35.Name = "LayoutControlItem5"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem36
        '
        Me.LayoutControlItem36.Control = Me.ComboBoxEdit8
        resources.ApplyResources(Me.LayoutControlItem36, "LayoutControlItem36")
        Me.LayoutControlItem36.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem36.Name = "LayoutControlItem2"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem37
        '
        Me.LayoutControlItem37.Control = Me.ComboBoxEdit6
        resources.ApplyResources(Me.LayoutControlItem37, "LayoutControlItem37")
        Me.LayoutControlItem37.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem37.Name = "LayoutControlItem8"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(387, 24)
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem38
        '
        Me.LayoutControlItem38.Control = Me.GridControl5
        resources.ApplyResources(Me.LayoutControlItem38, "LayoutControlItem38")
        Me.LayoutControlItem38.Location = New System.Drawing.Point(0, 220)
        Me.LayoutControlItem38.Name = "LayoutControlItem10"
        Me.LayoutControlItem38.Size = New System.Drawing.Size(387, 84)
        Me.LayoutControlItem38.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem38.TextVisible = False
        '
        'LayoutControlItem39
        '
        Me.LayoutControlItem39.Control = Me.CheckEdit2
        resources.ApplyResources(Me.LayoutControlItem39, "LayoutControlItem39")
        Me.LayoutControlItem39.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem39.Name = "LayoutControlItem6"
        Me.LayoutControlItem39.Size = New System.Drawing.Size(387, 23)
        Me.LayoutControlItem39.TextSize = New System.Drawing.Size(77, 13)
        '
        'LayoutControlItem40
        '
        Me.LayoutControlItem40.Control = Me.SimpleButton6
        resources.ApplyResources(Me.LayoutControlItem40, "LayoutControlItem40")
        Me.LayoutControlItem40.Location = New System.Drawing.Point(0, 162)
        Me.LayoutControlItem40.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem40.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem40.Name = "LayoutControlItem11"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem40.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem40.TextVisible = False
        '
        'LayoutControlItem41
        '
        Me.LayoutControlItem41.Control = Me.SimpleButton5
        resources.ApplyResources(Me.LayoutControlItem41, "LayoutControlItem41")
        Me.LayoutControlItem41.Location = New System.Drawing.Point(38, 162)
        Me.LayoutControlItem41.MaxSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem41.MinSize = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem41.Name = "LayoutControlItem12"
        Me.LayoutControlItem41.Size = New System.Drawing.Size(38, 34)
        Me.LayoutControlItem41.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem41.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem41.TextVisible = False
        '
        'SimpleSeparator3
        '
        Me.SimpleSeparator3.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleSeparator3, "SimpleSeparator3")
        Me.SimpleSeparator3.Location = New System.Drawing.Point(0, 143)
        Me.SimpleSeparator3.Name = "SimpleSeparator1"
        Me.SimpleSeparator3.Size = New System.Drawing.Size(387, 2)
        '
        'SimpleLabelItem2
        '
        Me.SimpleLabelItem2.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem2, "SimpleLabelItem2")
        Me.SimpleLabelItem2.Location = New System.Drawing.Point(0, 145)
        Me.SimpleLabelItem2.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem2.Size = New System.Drawing.Size(387, 17)
        Me.SimpleLabelItem2.TextSize = New System.Drawing.Size(77, 13)
        '
        'EmptySpaceItem13
        '
        Me.EmptySpaceItem13.AllowHotTrack = False
        Me.EmptySpaceItem13.Location = New System.Drawing.Point(76, 162)
        Me.EmptySpaceItem13.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem13.Size = New System.Drawing.Size(311, 34)
        Me.EmptySpaceItem13.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem42
        '
        Me.LayoutControlItem42.Control = Me.ComboBoxEdit5
        Me.LayoutControlItem42.Location = New System.Drawing.Point(0, 196)
        Me.LayoutControlItem42.Name = "LayoutControlItem15"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(387, 24)
        resources.ApplyResources(Me.LayoutControlItem42, "LayoutControlItem42")
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(77, 13)
        Me.LayoutControlItem42.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem43
        '
        Me.LayoutControlItem43.Control = Me.TextEdit3
        Me.LayoutControlItem43.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem43.Name = "SKU"
        Me.LayoutControlItem43.Size = New System.Drawing.Size(387, 24)
        resources.ApplyResources(Me.LayoutControlItem43, "LayoutControlItem43")
        Me.LayoutControlItem43.TextSize = New System.Drawing.Size(77, 13)
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = CType(resources.GetObject("LabelControl3.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl3.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.StyleController = Me.LayoutControl3
        '
        'GridControl6
        '
        Me.GridControl6.AllowDrop = True
        resources.ApplyResources(Me.GridControl6, "GridControl6")
        Me.GridControl6.MainView = Me.GridView8
        Me.GridControl6.Name = "GridControl6"
        Me.GridControl6.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSearchLookUpEdit2})
        Me.GridControl6.ShowOnlyPredefinedDetails = True
        Me.GridControl6.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView8})
        '
        'GridView8
        '
        Me.GridView8.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView8.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn43, Me.GridColumn44, Me.GridColumn48, Me.GridColumn49, Me.GridColumn50, Me.GridColumn51, Me.GridColumn52})
        Me.GridView8.GridControl = Me.GridControl6
        Me.GridView8.Name = "GridView8"
        Me.GridView8.OptionsBehavior.Editable = False
        Me.GridView8.OptionsBehavior.ReadOnly = True
        Me.GridView8.OptionsCustomization.AllowColumnMoving = False
        Me.GridView8.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView8.OptionsLayout.LayoutVersion = "1.4"
        Me.GridView8.OptionsMenu.EnableFooterMenu = False
        Me.GridView8.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView8.OptionsSelection.MultiSelect = True
        Me.GridView8.OptionsView.ShowFooter = True
        Me.GridView8.OptionsView.ShowGroupPanel = False
        '
        'GridColumn43
        '
        resources.ApplyResources(Me.GridColumn43, "GridColumn43")
        Me.GridColumn43.FieldName = "Extra"
        Me.GridColumn43.Name = "GridColumn43"
        Me.GridColumn43.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("GridColumn43.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("GridColumn43.Summary1"), resources.GetString("GridColumn43.Summary2"))})
        '
        'GridColumn44
        '
        resources.ApplyResources(Me.GridColumn44, "GridColumn44")
        Me.GridColumn44.ColumnEdit = Me.RepositoryItemSearchLookUpEdit2
        Me.GridColumn44.FieldName = "Sync"
        Me.GridColumn44.Name = "GridColumn44"
        Me.GridColumn44.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn44.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
        Me.GridColumn44.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        '
        'RepositoryItemSearchLookUpEdit2
        '
        resources.ApplyResources(Me.RepositoryItemSearchLookUpEdit2, "RepositoryItemSearchLookUpEdit2")
        Me.RepositoryItemSearchLookUpEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemSearchLookUpEdit2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemSearchLookUpEdit2.DisplayMember = "Name"
        Me.RepositoryItemSearchLookUpEdit2.Name = "RepositoryItemSearchLookUpEdit2"
        Me.RepositoryItemSearchLookUpEdit2.PopupView = Me.GridView9
        Me.RepositoryItemSearchLookUpEdit2.ValueMember = "Id"
        '
        'GridView9
        '
        Me.GridView9.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn45, Me.GridColumn46, Me.GridColumn47})
        Me.GridView9.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView9.GroupCount = 2
        Me.GridView9.Name = "GridView9"
        Me.GridView9.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView9.OptionsView.ShowGroupPanel = False
        Me.GridView9.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn46, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn47, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn45, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn45
        '
        resources.ApplyResources(Me.GridColumn45, "GridColumn45")
        Me.GridColumn45.FieldName = "Name"
        Me.GridColumn45.Name = "GridColumn45"
        '
        'GridColumn46
        '
        resources.ApplyResources(Me.GridColumn46, "GridColumn46")
        Me.GridColumn46.FieldName = "Group"
        Me.GridColumn46.Name = "GridColumn46"
        '
        'GridColumn47
        '
        resources.ApplyResources(Me.GridColumn47, "GridColumn47")
        Me.GridColumn47.FieldName = "Header"
        Me.GridColumn47.Name = "GridColumn47"
        '
        'GridColumn48
        '
        resources.ApplyResources(Me.GridColumn48, "GridColumn48")
        Me.GridColumn48.FieldName = "Title"
        Me.GridColumn48.Name = "GridColumn48"
        '
        'GridColumn49
        '
        resources.ApplyResources(Me.GridColumn49, "GridColumn49")
        Me.GridColumn49.FieldName = "Price"
        Me.GridColumn49.Name = "GridColumn49"
        '
        'GridColumn50
        '
        resources.ApplyResources(Me.GridColumn50, "GridColumn50")
        Me.GridColumn50.FieldName = "colRow"
        Me.GridColumn50.Name = "GridColumn50"
        Me.GridColumn50.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        '
        'GridColumn51
        '
        resources.ApplyResources(Me.GridColumn51, "GridColumn51")
        Me.GridColumn51.FieldName = "colCat"
        Me.GridColumn51.Name = "GridColumn51"
        Me.GridColumn51.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'GridColumn52
        '
        resources.ApplyResources(Me.GridColumn52, "GridColumn52")
        Me.GridColumn52.FieldName = "colUsed"
        Me.GridColumn52.Name = "GridColumn52"
        Me.GridColumn52.OptionsColumn.ReadOnly = True
        Me.GridColumn52.OptionsColumn.ShowCaption = False
        Me.GridColumn52.OptionsColumn.ShowInCustomizationForm = False
        Me.GridColumn52.OptionsColumn.ShowInExpressionEditor = False
        Me.GridColumn52.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn52.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn52.OptionsFilter.AllowFilter = False
        Me.GridColumn52.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        '
        'LayoutControlGroup24
        '
        resources.ApplyResources(Me.LayoutControlGroup24, "LayoutControlGroup24")
        Me.LayoutControlGroup24.ExpandButtonVisible = True
        Me.LayoutControlGroup24.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem14})
        Me.LayoutControlGroup24.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup24.Name = "LayoutControlGroup7"
        Me.LayoutControlGroup24.Size = New System.Drawing.Size(1347, 146)
        '
        'EmptySpaceItem14
        '
        Me.EmptySpaceItem14.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem14, "EmptySpaceItem14")
        Me.EmptySpaceItem14.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem14.Name = "emptySpaceItem3"
        Me.EmptySpaceItem14.Size = New System.Drawing.Size(1323, 104)
        Me.EmptySpaceItem14.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup25
        '
        resources.ApplyResources(Me.LayoutControlGroup25, "LayoutControlGroup25")
        Me.LayoutControlGroup25.ExpandButtonVisible = True
        Me.LayoutControlGroup25.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup26, Me.LayoutControlGroup27})
        Me.LayoutControlGroup25.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup25.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup25.Size = New System.Drawing.Size(1347, 292)
        '
        'LayoutControlGroup26
        '
        resources.ApplyResources(Me.LayoutControlGroup26, "LayoutControlGroup26")
        Me.LayoutControlGroup26.ExpandButtonVisible = True
        Me.LayoutControlGroup26.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem15})
        Me.LayoutControlGroup26.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup26.Name = "LayoutControlGroup10"
        Me.LayoutControlGroup26.Size = New System.Drawing.Size(1323, 125)
        '
        'EmptySpaceItem15
        '
        Me.EmptySpaceItem15.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem15, "EmptySpaceItem15")
        Me.EmptySpaceItem15.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem15.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem15.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem15.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup27
        '
        resources.ApplyResources(Me.LayoutControlGroup27, "LayoutControlGroup27")
        Me.LayoutControlGroup27.ExpandButtonVisible = True
        Me.LayoutControlGroup27.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem16})
        Me.LayoutControlGroup27.Location = New System.Drawing.Point(0, 125)
        Me.LayoutControlGroup27.Name = "LayoutControlGroup11"
        Me.LayoutControlGroup27.Size = New System.Drawing.Size(1323, 125)
        '
        'EmptySpaceItem16
        '
        Me.EmptySpaceItem16.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem16, "EmptySpaceItem16")
        Me.EmptySpaceItem16.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem16.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem16.Size = New System.Drawing.Size(1299, 83)
        Me.EmptySpaceItem16.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup28
        '
        resources.ApplyResources(Me.LayoutControlGroup28, "LayoutControlGroup28")
        Me.LayoutControlGroup28.ExpandButtonVisible = True
        Me.LayoutControlGroup28.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup29})
        Me.LayoutControlGroup28.Location = New System.Drawing.Point(0, 654)
        Me.LayoutControlGroup28.Name = "LayoutControlGroup12"
        Me.LayoutControlGroup28.Size = New System.Drawing.Size(1371, 94)
        '
        'LayoutControlGroup29
        '
        resources.ApplyResources(Me.LayoutControlGroup29, "LayoutControlGroup29")
        Me.LayoutControlGroup29.ExpandButtonVisible = True
        Me.LayoutControlGroup29.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem17})
        Me.LayoutControlGroup29.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup29.Name = "LayoutControlGroup13"
        Me.LayoutControlGroup29.Size = New System.Drawing.Size(1347, 52)
        '
        'EmptySpaceItem17
        '
        Me.EmptySpaceItem17.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem17, "EmptySpaceItem17")
        Me.EmptySpaceItem17.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem17.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem17.Size = New System.Drawing.Size(1323, 10)
        Me.EmptySpaceItem17.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup30
        '
        resources.ApplyResources(Me.LayoutControlGroup30, "LayoutControlGroup30")
        Me.LayoutControlGroup30.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup30.GroupBordersVisible = False
        Me.LayoutControlGroup30.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem44, Me.LayoutControlItem45, Me.LayoutControlItem46, Me.SplitterItem8, Me.SplitterItem9, Me.LayoutControlGroup31, Me.EmptySpaceItem18})
        Me.LayoutControlGroup30.Name = "Root"
        Me.LayoutControlGroup30.Size = New System.Drawing.Size(1813, 768)
        Me.LayoutControlGroup30.TextVisible = False
        '
        'LayoutControlItem44
        '
        Me.LayoutControlItem44.Control = Me.GridControl6
        resources.ApplyResources(Me.LayoutControlItem44, "LayoutControlItem44")
        Me.LayoutControlItem44.Location = New System.Drawing.Point(0, 36)
        Me.LayoutControlItem44.MinSize = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem44.Name = "LayoutControlItem4"
        Me.LayoutControlItem44.Size = New System.Drawing.Size(1371, 488)
        Me.LayoutControlItem44.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem44.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem44.TextVisible = False
        '
        'LayoutControlItem45
        '
        Me.LayoutControlItem45.Control = Me.LabelControl3
        Me.LayoutControlItem45.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources.ApplyResources(Me.LayoutControlItem45, "LayoutControlItem45")
        Me.LayoutControlItem45.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem45.Name = "Header"
        Me.LayoutControlItem45.Size = New System.Drawing.Size(1793, 36)
        Me.LayoutControlItem45.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem45.TextVisible = False
        '
        'LayoutControlItem46
        '
        Me.LayoutControlItem46.Control = Me.XtraTabControl3
        resources.ApplyResources(Me.LayoutControlItem46, "LayoutControlItem46")
        Me.LayoutControlItem46.Location = New System.Drawing.Point(1376, 36)
        Me.LayoutControlItem46.Name = "Tabs"
        Me.LayoutControlItem46.Size = New System.Drawing.Size(417, 356)
        Me.LayoutControlItem46.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem46.TextVisible = False
        '
        'SplitterItem8
        '
        Me.SplitterItem8.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem8, "SplitterItem8")
        Me.SplitterItem8.Location = New System.Drawing.Point(1371, 36)
        Me.SplitterItem8.Name = "SplitterItem1"
        Me.SplitterItem8.Size = New System.Drawing.Size(5, 712)
        '
        'SplitterItem9
        '
        Me.SplitterItem9.AllowHotTrack = True
        resources.ApplyResources(Me.SplitterItem9, "SplitterItem9")
        Me.SplitterItem9.Location = New System.Drawing.Point(0, 524)
        Me.SplitterItem9.Name = "SplitterItem2"
        Me.SplitterItem9.Size = New System.Drawing.Size(1371, 5)
        '
        'LayoutControlGroup31
        '
        Me.LayoutControlGroup31.AppearanceGroup.Font = CType(resources.GetObject("LayoutControlGroup31.AppearanceGroup.Font"), System.Drawing.Font)
        Me.LayoutControlGroup31.AppearanceGroup.Options.UseFont = True
        Me.LayoutControlGroup31.AppearanceGroup.Options.UseTextOptions = True
        Me.LayoutControlGroup31.AppearanceGroup.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlGroup31.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlGroup31.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlGroup31.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup31.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlGroup31.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.LayoutControlGroup31, "LayoutControlGroup31")
        Me.LayoutControlGroup31.ExpandButtonVisible = True
        Me.LayoutControlGroup31.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem47})
        Me.LayoutControlGroup31.Location = New System.Drawing.Point(0, 529)
        Me.LayoutControlGroup31.Name = "layoutLog"
        Me.LayoutControlGroup31.Size = New System.Drawing.Size(1371, 219)
        '
        'LayoutControlItem47
        '
        Me.LayoutControlItem47.AppearanceItemCaption.Font = CType(resources.GetObject("LayoutControlItem47.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.LayoutControlItem47.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem47.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem47.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutControlItem47.Control = Me.GridControl4
        resources.ApplyResources(Me.LayoutControlItem47, "LayoutControlItem47")
        Me.LayoutControlItem47.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem47.Name = "LayoutControlItem9"
        Me.LayoutControlItem47.Size = New System.Drawing.Size(1347, 177)
        Me.LayoutControlItem47.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem47.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem47.TextVisible = False
        '
        'EmptySpaceItem18
        '
        Me.EmptySpaceItem18.AllowHotTrack = False
        Me.EmptySpaceItem18.Location = New System.Drawing.Point(1376, 392)
        Me.EmptySpaceItem18.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem18.Size = New System.Drawing.Size(417, 356)
        Me.EmptySpaceItem18.TextSize = New System.Drawing.Size(0, 0)
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox2.StyleController = Me.LayoutControl3
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox3.StyleController = Me.LayoutControl3
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox4.StyleController = Me.LayoutControl3
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox5.StyleController = Me.LayoutControl3
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox6.StyleController = Me.LayoutControl3
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox7.StyleController = Me.LayoutControl3
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.PictureBox8.StyleController = Me.LayoutControl3
        '
        'cmbCondition
        '
        resources.ApplyResources(Me.cmbCondition, "cmbCondition")
        Me.cmbCondition.Name = "cmbCondition"
        Me.cmbCondition.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbCondition.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
    End Sub

End Class
End Namespace
