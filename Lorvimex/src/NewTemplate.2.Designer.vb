Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraRichEdit

Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewTemplate))
        '
        'GridFeatures
        '
        Me.GridFeatures.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repFeaturesNames, Me.repFeatureValues})
        Me.GridFeatures.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFeatures})
        '
        'GridViewFeatures
        '
        Me.GridViewFeatures.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.colPlugin})
        Me.GridViewFeatures.DetailHeight = 538
        Me.GridViewFeatures.FixedLineWidth = 3
        Me.GridViewFeatures.GridControl = Me.GridFeatures
        Me.GridViewFeatures.Name = "GridViewFeatures"
        Me.GridViewFeatures.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.ColumnEdit = Me.repFeaturesNames
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.MinWidth = 30
        Me.GridColumn1.Name = "GridColumn1"
        '
        'repFeaturesNames
        '
        resources.ApplyResources(Me.repFeaturesNames, "repFeaturesNames")
        Me.repFeaturesNames.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repFeaturesNames.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repFeaturesNames.Name = "repFeaturesNames"
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.ColumnEdit = Me.repFeatureValues
        Me.GridColumn2.FieldName = "Value"
        Me.GridColumn2.MinWidth = 30
        Me.GridColumn2.Name = "GridColumn2"
        '
        'repFeatureValues
        '
        resources.ApplyResources(Me.repFeatureValues, "repFeatureValues")
        Me.repFeatureValues.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("repFeatureValues.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.repFeatureValues.Name = "repFeatureValues"
        '
        'colPlugin
        '
        resources.ApplyResources(Me.colPlugin, "colPlugin")
        Me.colPlugin.FieldName = "Plugin"
        Me.colPlugin.MinWidth = 30
        Me.colPlugin.Name = "colPlugin"
        Me.colPlugin.OptionsColumn.AllowEdit = False
        Me.colPlugin.OptionsColumn.ReadOnly = True
        '
        'FeaturePlugin
        '
        resources.ApplyResources(Me.FeaturePlugin, "FeaturePlugin")
        Me.FeaturePlugin.Name = "FeaturePlugin"
        Me.FeaturePlugin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("FeaturePlugin.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.FeaturePlugin.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.FeaturePlugin.StyleController = Me.LayoutControl1
        '
        'DeleteFeature
        '
        Me.DeleteFeature.ImageOptions.Image = CType(resources.GetObject("DeleteFeature.ImageOptions.Image"), System.Drawing.Image)
        Me.DeleteFeature.ImageOptions.ImageIndex = CType(resources.GetObject("DeleteFeature.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.DeleteFeature, "DeleteFeature")
        Me.DeleteFeature.Name = "DeleteFeature"
        Me.DeleteFeature.StyleController = Me.LayoutControl1
        '
        'AddFeature
        '
        Me.AddFeature.ImageOptions.Image = CType(resources.GetObject("AddFeature.ImageOptions.Image"), System.Drawing.Image)
        Me.AddFeature.ImageOptions.ImageIndex = CType(resources.GetObject("AddFeature.ImageOptions.ImageIndex"), Integer)
        Me.AddFeature.ImageOptions.ImageToTextIndent = 5
        resources.ApplyResources(Me.AddFeature, "AddFeature")
        Me.AddFeature.Name = "AddFeature"
        Me.AddFeature.StyleController = Me.LayoutControl1
        '
        'Sku
        '
        resources.ApplyResources(Me.Sku, "Sku")
        Me.Sku.Name = "Sku"
        Me.Sku.StyleController = Me.LayoutControl1
        '
        'Url
        '
        resources.ApplyResources(Me.Url, "Url")
        Me.Url.Name = "Url"
        Me.Url.StyleController = Me.LayoutControl1
        '
        'Clear5
        '
        Me.Clear5.ImageOptions.Image = CType(resources.GetObject("Clear5.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear5, "Clear5")
        Me.Clear5.Name = "Clear5"
        Me.Clear5.StyleController = Me.LayoutControl1
        '
        'Preview5
        '
        Me.Preview5.ImageOptions.Image = CType(resources.GetObject("Preview5.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview5, "Preview5")
        Me.Preview5.Name = "Preview5"
        Me.Preview5.StyleController = Me.LayoutControl1
        '
        'Clear8
        '
        Me.Clear8.ImageOptions.Image = CType(resources.GetObject("Clear8.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear8, "Clear8")
        Me.Clear8.Name = "Clear8"
        Me.Clear8.StyleController = Me.LayoutControl1
        '
        'Preview8
        '
        Me.Preview8.ImageOptions.Image = CType(resources.GetObject("Preview8.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview8, "Preview8")
        Me.Preview8.Name = "Preview8"
        Me.Preview8.StyleController = Me.LayoutControl1
        '
        'Clear7
        '
        Me.Clear7.ImageOptions.Image = CType(resources.GetObject("Clear7.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear7, "Clear7")
        Me.Clear7.Name = "Clear7"
        Me.Clear7.StyleController = Me.LayoutControl1
        '
        'Preview7
        '
        Me.Preview7.ImageOptions.Image = CType(resources.GetObject("Preview7.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview7, "Preview7")
        Me.Preview7.Name = "Preview7"
        Me.Preview7.StyleController = Me.LayoutControl1
        '
        'Clear6
        '
        Me.Clear6.ImageOptions.Image = CType(resources.GetObject("Clear6.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear6, "Clear6")
        Me.Clear6.Name = "Clear6"
        Me.Clear6.StyleController = Me.LayoutControl1
        '
        'Preview6
        '
        Me.Preview6.ImageOptions.Image = CType(resources.GetObject("Preview6.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview6, "Preview6")
        Me.Preview6.Name = "Preview6"
        Me.Preview6.StyleController = Me.LayoutControl1
        '
        'Clear4
        '
        Me.Clear4.ImageOptions.Image = CType(resources.GetObject("Clear4.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear4, "Clear4")
        Me.Clear4.Name = "Clear4"
        Me.Clear4.StyleController = Me.LayoutControl1
        '
        'Preview4
        '
        Me.Preview4.ImageOptions.Image = CType(resources.GetObject("Preview4.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview4, "Preview4")
        Me.Preview4.Name = "Preview4"
        Me.Preview4.StyleController = Me.LayoutControl1
        '
        'Clear3
        '
        Me.Clear3.ImageOptions.Image = CType(resources.GetObject("Clear3.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear3, "Clear3")
        Me.Clear3.Name = "Clear3"
        Me.Clear3.StyleController = Me.LayoutControl1
        '
        'Preview3
        '
        Me.Preview3.ImageOptions.Image = CType(resources.GetObject("Preview3.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview3, "Preview3")
        Me.Preview3.Name = "Preview3"
        Me.Preview3.StyleController = Me.LayoutControl1
        '
        'Clear2
        '
        Me.Clear2.ImageOptions.Image = CType(resources.GetObject("Clear2.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear2, "Clear2")
        Me.Clear2.Name = "Clear2"
        Me.Clear2.StyleController = Me.LayoutControl1
        '
        'Preview2
        '
        Me.Preview2.ImageOptions.Image = CType(resources.GetObject("Preview2.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview2, "Preview2")
        Me.Preview2.Name = "Preview2"
        Me.Preview2.StyleController = Me.LayoutControl1
        '
        'Clear1
        '
        Me.Clear1.ImageOptions.Image = CType(resources.GetObject("Clear1.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear1, "Clear1")
        Me.Clear1.Name = "Clear1"
        Me.Clear1.StyleController = Me.LayoutControl1
        '
        'Preview1
        '
        Me.Preview1.ImageOptions.Image = CType(resources.GetObject("Preview1.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview1, "Preview1")
        Me.Preview1.Name = "Preview1"
        Me.Preview1.StyleController = Me.LayoutControl1
        '
        'Image8
        '
        Me.Image8.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image8, "Image8")
        Me.Image8.Name = "Image8"
        Me.Image8.Properties.NullText = resources.GetString("Image8.Properties.NullText")
        Me.Image8.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image8.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image8.StyleController = Me.LayoutControl1
        '
        'Image7
        '
        Me.Image7.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image7, "Image7")
        Me.Image7.Name = "Image7"
        Me.Image7.Properties.NullText = resources.GetString("Image7.Properties.NullText")
        Me.Image7.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image7.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image7.StyleController = Me.LayoutControl1
        '
        'Image6
        '
        Me.Image6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image6, "Image6")
        Me.Image6.Name = "Image6"
        Me.Image6.Properties.NullText = resources.GetString("Image6.Properties.NullText")
        Me.Image6.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image6.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image6.StyleController = Me.LayoutControl1
        '
        'Image5
        '
        Me.Image5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image5, "Image5")
        Me.Image5.Name = "Image5"
        Me.Image5.Properties.NullText = resources.GetString("Image5.Properties.NullText")
        Me.Image5.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image5.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image5.StyleController = Me.LayoutControl1
        '
        'Image4
        '
        Me.Image4.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image4, "Image4")
        Me.Image4.Name = "Image4"
        Me.Image4.Properties.NullText = resources.GetString("Image4.Properties.NullText")
        Me.Image4.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image4.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image4.StyleController = Me.LayoutControl1
        '
        'Image3
        '
        Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image3, "Image3")
        Me.Image3.Name = "Image3"
        Me.Image3.Properties.NullText = resources.GetString("Image3.Properties.NullText")
        Me.Image3.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image3.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image3.StyleController = Me.LayoutControl1
        '
        'Image2
        '
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image2, "Image2")
        Me.Image2.Name = "Image2"
        Me.Image2.Properties.NullText = resources.GetString("Image2.Properties.NullText")
        Me.Image2.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image2.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image2.StyleController = Me.LayoutControl1
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image1, "Image1")
        Me.Image1.Name = "Image1"
        Me.Image1.Properties.NullText = resources.GetString("Image1.Properties.NullText")
        Me.Image1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image1.StyleController = Me.LayoutControl1
        '
        'BtnReplace
        '
        Me.BtnReplace.ImageOptions.Image = CType(resources.GetObject("BtnReplace.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnReplace.ImageOptions.ImageIndex = CType(resources.GetObject("BtnReplace.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.BtnReplace, "BtnReplace")
        Me.BtnReplace.Name = "BtnReplace"
        Me.BtnReplace.StyleController = Me.LayoutControl1
        '
        'BtnPlaintext
        '
        Me.BtnPlaintext.ImageOptions.Image = CType(resources.GetObject("BtnPlaintext.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnPlaintext.ImageOptions.ImageIndex = CType(resources.GetObject("BtnPlaintext.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.BtnPlaintext, "BtnPlaintext")
        Me.BtnPlaintext.Name = "BtnPlaintext"
        Me.BtnPlaintext.StyleController = Me.LayoutControl1
        '
        'BtnUnderlined
        '
        Me.BtnUnderlined.ImageOptions.Image = CType(resources.GetObject("BtnUnderlined.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnUnderlined.ImageOptions.ImageIndex = CType(resources.GetObject("BtnUnderlined.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.BtnUnderlined, "BtnUnderlined")
        Me.BtnUnderlined.Name = "BtnUnderlined"
        Me.BtnUnderlined.StyleController = Me.LayoutControl1
        '
        'BtnItalic
        '
        Me.BtnItalic.ImageOptions.Image = CType(resources.GetObject("BtnItalic.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnItalic.ImageOptions.ImageIndex = CType(resources.GetObject("BtnItalic.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.BtnItalic, "BtnItalic")
        Me.BtnItalic.Name = "BtnItalic"
        Me.BtnItalic.StyleController = Me.LayoutControl1
        '
        'BtnBold
        '
        Me.BtnBold.ImageOptions.Image = CType(resources.GetObject("BtnBold.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnBold.ImageOptions.ImageIndex = CType(resources.GetObject("BtnBold.ImageOptions.ImageIndex"), Integer)
        resources.ApplyResources(Me.BtnBold, "BtnBold")
        Me.BtnBold.Name = "BtnBold"
        Me.BtnBold.StyleController = Me.LayoutControl1
        '
        'Description
        '
        Me.Description.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.Description.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.Name = "Description"
        '
        'Delivery
        '
        resources.ApplyResources(Me.Delivery, "Delivery")
        Me.Delivery.Name = "Delivery"
        Me.Delivery.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Delivery.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.Delivery.Properties.Items.AddRange(New Object() {resources.GetString("Delivery.Properties.Items"), resources.GetString("Delivery.Properties.Items1"), resources.GetString("Delivery.Properties.Items2"), resources.GetString("Delivery.Properties.Items3")})
        Me.Delivery.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.Delivery.StyleController = Me.LayoutControl1
        '
        'Condition
        '
        resources.ApplyResources(Me.Condition, "Condition")
        Me.Condition.Name = "Condition"
        Me.Condition.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Condition.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.Condition.Properties.Items.AddRange(New Object() {resources.GetString("Condition.Properties.Items"), resources.GetString("Condition.Properties.Items1"), resources.GetString("Condition.Properties.Items2"), resources.GetString("Condition.Properties.Items3")})
        Me.Condition.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.Condition.StyleController = Me.LayoutControl1
        '
        'Paypal
        '
        resources.ApplyResources(Me.Paypal, "Paypal")
        Me.Paypal.Name = "Paypal"
        Me.Paypal.Properties.AllowGrayed = True
        Me.Paypal.Properties.Caption = resources.GetString("Paypal.Properties.Caption")
        Me.Paypal.StyleController = Me.LayoutControl1
        '
        'PriceType
        '
        resources.ApplyResources(Me.PriceType, "PriceType")
        Me.PriceType.Name = "PriceType"
        Me.PriceType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PriceType.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PriceType.Properties.Items.AddRange(New Object() {resources.GetString("PriceType.Properties.Items"), resources.GetString("PriceType.Properties.Items1"), resources.GetString("PriceType.Properties.Items2"), resources.GetString("PriceType.Properties.Items3"), resources.GetString("PriceType.Properties.Items4")})
        Me.PriceType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.PriceType.StyleController = Me.LayoutControl1
        '
        'Price
        '
        resources.ApplyResources(Me.Price, "Price")
        Me.Price.Name = "Price"
        Me.Price.Properties.Mask.EditMask = resources.GetString("Price.Properties.Mask.EditMask")
        Me.Price.Properties.Mask.MaskType = CType(resources.GetObject("Price.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.Price.StyleController = Me.LayoutControl1
        '
        'Title
        '
        resources.ApplyResources(Me.Title, "Title")
        Me.Title.Name = "Title"
        Me.Title.StyleController = Me.LayoutControl1
        '
        'SimpleButton1
        '
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        '
        'ButtonEdit1
        '
        resources.ApplyResources(Me.ButtonEdit1, "ButtonEdit1")
        Me.ButtonEdit1.Name = "ButtonEdit1"
        Me.ButtonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ButtonEdit1.StyleController = Me.LayoutControl1
        '
        'bntPrevious
        '
        resources.ApplyResources(Me.bntPrevious, "bntPrevious")
        Me.bntPrevious.Name = "bntPrevious"
        Me.bntPrevious.StyleController = Me.LayoutControl1
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        Me.btnNext.StyleController = Me.LayoutControl1
        '
        'btnAll
        '
        resources.ApplyResources(Me.btnAll, "btnAll")
        Me.btnAll.Name = "btnAll"
        Me.btnAll.StyleController = Me.LayoutControl1
        '
        'Preview20
        '
        Me.Preview20.ImageOptions.Image = CType(resources.GetObject("Preview20.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview20, "Preview20")
        Me.Preview20.Name = "Preview20"
        Me.Preview20.StyleController = Me.LayoutControl1
        '
        'Image20
        '
        Me.Image20.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image20, "Image20")
        Me.Image20.Name = "Image20"
        Me.Image20.Properties.NullText = resources.GetString("Image20.Properties.NullText")
        Me.Image20.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image20.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image20.StyleController = Me.LayoutControl1
        '
        'Clear20
        '
        Me.Clear20.ImageOptions.Image = CType(resources.GetObject("Clear20.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear20, "Clear20")
        Me.Clear20.Name = "Clear20"
        Me.Clear20.StyleController = Me.LayoutControl1
        '
        'Preview9
        '
        Me.Preview9.ImageOptions.Image = CType(resources.GetObject("Preview9.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview9, "Preview9")
        Me.Preview9.Name = "Preview9"
        Me.Preview9.StyleController = Me.LayoutControl1
        '
        'Image9
        '
        Me.Image9.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image9, "Image9")
        Me.Image9.Name = "Image9"
        Me.Image9.Properties.NullText = resources.GetString("Image9.Properties.NullText")
        Me.Image9.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image9.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image9.StyleController = Me.LayoutControl1
        '
        'Clear9
        '
        Me.Clear9.ImageOptions.Image = CType(resources.GetObject("Clear9.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear9, "Clear9")
        Me.Clear9.Name = "Clear9"
        Me.Clear9.StyleController = Me.LayoutControl1
        '
        'Preview11
        '
        Me.Preview11.ImageOptions.Image = CType(resources.GetObject("Preview11.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview11, "Preview11")
        Me.Preview11.Name = "Preview11"
        Me.Preview11.StyleController = Me.LayoutControl1
        '
        'Image11
        '
        Me.Image11.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image11, "Image11")
        Me.Image11.Name = "Image11"
        Me.Image11.Properties.NullText = resources.GetString("Image11.Properties.NullText")
        Me.Image11.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image11.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image11.StyleController = Me.LayoutControl1
        '
        'Clear11
        '
        Me.Clear11.ImageOptions.Image = CType(resources.GetObject("Clear11.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear11, "Clear11")
        Me.Clear11.Name = "Clear11"
        Me.Clear11.StyleController = Me.LayoutControl1
        '
        'Preview12
        '
        Me.Preview12.ImageOptions.Image = CType(resources.GetObject("Preview12.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview12, "Preview12")
        Me.Preview12.Name = "Preview12"
        Me.Preview12.StyleController = Me.LayoutControl1
        '
        'Image12
        '
        Me.Image12.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image12, "Image12")
        Me.Image12.Name = "Image12"
        Me.Image12.Properties.NullText = resources.GetString("Image12.Properties.NullText")
        Me.Image12.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image12.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image12.StyleController = Me.LayoutControl1
        '
        'Clear12
        '
        Me.Clear12.ImageOptions.Image = CType(resources.GetObject("Clear12.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear12, "Clear12")
        Me.Clear12.Name = "Clear12"
        Me.Clear12.StyleController = Me.LayoutControl1
        '
        'Preview13
        '
        Me.Preview13.ImageOptions.Image = CType(resources.GetObject("Preview13.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview13, "Preview13")
        Me.Preview13.Name = "Preview13"
        Me.Preview13.StyleController = Me.LayoutControl1
        '
        'Image13
        '
        Me.Image13.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image13, "Image13")
        Me.Image13.Name = "Image13"
        Me.Image13.Properties.NullText = resources.GetString("Image13.Properties.NullText")
        Me.Image13.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image13.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image13.StyleController = Me.LayoutControl1
        '
        'Clear13
        '
        Me.Clear13.ImageOptions.Image = CType(resources.GetObject("Clear13.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear13, "Clear13")
        Me.Clear13.Name = "Clear13"
        Me.Clear13.StyleController = Me.LayoutControl1
        '
        'Preview14
        '
        Me.Preview14.ImageOptions.Image = CType(resources.GetObject("Preview14.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview14, "Preview14")
        Me.Preview14.Name = "Preview14"
        Me.Preview14.StyleController = Me.LayoutControl1
        '
        'Image14
        '
        Me.Image14.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image14, "Image14")
        Me.Image14.Name = "Image14"
        Me.Image14.Properties.NullText = resources.GetString("Image14.Properties.NullText")
        Me.Image14.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image14.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image14.StyleController = Me.LayoutControl1
        '
        'Clear14
        '
        Me.Clear14.ImageOptions.Image = CType(resources.GetObject("Clear14.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear14, "Clear14")
        Me.Clear14.Name = "Clear14"
        Me.Clear14.StyleController = Me.LayoutControl1
        '
        'Preview10
        '
        Me.Preview10.ImageOptions.Image = CType(resources.GetObject("Preview10.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview10, "Preview10")
        Me.Preview10.Name = "Preview10"
        Me.Preview10.StyleController = Me.LayoutControl1
        '
        'Image10
        '
        Me.Image10.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image10, "Image10")
        Me.Image10.Name = "Image10"
        Me.Image10.Properties.NullText = resources.GetString("Image10.Properties.NullText")
        Me.Image10.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image10.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image10.StyleController = Me.LayoutControl1
        '
        'Clear10
        '
        Me.Clear10.ImageOptions.Image = CType(resources.GetObject("Clear10.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear10, "Clear10")
        Me.Clear10.Name = "Clear10"
        Me.Clear10.StyleController = Me.LayoutControl1
        '
        'Preview15
        '
        Me.Preview15.ImageOptions.Image = CType(resources.GetObject("Preview15.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview15, "Preview15")
        Me.Preview15.Name = "Preview15"
        Me.Preview15.StyleController = Me.LayoutControl1
        '
        'Image15
        '
        Me.Image15.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image15, "Image15")
        Me.Image15.Name = "Image15"
        Me.Image15.Properties.NullText = resources.GetString("Image15.Properties.NullText")
        Me.Image15.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image15.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image15.StyleController = Me.LayoutControl1
        '
        'Clear15
        '
        Me.Clear15.ImageOptions.Image = CType(resources.GetObject("Clear15.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear15, "Clear15")
        Me.Clear15.Name = "Clear15"
        Me.Clear15.StyleController = Me.LayoutControl1
        '
        'Preview16
        '
        Me.Preview16.ImageOptions.Image = CType(resources.GetObject("Preview16.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview16, "Preview16")
        Me.Preview16.Name = "Preview16"
        Me.Preview16.StyleController = Me.LayoutControl1
        '
        'Image16
        '
        Me.Image16.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image16, "Image16")
        Me.Image16.Name = "Image16"
        Me.Image16.Properties.NullText = resources.GetString("Image16.Properties.NullText")
        Me.Image16.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image16.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image16.StyleController = Me.LayoutControl1
        '
        'Clear16
        '
        Me.Clear16.ImageOptions.Image = CType(resources.GetObject("Clear16.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear16, "Clear16")
        Me.Clear16.Name = "Clear16"
        Me.Clear16.StyleController = Me.LayoutControl1
        '
        'Preview18
        '
        Me.Preview18.ImageOptions.Image = CType(resources.GetObject("Preview18.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview18, "Preview18")
        Me.Preview18.Name = "Preview18"
        Me.Preview18.StyleController = Me.LayoutControl1
        '
        'Image18
        '
        Me.Image18.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image18, "Image18")
        Me.Image18.Name = "Image18"
        Me.Image18.Properties.NullText = resources.GetString("Image18.Properties.NullText")
        Me.Image18.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image18.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image18.StyleController = Me.LayoutControl1
        '
        'Clear18
        '
        Me.Clear18.ImageOptions.Image = CType(resources.GetObject("Clear18.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear18, "Clear18")
        Me.Clear18.Name = "Clear18"
        Me.Clear18.StyleController = Me.LayoutControl1
        '
        'Preview17
        '
        Me.Preview17.ImageOptions.Image = CType(resources.GetObject("Preview17.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview17, "Preview17")
        Me.Preview17.Name = "Preview17"
        Me.Preview17.StyleController = Me.LayoutControl1
        '
        'Image17
        '
        Me.Image17.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image17, "Image17")
        Me.Image17.Name = "Image17"
        Me.Image17.Properties.NullText = resources.GetString("Image17.Properties.NullText")
        Me.Image17.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image17.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image17.StyleController = Me.LayoutControl1
        '
        'Clear17
        '
        Me.Clear17.ImageOptions.Image = CType(resources.GetObject("Clear17.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear17, "Clear17")
        Me.Clear17.Name = "Clear17"
        Me.Clear17.StyleController = Me.LayoutControl1
        '
        'Preview19
        '
        Me.Preview19.ImageOptions.Image = CType(resources.GetObject("Preview19.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview19, "Preview19")
        Me.Preview19.Name = "Preview19"
        Me.Preview19.StyleController = Me.LayoutControl1
        '
        'Image19
        '
        Me.Image19.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image19, "Image19")
        Me.Image19.Name = "Image19"
        Me.Image19.Properties.NullText = resources.GetString("Image19.Properties.NullText")
        Me.Image19.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image19.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image19.StyleController = Me.LayoutControl1
        '
        'Clear19
        '
        Me.Clear19.ImageOptions.Image = CType(resources.GetObject("Clear19.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear19, "Clear19")
        Me.Clear19.Name = "Clear19"
        Me.Clear19.StyleController = Me.LayoutControl1
        '
        'Preview22
        '
        Me.Preview22.ImageOptions.Image = CType(resources.GetObject("Preview22.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview22, "Preview22")
        Me.Preview22.Name = "Preview22"
        Me.Preview22.StyleController = Me.LayoutControl1
        '
        'Image22
        '
        Me.Image22.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image22, "Image22")
        Me.Image22.Name = "Image22"
        Me.Image22.Properties.NullText = resources.GetString("Image22.Properties.NullText")
        Me.Image22.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image22.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image22.StyleController = Me.LayoutControl1
        '
        'Clear22
        '
        Me.Clear22.ImageOptions.Image = CType(resources.GetObject("Clear22.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear22, "Clear22")
        Me.Clear22.Name = "Clear22"
        Me.Clear22.StyleController = Me.LayoutControl1
        '
        'Preview23
        '
        Me.Preview23.ImageOptions.Image = CType(resources.GetObject("Preview23.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview23, "Preview23")
        Me.Preview23.Name = "Preview23"
        Me.Preview23.StyleController = Me.LayoutControl1
        '
        'Image23
        '
        Me.Image23.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image23, "Image23")
        Me.Image23.Name = "Image23"
        Me.Image23.Properties.NullText = resources.GetString("Image23.Properties.NullText")
        Me.Image23.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image23.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image23.StyleController = Me.LayoutControl1
        '
        'Clear23
        '
        Me.Clear23.ImageOptions.Image = CType(resources.GetObject("Clear23.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear23, "Clear23")
        Me.Clear23.Name = "Clear23"
        Me.Clear23.StyleController = Me.LayoutControl1
        '
        'Preview24
        '
        Me.Preview24.ImageOptions.Image = CType(resources.GetObject("Preview24.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview24, "Preview24")
        Me.Preview24.Name = "Preview24"
        Me.Preview24.StyleController = Me.LayoutControl1
        '
        'Image24
        '
        Me.Image24.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image24, "Image24")
        Me.Image24.Name = "Image24"
        Me.Image24.Properties.NullText = resources.GetString("Image24.Properties.NullText")
        Me.Image24.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image24.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image24.StyleController = Me.LayoutControl1
        '
        'Clear24
        '
        Me.Clear24.ImageOptions.Image = CType(resources.GetObject("Clear24.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear24, "Clear24")
        Me.Clear24.Name = "Clear24"
        Me.Clear24.StyleController = Me.LayoutControl1
        '
        'Preview21
        '
        Me.Preview21.ImageOptions.Image = CType(resources.GetObject("Preview21.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Preview21, "Preview21")
        Me.Preview21.Name = "Preview21"
        Me.Preview21.StyleController = Me.LayoutControl1
        '
        'Image21
        '
        Me.Image21.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Image21, "Image21")
        Me.Image21.Name = "Image21"
        Me.Image21.Properties.NullText = resources.GetString("Image21.Properties.NullText")
        Me.Image21.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.Image21.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Squeeze
        Me.Image21.StyleController = Me.LayoutControl1
        '
        'Clear21
        '
        Me.Clear21.ImageOptions.Image = CType(resources.GetObject("Clear21.ImageOptions.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.Clear21, "Clear21")
        Me.Clear21.Name = "Clear21"
        Me.Clear21.StyleController = Me.LayoutControl1
        '
        'TotalBudget
        '
        resources.ApplyResources(Me.TotalBudget, "TotalBudget")
        Me.TotalBudget.Name = "TotalBudget"
        Me.TotalBudget.Properties.Mask.EditMask = resources.GetString("TotalBudget.Properties.Mask.EditMask")
        Me.TotalBudget.Properties.Mask.MaskType = CType(resources.GetObject("TotalBudget.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TotalBudget.StyleController = Me.LayoutControl1
        '
        'DailyBudget
        '
        resources.ApplyResources(Me.DailyBudget, "DailyBudget")
        Me.DailyBudget.Name = "DailyBudget"
        Me.DailyBudget.Properties.Mask.EditMask = resources.GetString("DailyBudget.Properties.Mask.EditMask")
        Me.DailyBudget.Properties.Mask.MaskType = CType(resources.GetObject("DailyBudget.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.DailyBudget.StyleController = Me.LayoutControl1
        '
        'CPC
        '
        resources.ApplyResources(Me.CPC, "CPC")
        Me.CPC.Name = "CPC"
        Me.CPC.Properties.Mask.EditMask = resources.GetString("CPC.Properties.Mask.EditMask")
        Me.CPC.Properties.Mask.MaskType = CType(resources.GetObject("CPC.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.CPC.StyleController = Me.LayoutControl1
        '
        'chkPlacePaidAds
        '
        resources.ApplyResources(Me.chkPlacePaidAds, "chkPlacePaidAds")
        Me.chkPlacePaidAds.Name = "chkPlacePaidAds"
        Me.chkPlacePaidAds.Properties.Caption = resources.GetString("chkPlacePaidAds.Properties.Caption")
        Me.chkPlacePaidAds.StyleController = Me.LayoutControl1
        '
        'DropDownButton1
        '
        resources.ApplyResources(Me.DropDownButton1, "DropDownButton1")
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.StyleController = Me.LayoutControl1
        '
        'Vervoerder
        '
        resources.ApplyResources(Me.Vervoerder, "Vervoerder")
        Me.Vervoerder.Name = "Vervoerder"
        Me.Vervoerder.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("Vervoerder.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.Vervoerder.Properties.Items.AddRange(New Object() {resources.GetString("Vervoerder.Properties.Items"), resources.GetString("Vervoerder.Properties.Items1"), resources.GetString("Vervoerder.Properties.Items2"), resources.GetString("Vervoerder.Properties.Items3"), resources.GetString("Vervoerder.Properties.Items4")})
        Me.Vervoerder.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.Vervoerder.StyleController = Me.LayoutControl1
        '
        'PakketGrootte
        '
        resources.ApplyResources(Me.PakketGrootte, "PakketGrootte")
        Me.PakketGrootte.Name = "PakketGrootte"
        Me.PakketGrootte.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("PakketGrootte.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.PakketGrootte.Properties.Items.AddRange(New Object() {resources.GetString("PakketGrootte.Properties.Items"), resources.GetString("PakketGrootte.Properties.Items1"), resources.GetString("PakketGrootte.Properties.Items2"), resources.GetString("PakketGrootte.Properties.Items3"), resources.GetString("PakketGrootte.Properties.Items4")})
        Me.PakketGrootte.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.PakketGrootte.StyleController = Me.LayoutControl1
        '
        'ComboBoxEdit1
        '
        resources.ApplyResources(Me.ComboBoxEdit1, "ComboBoxEdit1")
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboBoxEdit1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboBoxEdit1.StyleController = Me.LayoutControl1
        '
        'txtShippingCosts
        '
        resources.ApplyResources(Me.txtShippingCosts, "txtShippingCosts")
        Me.txtShippingCosts.Name = "txtShippingCosts"
        Me.txtShippingCosts.Properties.Mask.EditMask = resources.GetString("txtShippingCosts.Properties.Mask.EditMask")
        Me.txtShippingCosts.Properties.Mask.MaskType = CType(resources.GetObject("txtShippingCosts.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtShippingCosts.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtShippingCosts.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtShippingCosts.StyleController = Me.LayoutControl1
        '
        'LayoutControlItem46
        '
        Me.LayoutControlItem46.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem46.Name = "LayoutControlItem46"
        Me.LayoutControlItem46.Size = New System.Drawing.Size(786, 30)
        Me.LayoutControlItem46.TextSize = New System.Drawing.Size(75, 31)
        '
        'LayoutControlItem48
        '
        Me.LayoutControlItem48.Control = Me.SimpleButton1
        Me.LayoutControlItem48.Location = New System.Drawing.Point(0, 1141)
        Me.LayoutControlItem48.Name = "LayoutControlItem48"
        Me.LayoutControlItem48.Size = New System.Drawing.Size(1423, 26)
        Me.LayoutControlItem48.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem48.TextVisible = False
        '
        'LayoutControlItem50
        '
        Me.LayoutControlItem50.Control = Me.ButtonEdit1
        Me.LayoutControlItem50.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem50.Name = "LayoutControlItem50"
        Me.LayoutControlItem50.Size = New System.Drawing.Size(1399, 24)
        Me.LayoutControlItem50.TextSize = New System.Drawing.Size(75, 31)
        '
        'LayoutControlItem106
        '
        Me.LayoutControlItem106.Control = Me.DropDownButton1
    End Sub

End Class
