<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyWebShop
    Inherits Global.Lorvimex.DynamicModuleUserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyWebShop))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.UiPanel = New DevExpress.XtraEditors.PanelControl()
        Me.BtnGetProductsFromPage = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnRemoveHidden = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnGetPages = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnLogin = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.BrowserPanel = New DevExpress.XtraEditors.PanelControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPageBrowser = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPageAdList = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnRemoveSelectedAds = New DevExpress.XtraEditors.SimpleButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CatColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Id = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Title = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BtnScrapeListClr = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.UiPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiPanel.SuspendLayout()
        CType(Me.BrowserPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BrowserPanel.SuspendLayout()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPageAdList.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.PanelControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(1382, 1350)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.UiPanel)
        Me.PanelControl1.Controls.Add(Me.BrowserPanel)
        Me.PanelControl1.Location = New System.Drawing.Point(12, 12)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1358, 1326)
        Me.PanelControl1.TabIndex = 4
        '
        'UiPanel
        '
        Me.UiPanel.Controls.Add(Me.BtnGetProductsFromPage)
        Me.UiPanel.Controls.Add(Me.BtnRemoveHidden)
        Me.UiPanel.Controls.Add(Me.BtnGetPages)
        Me.UiPanel.Controls.Add(Me.BtnLogin)
        Me.UiPanel.Controls.Add(Me.SimpleButton1)
        Me.UiPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiPanel.Location = New System.Drawing.Point(1011, 2)
        Me.UiPanel.Name = "UiPanel"
        Me.UiPanel.Size = New System.Drawing.Size(345, 1322)
        Me.UiPanel.TabIndex = 1
        '
        'BtnGetProductsFromPage
        '
        Me.BtnGetProductsFromPage.Location = New System.Drawing.Point(21, 204)
        Me.BtnGetProductsFromPage.Name = "BtnGetProductsFromPage"
        Me.BtnGetProductsFromPage.Size = New System.Drawing.Size(306, 23)
        Me.BtnGetProductsFromPage.TabIndex = 4
        Me.BtnGetProductsFromPage.Text = "GetProducts"
        '
        'BtnRemoveHidden
        '
        Me.BtnRemoveHidden.Location = New System.Drawing.Point(21, 152)
        Me.BtnRemoveHidden.Name = "BtnRemoveHidden"
        Me.BtnRemoveHidden.Size = New System.Drawing.Size(306, 23)
        Me.BtnRemoveHidden.TabIndex = 3
        Me.BtnRemoveHidden.Text = "Remove Hidden"
        '
        'BtnGetPages
        '
        Me.BtnGetPages.Location = New System.Drawing.Point(21, 86)
        Me.BtnGetPages.Name = "BtnGetPages"
        Me.BtnGetPages.Size = New System.Drawing.Size(306, 23)
        Me.BtnGetPages.TabIndex = 2
        Me.BtnGetPages.Text = "Get Pages"
        '
        'BtnLogin
        '
        Me.BtnLogin.Location = New System.Drawing.Point(21, 23)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(306, 23)
        Me.BtnLogin.TabIndex = 1
        Me.BtnLogin.Text = "LogIn"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(21, 56)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(306, 23)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "SimpleButton1"
        '
        'BrowserPanel
        '
        Me.BrowserPanel.Controls.Add(Me.XtraTabControl1)
        Me.BrowserPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.BrowserPanel.Location = New System.Drawing.Point(2, 2)
        Me.BrowserPanel.Name = "BrowserPanel"
        Me.BrowserPanel.Size = New System.Drawing.Size(1009, 1322)
        Me.BrowserPanel.TabIndex = 0
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(1382, 1350)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PanelControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1362, 1330)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(2, 2)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPageBrowser
        Me.XtraTabControl1.Size = New System.Drawing.Size(1005, 1318)
        Me.XtraTabControl1.TabIndex = 2
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPageBrowser, Me.XtraTabPageAdList})
        '
        'XtraTabPageBrowser
        '
        Me.XtraTabPageBrowser.Name = "XtraTabPageBrowser"
        Me.XtraTabPageBrowser.Size = New System.Drawing.Size(999, 1290)
        Me.XtraTabPageBrowser.Text = "Browser"
        '
        'XtraTabPageAdList
        '
        Me.XtraTabPageAdList.Controls.Add(Me.LayoutControl3)
        Me.XtraTabPageAdList.Name = "XtraTabPageAdList"
        Me.XtraTabPageAdList.Size = New System.Drawing.Size(999, 1290)
        Me.XtraTabPageAdList.Text = "Advertentielijst"
        '
        'LayoutControl3
        '
        Me.LayoutControl3.Controls.Add(Me.BtnRemoveSelectedAds)
        Me.LayoutControl3.Controls.Add(Me.GridControl1)
        Me.LayoutControl3.Controls.Add(Me.BtnScrapeListClr)
        Me.LayoutControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1419, 472, 450, 400))
        Me.LayoutControl3.Root = Me.LayoutControlGroup5
        Me.LayoutControl3.Size = New System.Drawing.Size(999, 1290)
        Me.LayoutControl3.TabIndex = 0
        Me.LayoutControl3.Text = "LayoutControl3"
        '
        'BtnRemoveSelectedAds
        '
        Me.BtnRemoveSelectedAds.ImageOptions.Image = CType(resources.GetObject("BtnRemoveSelectedAds.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnRemoveSelectedAds.Location = New System.Drawing.Point(12, 1256)
        Me.BtnRemoveSelectedAds.Name = "BtnRemoveSelectedAds"
        Me.BtnRemoveSelectedAds.Size = New System.Drawing.Size(231, 22)
        Me.BtnRemoveSelectedAds.StyleController = Me.LayoutControl3
        Me.BtnRemoveSelectedAds.TabIndex = 34
        Me.BtnRemoveSelectedAds.Text = "Verwijder geselecteerde items "
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(975, 1240)
        Me.GridControl1.TabIndex = 33
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CatColumn, Me.Id, Me.Title})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'CatColumn
        '
        Me.CatColumn.Caption = "Categorie"
        Me.CatColumn.FieldName = "CategoryId"
        Me.CatColumn.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DateRange
        Me.CatColumn.Name = "CatColumn"
        Me.CatColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.CatColumn.Visible = True
        Me.CatColumn.VisibleIndex = 0
        Me.CatColumn.Width = 40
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
        'BtnScrapeListClr
        '
        Me.BtnScrapeListClr.ImageOptions.Image = CType(resources.GetObject("BtnScrapeListClr.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnScrapeListClr.Location = New System.Drawing.Point(247, 1256)
        Me.BtnScrapeListClr.Name = "BtnScrapeListClr"
        Me.BtnScrapeListClr.Size = New System.Drawing.Size(85, 22)
        Me.BtnScrapeListClr.StyleController = Me.LayoutControl3
        Me.BtnScrapeListClr.TabIndex = 19
        Me.BtnScrapeListClr.Text = "Wis lijst"
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14, Me.EmptySpaceItem1, Me.LayoutControlItem13, Me.LayoutControlItem21})
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(999, 1290)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.BtnScrapeListClr
        Me.LayoutControlItem14.Location = New System.Drawing.Point(235, 1244)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(89, 26)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(324, 1244)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(655, 26)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.GridControl1
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(979, 1244)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.BtnRemoveSelectedAds
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 1244)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(235, 26)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'MyWebShop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "MyWebShop"
        Me.Size = New System.Drawing.Size(1382, 1350)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.UiPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiPanel.ResumeLayout(False)
        CType(Me.BrowserPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BrowserPanel.ResumeLayout(False)
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPageAdList.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents BrowserPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UiPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnLogin As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnGetPages As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnRemoveHidden As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnGetProductsFromPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPageBrowser As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPageAdList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents BtnRemoveSelectedAds As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CatColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Id As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Title As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BtnScrapeListClr As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem

End Class
