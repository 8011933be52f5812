Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents bntBackupDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnFixLastPlaced As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GroupControl13 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl9 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents txtFirstName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtLastName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCity As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPhone As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtZip As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup9 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem31 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem32 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem34 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem33 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtKvk As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem35 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtMail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAddress As DevExpress.XtraEditors.TextEdit
    Friend WithEvents checkPersonal As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtIban As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtBtw As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtWeb As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtFacebook As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTwitter As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem38 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem37 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem40 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem39 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem36 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem10 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem11 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem13 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem41 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem42 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem43 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem12 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem14 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents BrowserTabStrip As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents MainBrowserTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnReportAd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnDebug As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents iAdpackImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnActivateProfile As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents iAdpackExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SupportRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents SupportRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
End Class
