Namespace Pages
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Accounts
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.DesignMode Then
            LayoutManager.SaveGrid(GridViewAccounts, "accounts.gridViewAccounts")
        End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Accounts))
        Me.XtraUserControl1 = New DevExpress.XtraEditors.XtraUserControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridAccounts = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccounts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repPassword = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repPlugins = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit()
        Me.repPluginsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colPlugin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repPlugins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repPluginsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraUserControl1
        '
        resources.ApplyResources(Me.XtraUserControl1, "XtraUserControl1")
        Me.XtraUserControl1.Name = "XtraUserControl1"
        '
        'LayoutControl1
        '
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.GridAccounts)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(819, 427, 250, 350))
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'GridAccounts
        '
        resources.ApplyResources(Me.GridAccounts, "GridAccounts")
        '
        'GridAccounts.EmbeddedNavigator
        '
        Me.GridAccounts.EmbeddedNavigator.AccessibleDescription = resources.GetString("GridAccounts.EmbeddedNavigator.AccessibleDescription")
        Me.GridAccounts.EmbeddedNavigator.AccessibleName = resources.GetString("GridAccounts.EmbeddedNavigator.AccessibleName")
        Me.GridAccounts.EmbeddedNavigator.AllowHtmlTextInToolTip = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.AllowHtmlTextInToolTip"), DevExpress.Utils.DefaultBoolean)
        Me.GridAccounts.EmbeddedNavigator.Anchor = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GridAccounts.EmbeddedNavigator.BackgroundImage = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.BackgroundImage"), System.Drawing.Image)
        Me.GridAccounts.EmbeddedNavigator.BackgroundImageLayout = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.GridAccounts.EmbeddedNavigator.ImeMode = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GridAccounts.EmbeddedNavigator.MaximumSize = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.MaximumSize"), System.Drawing.Size)
        Me.GridAccounts.EmbeddedNavigator.TextLocation = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.TextLocation"), DevExpress.XtraEditors.NavigatorButtonsTextLocation)
        Me.GridAccounts.EmbeddedNavigator.ToolTip = resources.GetString("GridAccounts.EmbeddedNavigator.ToolTip")
        Me.GridAccounts.EmbeddedNavigator.ToolTipIconType = CType(resources.GetObject("GridAccounts.EmbeddedNavigator.ToolTipIconType"), DevExpress.Utils.ToolTipIconType)
        Me.GridAccounts.EmbeddedNavigator.ToolTipTitle = resources.GetString("GridAccounts.EmbeddedNavigator.ToolTipTitle")
        Me.GridAccounts.MainView = Me.GridViewAccounts
        Me.GridAccounts.Name = "GridAccounts"
        Me.GridAccounts.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repPlugins, Me.repPassword})
        Me.GridAccounts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccounts})
        '
        'GridViewAccounts
        '
        resources.ApplyResources(Me.GridViewAccounts, "GridViewAccounts")
        Me.GridViewAccounts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3})
        Me.GridViewAccounts.GridControl = Me.GridAccounts
        Me.GridViewAccounts.Name = "GridViewAccounts"
        Me.GridViewAccounts.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewAccounts.OptionsLayout.LayoutVersion = "1.2"
        Me.GridViewAccounts.OptionsMenu.EnableColumnMenu = False
        Me.GridViewAccounts.OptionsMenu.EnableFooterMenu = False
        Me.GridViewAccounts.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewAccounts.OptionsView.ShowFooter = True
        Me.GridViewAccounts.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem()})
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.ColumnEdit = Me.repPassword
        Me.GridColumn2.FieldName = "Password"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem()})
        '
        'repPassword
        '
        resources.ApplyResources(Me.repPassword, "repPassword")
        Me.repPassword.Mask.EditMask = resources.GetString("repPassword.Mask.EditMask")
        Me.repPassword.Name = "repPassword"
        Me.repPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'GridColumn3
        '
        resources.ApplyResources(Me.GridColumn3, "GridColumn3")
        Me.GridColumn3.ColumnEdit = Me.repPlugins
        Me.GridColumn3.FieldName = "Plugin"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem()})
        '
        'repPlugins
        '
        resources.ApplyResources(Me.repPlugins, "repPlugins")
        Me.repPlugins.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repPlugins.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repPlugins.DisplayMember = "Name"
        Me.repPlugins.Name = "repPlugins"
        Me.repPlugins.PopupView = Me.repPluginsView
        Me.repPlugins.ValueMember = "Name"
        '
        'repPluginsView
        '
        resources.ApplyResources(Me.repPluginsView, "repPluginsView")
        Me.repPluginsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colPlugin})
        Me.repPluginsView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repPluginsView.Name = "repPluginsView"
        Me.repPluginsView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repPluginsView.OptionsView.ShowGroupPanel = False
        '
        'colPlugin
        '
        resources.ApplyResources(Me.colPlugin, "colPlugin")
        Me.colPlugin.FieldName = "Name"
        Me.colPlugin.Name = "colPlugin"
        Me.colPlugin.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem()})
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem5})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1023, 656)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem4
        '
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Control = Me.LabelControl1
        Me.LayoutControlItem4.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(1003, 36)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Control = Me.GridAccounts
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 36)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(1003, 600)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'Accounts
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.XtraUserControl1)
        Me.Name = "Accounts"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repPlugins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repPluginsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XtraUserControl1 As DevExpress.XtraEditors.XtraUserControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridAccounts As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAccounts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repPlugins As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
    Friend WithEvents repPluginsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colPlugin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repPassword As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
End Namespace
