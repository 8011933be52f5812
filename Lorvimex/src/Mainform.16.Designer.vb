Partial Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents appMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents buttonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents calendarItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents draftsItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents exitRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents formatRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents groupAdmin As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents groupAds As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GroupContentPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents helpRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents iExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iFind As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents inboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navbarImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents navItemAccount As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navitemGroup As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navItemTemplate As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents outboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents popupControlContainer1 As DevExpress.XtraBars.PopupControlContainer
    Friend WithEvents popupControlContainer2 As DevExpress.XtraBars.PopupControlContainer
    Friend WithEvents rgbiSkins As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents ribbonImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents ribbonImageCollectionLarge As DevExpress.Utils.ImageCollection
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ribbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents skinsRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents someLabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents someLabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents trashItem As DevExpress.XtraNavBar.NavBarItem
End Class
