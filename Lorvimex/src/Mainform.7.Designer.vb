Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents iExportAd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Public WithEvents siStatus As DevExpress.XtraBars.BarStaticItem
    Public WithEvents siInfo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents iSendLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iLicense As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iDonateCredits As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iExtractTemplateFromAd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pgSelectedAdsTools As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BackstageViewClientControl2 As DevExpress.XtraBars.Ribbon.BackstageViewClientControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BackstageViewTabItem2 As DevExpress.XtraBars.Ribbon.BackstageViewTabItem
    Friend WithEvents gridPluginsSettings As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridPluginsSettingsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents colPluginName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents iDeleteAdsFromSite As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdCopyGroupContent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pageCatGroupContent As DevExpress.XtraBars.Ribbon.RibbonPageCategory
    Friend WithEvents pageGroupcontent As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents rgAutoDeletePlugin As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents chkAutoDeletePlugin As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CountDown1 As CountDown
    Friend WithEvents iGenerateTaskDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iListTasks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iSynchronizeGroupItemsIncremental As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iSynchronizeGroupItemsDifferential As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pageCatGroups As DevExpress.XtraBars.Ribbon.RibbonPageCategory
    Friend WithEvents pageGroups As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup8 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btChangeGroupAd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup9 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btChangeHeaderAd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup10 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup11 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btDebugger As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iTemplateEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cmdGroupContentEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup13 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

End Class
