<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MpImporter

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MpImporter))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnDupFind = New DevExpress.XtraEditors.SimpleButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageBrowser = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageAdList = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnRemoveSelectedAds = New DevExpress.XtraEditors.SimpleButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CounterColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Id = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Title = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Scrape = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BtnScrapeListLoad = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnScrapeListSave = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnScrapeListClr = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabPageDuplicateList = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlDuplicates = New DevExpress.XtraGrid.GridControl()
        Me.ScrapedTemplateBindingSource2 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMarktplaatsId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRubriek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSubrubriek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BtnDupListDelete = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnResultsClr = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BtnScrape = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.BtnAddRange = New DevExpress.XtraEditors.SimpleButton()
        Me.ComboBoxGoto = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.BtnAddPage = New DevExpress.XtraEditors.SimpleButton()
        Me.SpinEditEnd = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEditStart = New DevExpress.XtraEditors.SpinEdit()
        Me.BtnHome = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GroupMain = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupPage = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupRange = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupScrape = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupTools = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ScrapedTemplateBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ScrapedTemplateBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageAdList.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPageDuplicateList.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.GridControlDuplicates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScrapedTemplateBindingSource2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.ComboBoxGoto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditEnd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupScrape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScrapedTemplateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScrapedTemplateBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.BtnDupFind)
        Me.LayoutControl1.Controls.Add(Me.XtraTabControl1)
        Me.LayoutControl1.Controls.Add(Me.BtnScrape)
        Me.LayoutControl1.Controls.Add(Me.PanelControl1)
        Me.LayoutControl1.Controls.Add(Me.BtnAddRange)
        Me.LayoutControl1.Controls.Add(Me.ComboBoxGoto)
        Me.LayoutControl1.Controls.Add(Me.BtnAddPage)
        Me.LayoutControl1.Controls.Add(Me.SpinEditEnd)
        Me.LayoutControl1.Controls.Add(Me.SpinEditStart)
        Me.LayoutControl1.Controls.Add(Me.BtnHome)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2264, 582, 450, 400)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(984, 852)
        Me.LayoutControl1.TabIndex = 1
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'BtnDupFind
        '
        Me.BtnDupFind.ImageOptions.Image = CType(resources.GetObject("BtnDupFind.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnDupFind.Location = New System.Drawing.Point(800, 318)
        Me.BtnDupFind.Name = "BtnDupFind"
        Me.BtnDupFind.Size = New System.Drawing.Size(160, 22)
        Me.BtnDupFind.StyleController = Me.LayoutControl1
        Me.BtnDupFind.TabIndex = 33
        Me.BtnDupFind.Text = "Zoek dubbele advertenties"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageBrowser
        Me.XtraTabControl1.Size = New System.Drawing.Size(772, 828)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageBrowser, Me.XtraTabPageAdList, Me.XtraTabPageDuplicateList})
        Me.XtraTabControl1.Visible = False
        '
        'XtraTabPageBrowser
        '
        Me.XtraTabPageBrowser.Name = "XtraTabPageBrowser"
        Me.XtraTabPageBrowser.Size = New System.Drawing.Size(766, 800)
        Me.XtraTabPageBrowser.Text = "Browser"
        '
        'XtraTabPageAdList
        '
        Me.XtraTabPageAdList.Controls.Add(Me.LayoutControl3)
        Me.XtraTabPageAdList.Name = "XtraTabPageAdList"
        Me.XtraTabPageAdList.Size = New System.Drawing.Size(766, 800)
        Me.XtraTabPageAdList.Text = "Advertentielijst"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.BtnRemoveSelectedAds)
        Me.LayoutControl3.Controls.Add(Me.GridControl1)
        Me.LayoutControl3.Controls.Add(Me.BtnScrapeListLoad)
        Me.LayoutControl3.Controls.Add(Me.BtnScrapeListSave)
        Me.LayoutControl3.Controls.Add(Me.BtnScrapeListClr)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1419, 472, 450, 400)
        Me.LayoutControl3.Root = Me.LayoutControlGroup5
        Me.LayoutControl3.Size = New System.Drawing.Size(766, 800)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'BtnRemoveSelectedAds
        '
        Me.BtnRemoveSelectedAds.ImageOptions.Image = CType(resources.GetObject("BtnRemoveSelectedAds.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnRemoveSelectedAds.Location = New System.Drawing.Point(12, 766)
        Me.BtnRemoveSelectedAds.Name = "BtnRemoveSelectedAds"
        Me.BtnRemoveSelectedAds.Size = New System.Drawing.Size(175, 22)
        Me.BtnRemoveSelectedAds.StyleController = Me.LayoutControl3
        Me.BtnRemoveSelectedAds.TabIndex = 34
        Me.BtnRemoveSelectedAds.Text = "Verwijder geselecteerde items "
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(742, 750)
        Me.GridControl1.TabIndex = 33
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CounterColumn, Me.Id, Me.Title, Me.Scrape})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'CounterColumn
        '
        Me.CounterColumn.Caption = "nr"
        Me.CounterColumn.FieldName = "nr"
        Me.CounterColumn.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Alphabetical
        Me.CounterColumn.Name = "CounterColumn"
        Me.CounterColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.CounterColumn.Visible = True
        Me.CounterColumn.VisibleIndex = 0
        Me.CounterColumn.Width = 40
        '
        'Id
        '
        Me.Id.Caption = "Id"
        Me.Id.FieldName = "Id"
        Me.Id.Name = "Id"
        Me.Id.OptionsColumn.ReadOnly = True
        Me.Id.Visible = True
        Me.Id.VisibleIndex = 1
        Me.Id.Width = 207
        '
        'Title
        '
        Me.Title.Caption = "Title"
        Me.Title.FieldName = "Title"
        Me.Title.Name = "Title"
        Me.Title.OptionsColumn.ReadOnly = True
        Me.Title.Visible = True
        Me.Title.VisibleIndex = 2
        Me.Title.Width = 207
        '
        'Scrape
        '
        Me.Scrape.Caption = "Scrape"
        Me.Scrape.FieldName = "Scrape"
        Me.Scrape.Name = "Scrape"
        Me.Scrape.Visible = True
        Me.Scrape.VisibleIndex = 3
        Me.Scrape.Width = 209
        '
        'BtnScrapeListLoad
        '
        Me.BtnScrapeListLoad.ImageOptions.Image = CType(resources.GetObject("BtnScrapeListLoad.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnScrapeListLoad.Location = New System.Drawing.Point(330, 766)
        Me.BtnScrapeListLoad.Name = "BtnScrapeListLoad"
        Me.BtnScrapeListLoad.Size = New System.Drawing.Size(57, 22)
        Me.BtnScrapeListLoad.StyleController = Me.LayoutControl3
        Me.BtnScrapeListLoad.TabIndex = 30
        Me.BtnScrapeListLoad.Text = "Laden"
        Me.BtnScrapeListLoad.Visible = False
        '
        'BtnScrapeListSave
        '
        Me.BtnScrapeListSave.ImageOptions.Image = CType(resources.GetObject("BtnScrapeListSave.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnScrapeListSave.Location = New System.Drawing.Point(259, 766)
        Me.BtnScrapeListSave.Name = "BtnScrapeListSave"
        Me.BtnScrapeListSave.Size = New System.Drawing.Size(67, 22)
        Me.BtnScrapeListSave.StyleController = Me.LayoutControl3
        Me.BtnScrapeListSave.TabIndex = 24
        Me.BtnScrapeListSave.Text = "Opslaan"
        Me.BtnScrapeListSave.ToolTip = "Opslaan"
        Me.BtnScrapeListSave.Visible = False
        '
        'BtnScrapeListClr
        '
        Me.BtnScrapeListClr.ImageOptions.Image = CType(resources.GetObject("BtnScrapeListClr.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnScrapeListClr.Location = New System.Drawing.Point(191, 766)
        Me.BtnScrapeListClr.Name = "BtnScrapeListClr"
        Me.BtnScrapeListClr.Size = New System.Drawing.Size(64, 22)
        Me.BtnScrapeListClr.StyleController = Me.LayoutControl3
        Me.BtnScrapeListClr.TabIndex = 19
        Me.BtnScrapeListClr.Text = "Wis lijst"
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.EmptySpaceItem1, Me.LayoutControlItem13, Me.LayoutControlItem21})
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(766, 800)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.BtnScrapeListClr
        Me.LayoutControlItem14.Location = New System.Drawing.Point(179, 754)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(68, 26)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.BtnScrapeListSave
        Me.LayoutControlItem15.Location = New System.Drawing.Point(247, 754)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(71, 26)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        Me.LayoutControlItem15.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.BtnScrapeListLoad
        Me.LayoutControlItem16.Location = New System.Drawing.Point(318, 754)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(61, 26)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        Me.LayoutControlItem16.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(379, 754)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(367, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.GridControl1
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(746, 754)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.BtnRemoveSelectedAds
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 754)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(179, 26)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'XtraTabPageDuplicateList
        '
        Me.XtraTabPageDuplicateList.Controls.Add(Me.LayoutControl2)
        Me.XtraTabPageDuplicateList.Name = "XtraTabPageDuplicateList"
        Me.XtraTabPageDuplicateList.Size = New System.Drawing.Size(766, 800)
        Me.XtraTabPageDuplicateList.Text = "Dubbele Advertenties"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.GridControlDuplicates)
        Me.LayoutControl2.Controls.Add(Me.BtnDupListDelete)
        Me.LayoutControl2.Controls.Add(Me.BtnResultsClr)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(1777, 611, 450, 400)
        Me.LayoutControl2.Root = Me.LayoutControlGroup4
        Me.LayoutControl2.Size = New System.Drawing.Size(766, 800)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'GridControlDuplicates
        '
        Me.GridControlDuplicates.DataSource = Me.ScrapedTemplateBindingSource2
        Me.GridControlDuplicates.Location = New System.Drawing.Point(12, 12)
        Me.GridControlDuplicates.MainView = Me.GridView3
        Me.GridControlDuplicates.Name = "GridControlDuplicates"
        Me.GridControlDuplicates.Size = New System.Drawing.Size(742, 750)
        Me.GridControlDuplicates.TabIndex = 31
        Me.GridControlDuplicates.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView3})
        '
        'ScrapedTemplateBindingSource2
        '
        Me.ScrapedTemplateBindingSource2.DataSource = GetType(Core.MarktplaatsImporter.ScrapedTemplate)
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMarktplaatsId, Me.colRubriek, Me.colSubrubriek, Me.colTitle})
        Me.GridView3.GridControl = Me.GridControlDuplicates
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsBehavior.Editable = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        '
        'colMarktplaatsId
        '
        Me.colMarktplaatsId.FieldName = "MarktplaatsId"
        Me.colMarktplaatsId.Name = "colMarktplaatsId"
        Me.colMarktplaatsId.Visible = True
        Me.colMarktplaatsId.VisibleIndex = 3
        '
        'colRubriek
        '
        Me.colRubriek.FieldName = "Rubriek"
        Me.colRubriek.Name = "colRubriek"
        Me.colRubriek.Visible = True
        Me.colRubriek.VisibleIndex = 0
        '
        'colSubrubriek
        '
        Me.colSubrubriek.FieldName = "Subrubriek"
        Me.colSubrubriek.Name = "colSubrubriek"
        Me.colSubrubriek.Visible = True
        Me.colSubrubriek.VisibleIndex = 1
        '
        'colTitle
        '
        Me.colTitle.FieldName = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Visible = True
        Me.colTitle.VisibleIndex = 2
        '
        'BtnDupListDelete
        '
        Me.BtnDupListDelete.ImageOptions.Image = CType(resources.GetObject("BtnDupListDelete.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnDupListDelete.Location = New System.Drawing.Point(103, 766)
        Me.BtnDupListDelete.Name = "BtnDupListDelete"
        Me.BtnDupListDelete.Size = New System.Drawing.Size(203, 22)
        Me.BtnDupListDelete.StyleController = Me.LayoutControl2
        Me.BtnDupListDelete.TabIndex = 28
        Me.BtnDupListDelete.Text = "Dubbele advertenties verwijderen"
        Me.BtnDupListDelete.Visible = False
        '
        'BtnResultsClr
        '
        Me.BtnResultsClr.ImageOptions.Image = CType(resources.GetObject("BtnResultsClr.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnResultsClr.Location = New System.Drawing.Point(12, 766)
        Me.BtnResultsClr.Name = "BtnResultsClr"
        Me.BtnResultsClr.Size = New System.Drawing.Size(87, 22)
        Me.BtnResultsClr.StyleController = Me.LayoutControl2
        Me.BtnResultsClr.TabIndex = 30
        Me.BtnResultsClr.Text = "Wis lijst"
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem11, Me.EmptySpaceItem4, Me.LayoutControlItem6})
        Me.LayoutControlGroup4.Name = "Root"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(766, 800)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.BtnResultsClr
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 754)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(91, 26)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.BtnDupListDelete
        Me.LayoutControlItem11.Location = New System.Drawing.Point(91, 754)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(207, 26)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        Me.LayoutControlItem11.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(298, 754)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(448, 26)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.GridControlDuplicates
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(746, 754)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'BtnScrape
        '
        Me.BtnScrape.Enabled = False
        Me.BtnScrape.ImageOptions.Image = CType(resources.GetObject("BtnScrape.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnScrape.Location = New System.Drawing.Point(788, 356)
        Me.BtnScrape.Name = "BtnScrape"
        Me.BtnScrape.Size = New System.Drawing.Size(184, 22)
        Me.BtnScrape.StyleController = Me.LayoutControl1
        Me.BtnScrape.TabIndex = 31
        Me.BtnScrape.Text = "Scrape Lijst"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.ProgressPanel1)
        Me.PanelControl1.Location = New System.Drawing.Point(788, 382)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(184, 458)
        Me.PanelControl1.TabIndex = 31
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.BarAnimationElementThickness = 2
        Me.ProgressPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ProgressPanel1.Caption = "Scraping"
        Me.ProgressPanel1.Description = "...."
        Me.ProgressPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressPanel1.Location = New System.Drawing.Point(2, 2)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Padding = New System.Windows.Forms.Padding(12)
        Me.ProgressPanel1.Size = New System.Drawing.Size(180, 115)
        Me.ProgressPanel1.TabIndex = 31
        Me.ProgressPanel1.Text = "ProgressPanel1"
        Me.ProgressPanel1.Visible = False
        Me.ProgressPanel1.WaitAnimationType = DevExpress.Utils.Animation.WaitingAnimatorType.Bar
        '
        'BtnAddRange
        '
        Me.BtnAddRange.ImageOptions.Image = CType(resources.GetObject("BtnAddRange.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnAddRange.Location = New System.Drawing.Point(800, 250)
        Me.BtnAddRange.Name = "BtnAddRange"
        Me.BtnAddRange.Size = New System.Drawing.Size(160, 22)
        Me.BtnAddRange.StyleController = Me.LayoutControl1
        Me.BtnAddRange.TabIndex = 21
        Me.BtnAddRange.Text = "Paginas toevoegen aan lijst"
        '
        'ComboBoxGoto
        '
        Me.ComboBoxGoto.Location = New System.Drawing.Point(897, 110)
        Me.ComboBoxGoto.Name = "ComboBoxGoto"
        Me.ComboBoxGoto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxGoto.Size = New System.Drawing.Size(63, 20)
        Me.ComboBoxGoto.StyleController = Me.LayoutControl1
        Me.ComboBoxGoto.TabIndex = 19
        '
        'BtnAddPage
        '
        Me.BtnAddPage.Enabled = False
        Me.BtnAddPage.ImageOptions.Image = CType(resources.GetObject("BtnAddPage.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnAddPage.Location = New System.Drawing.Point(800, 134)
        Me.BtnAddPage.Name = "BtnAddPage"
        Me.BtnAddPage.Size = New System.Drawing.Size(160, 22)
        Me.BtnAddPage.StyleController = Me.LayoutControl1
        Me.BtnAddPage.TabIndex = 17
        Me.BtnAddPage.Text = "Pagina toevoegen aan lijst"
        Me.BtnAddPage.ToolTip = "Advertenties uit deze pagina toevoegen aan de scrape lijst"
        '
        'SpinEditEnd
        '
        Me.SpinEditEnd.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEditEnd.Location = New System.Drawing.Point(897, 226)
        Me.SpinEditEnd.Name = "SpinEditEnd"
        Me.SpinEditEnd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinEditEnd.Size = New System.Drawing.Size(63, 20)
        Me.SpinEditEnd.StyleController = Me.LayoutControl1
        Me.SpinEditEnd.TabIndex = 11
        '
        'SpinEditStart
        '
        Me.SpinEditStart.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEditStart.Location = New System.Drawing.Point(897, 202)
        Me.SpinEditStart.Name = "SpinEditStart"
        Me.SpinEditStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinEditStart.Size = New System.Drawing.Size(63, 20)
        Me.SpinEditStart.StyleController = Me.LayoutControl1
        Me.SpinEditStart.TabIndex = 10
        '
        'BtnHome
        '
        Me.BtnHome.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnHome.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnHome.Appearance.ForeColor = System.Drawing.Color.Black
        Me.BtnHome.Appearance.Options.UseBackColor = True
        Me.BtnHome.Appearance.Options.UseForeColor = True
        Me.BtnHome.ImageOptions.Image = CType(resources.GetObject("BtnHome.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnHome.Location = New System.Drawing.Point(800, 42)
        Me.BtnHome.Name = "BtnHome"
        Me.BtnHome.Size = New System.Drawing.Size(160, 22)
        Me.BtnHome.StyleController = Me.LayoutControl1
        Me.BtnHome.TabIndex = 7
        Me.BtnHome.Text = "Mijn advertenties"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.GroupMain, Me.GroupPage, Me.GroupRange, Me.GroupScrape, Me.LayoutControlItem22, Me.GroupTools})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(984, 852)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'GroupMain
        '
        Me.GroupMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5})
        Me.GroupMain.Location = New System.Drawing.Point(776, 0)
        Me.GroupMain.Name = "GroupMain"
        Me.GroupMain.Size = New System.Drawing.Size(188, 68)
        Me.GroupMain.Text = "Main"
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BtnHome
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem5.Text = "get"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'GroupPage
        '
        Me.GroupPage.ExpandButtonVisible = True
        Me.GroupPage.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem4})
        Me.GroupPage.Location = New System.Drawing.Point(776, 68)
        Me.GroupPage.Name = "GroupPage"
        Me.GroupPage.Size = New System.Drawing.Size(188, 92)
        Me.GroupPage.Text = "Pagina"
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.ComboBoxGoto
        Me.LayoutControlItem10.ImageOptions.Image = CType(resources.GetObject("LayoutControlItem10.ImageOptions.Image"), System.Drawing.Image)
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(164, 24)
        Me.LayoutControlItem10.Text = "Ga naar pagina"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(94, 16)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.BtnAddPage
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem4.Text = "add to list"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'GroupRange
        '
        Me.GroupRange.Enabled = False
        Me.GroupRange.ExpandButtonVisible = True
        Me.GroupRange.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem7, Me.LayoutControlItem1, Me.LayoutControlItem12})
        Me.GroupRange.Location = New System.Drawing.Point(776, 160)
        Me.GroupRange.Name = "GroupRange"
        Me.GroupRange.Size = New System.Drawing.Size(188, 116)
        Me.GroupRange.Text = "Selectie"
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.SpinEditStart
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(164, 24)
        Me.LayoutControlItem7.Text = " Start Pagina"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(94, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SpinEditEnd
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(164, 24)
        Me.LayoutControlItem1.Text = " Eind pagina"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(94, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.BtnAddRange
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem12.Text = "addrange"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'GroupScrape
        '
        Me.GroupScrape.GroupBordersVisible = False
        Me.GroupScrape.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem17})
        Me.GroupScrape.Location = New System.Drawing.Point(776, 344)
        Me.GroupScrape.Name = "GroupScrape"
        Me.GroupScrape.Size = New System.Drawing.Size(188, 488)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.PanelControl1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(188, 462)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.BtnScrape
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(188, 26)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.XtraTabControl1
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(776, 832)
        Me.LayoutControlItem22.Text = "tabs"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextVisible = False
        '
        'GroupTools
        '
        Me.GroupTools.ExpandButtonVisible = True
        Me.GroupTools.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9})
        Me.GroupTools.Location = New System.Drawing.Point(776, 276)
        Me.GroupTools.Name = "GroupTools"
        Me.GroupTools.Size = New System.Drawing.Size(188, 68)
        Me.GroupTools.Text = "Tools"
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.BtnDupFind
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(164, 26)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ScrapedTemplateBindingSource
        '
        Me.ScrapedTemplateBindingSource.DataSource = GetType(Core.MarktplaatsImporter.ScrapedTemplate)
        '
        'ScrapedTemplateBindingSource1
        '
        Me.ScrapedTemplateBindingSource1.DataSource = GetType(Core.MarktplaatsImporter.ScrapedTemplate)
        '
        'MpImporter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "MpImporter"
        Me.Size = New System.Drawing.Size(984, 852)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageAdList.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPageDuplicateList.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.GridControlDuplicates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScrapedTemplateBindingSource2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.ComboBoxGoto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditEnd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupScrape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScrapedTemplateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScrapedTemplateBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SpinEditEnd As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinEditStart As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents BtnHome As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnAddPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ComboBoxGoto As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnAddRange As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageBrowser As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageAdList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageDuplicateList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents BtnScrapeListLoad As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnScrapeListSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnScrapeListClr As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnResultsClr As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnDupListDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents BtnScrape As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupMain As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupPage As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupRange As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupScrape As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BtnDupFind As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupTools As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ScrapedTemplateBindingSource As BindingSource
    Friend WithEvents ScrapedTemplateBindingSource1 As BindingSource
    Friend WithEvents ScrapedTemplateBindingSource2 As BindingSource
    Friend WithEvents GridControlDuplicates As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colRubriek As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSubrubriek As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnRemoveSelectedAds As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Id As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Title As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Scrape As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMarktplaatsId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CounterColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
