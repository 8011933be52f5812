Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

    Private WithEvents alignButtonGroup As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Delivery As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Condition As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Paypal As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PriceType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Price As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Title As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BtnReplace As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnPlaintext As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnUnderlined As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnItalic As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnBold As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Description As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents Clear5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear8 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview8 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Clear1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Preview1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Image8 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image7 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image6 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image5 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image4 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image3 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image2 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Image1 As DevExpress.XtraEditors.PictureEdit
End Class
