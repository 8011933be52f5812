Namespace Pages
Partial Class Groups
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents gridContent As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewContents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colAd As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPlace As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gridGroups As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGroupDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gridViewGroups As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAccount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gridAds As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewAds As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAdName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAdPlugin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItemBareads As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents repTemplates As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
    Friend WithEvents repTemplatesView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents popupTemplate As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents butClearTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colTemplatesTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTemplatesExtra As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repAccounts As DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit
    Friend WithEvents repAccountsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colAccountsName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAccountsSite As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastPlaced As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gridLog As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colPlugin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents popupPlace As DevExpress.XtraBars.PopupMenu
    Friend WithEvents butInvertSelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents butSelectAllItems As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
