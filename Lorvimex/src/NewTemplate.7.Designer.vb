Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Sku As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Url As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GridFeatures As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFeatures As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repFeaturesNames As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repFeatureValues As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents colPlugin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FeaturePlugin As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DeleteFeature As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AddFeature As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditPurchase As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SpinEditStock As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TextEditSupplierUrl As DevExpress.XtraEditors.TextEdit
End Class
