Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewTemplate))
		Me.LayoutControlItem106.Location = New System.Drawing.Point(0, 95)
		Me.LayoutControlItem106.Name = "LayoutControlItem106"
		Me.LayoutControlItem106.Size = New System.Drawing.Size(530, 26)
		Me.LayoutControlItem106.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem106.TextVisible = False
		Me.LayoutControlItem109.Control = Me.ComboBoxEdit1
		Me.LayoutControlItem109.Location = New System.Drawing.Point(391, 136)
		Me.LayoutControlItem109.Name = "LayoutControlItem109"
		Me.LayoutControlItem109.Size = New System.Drawing.Size(400, 34)
		Me.LayoutControlItem109.TextSize = New System.Drawing.Size(50, 20)
		Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
		Me.LayoutControlGroup1.GroupBordersVisible = False
		Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.LayoutControlGroup4, Me.LayoutControlGroup5, Me.LayoutControlGroup6, Me.LayoutControlGroup7, Me.layMultiEdit})
		Me.LayoutControlGroup1.Name = "Root"
		Me.LayoutControlGroup1.Size = New System.Drawing.Size(1346, 1259)
		Me.LayoutControlGroup1.TextVisible = False
		Me.LayoutControlGroup2.ExpandButtonVisible = True
		Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroupCat, Me.LayoutControlGroup16})
		Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
		Me.LayoutControlGroup2.Size = New System.Drawing.Size(1332, 158)
		resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
		Me.LayoutControlGroupCat.Location = New System.Drawing.Point(527, 0)
		Me.LayoutControlGroupCat.Name = "LayoutControlGroupCat"
		Me.LayoutControlGroupCat.Size = New System.Drawing.Size(787, 120)
		resources.ApplyResources(Me.LayoutControlGroupCat, "LayoutControlGroupCat")
		Me.LayoutControlGroup16.GroupBordersVisible = False
		Me.LayoutControlGroup16.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem1, Me.LayoutControlItem5, Me.LayoutControlItem4, Me.LayoutControlItem6, Me.LayoutControlItem3, Me.LayoutControlItem107, Me.LayoutControlItem108, Me.LayoutControlItem110})
		Me.LayoutControlGroup16.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlGroup16.Name = "LayoutControlGroup16"
		Me.LayoutControlGroup16.Size = New System.Drawing.Size(527, 120)
		Me.LayoutControlGroup16.TextVisible = False
		Me.LayoutControlItem2.Control = Me.Condition
		Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
		Me.LayoutControlItem2.Name = "LayoutControlItem2"
		Me.LayoutControlItem2.Size = New System.Drawing.Size(249, 24)
		resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
		Me.LayoutControlItem2.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem1.Control = Me.Delivery
		Me.LayoutControlItem1.Location = New System.Drawing.Point(249, 24)
		Me.LayoutControlItem1.Name = "LayoutControlItem1"
		Me.LayoutControlItem1.Size = New System.Drawing.Size(278, 24)
		resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
		Me.LayoutControlItem1.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem5.Control = Me.Price
		Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 48)
		Me.LayoutControlItem5.Name = "LayoutControlItem5"
		Me.LayoutControlItem5.Size = New System.Drawing.Size(249, 24)
		resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
		Me.LayoutControlItem5.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem4.Control = Me.PriceType
		Me.LayoutControlItem4.Location = New System.Drawing.Point(249, 48)
		Me.LayoutControlItem4.Name = "LayoutControlItem4"
		Me.LayoutControlItem4.Size = New System.Drawing.Size(278, 24)
		resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
		Me.LayoutControlItem4.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem6.Control = Me.Title
		Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem6.Name = "LayoutControlItem6"
		Me.LayoutControlItem6.Size = New System.Drawing.Size(527, 24)
		resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
		Me.LayoutControlItem6.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem3.Control = Me.Paypal
		Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 72)
		Me.LayoutControlItem3.Name = "LayoutControlItem3"
		Me.LayoutControlItem3.Size = New System.Drawing.Size(249, 23)
		resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
		Me.LayoutControlItem3.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem107.Control = Me.Vervoerder
		Me.LayoutControlItem107.Location = New System.Drawing.Point(249, 96)
		Me.LayoutControlItem107.Name = "LayoutControlItem107"
		Me.LayoutControlItem107.Size = New System.Drawing.Size(278, 24)
		resources.ApplyResources(Me.LayoutControlItem107, "LayoutControlItem107")
		Me.LayoutControlItem107.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem108.Control = Me.PakketGrootte
		Me.LayoutControlItem108.Location = New System.Drawing.Point(249, 72)
		Me.LayoutControlItem108.Name = "LayoutControlItem108"
		Me.LayoutControlItem108.Size = New System.Drawing.Size(278, 24)
		resources.ApplyResources(Me.LayoutControlItem108, "LayoutControlItem108")
		Me.LayoutControlItem108.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlItem110.Control = Me.txtShippingCosts
		Me.LayoutControlItem110.Location = New System.Drawing.Point(0, 95)
		Me.LayoutControlItem110.Name = "LayoutControlItem110"
		Me.LayoutControlItem110.Size = New System.Drawing.Size(249, 25)
		resources.ApplyResources(Me.LayoutControlItem110, "LayoutControlItem110")
		Me.LayoutControlItem110.TextSize = New System.Drawing.Size(71, 13)
		Me.LayoutControlGroup3.ExpandButtonVisible = True
		Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem12, Me.LayoutControlItem11, Me.LayoutControlItem10, Me.LayoutControlItem9, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.EmptySpaceItem2})
		Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 158)
		Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
		Me.LayoutControlGroup3.Size = New System.Drawing.Size(1332, 222)
		resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
		Me.LayoutControlItem12.Control = Me.Description
		Me.LayoutControlItem12.FillControlToClientArea = False
		Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem12.Name = "LayoutControlItem12"
		Me.LayoutControlItem12.Size = New System.Drawing.Size(1314, 158)
		resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
		Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem12.TextVisible = False
		Me.LayoutControlItem11.Control = Me.BtnBold
		Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 158)
		Me.LayoutControlItem11.Name = "LayoutControlItem11"
		Me.LayoutControlItem11.Size = New System.Drawing.Size(34, 26)
		resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
		Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem11.TextVisible = False
		Me.LayoutControlItem10.Control = Me.BtnItalic
		Me.LayoutControlItem10.Location = New System.Drawing.Point(34, 158)
		Me.LayoutControlItem10.Name = "LayoutControlItem10"
		Me.LayoutControlItem10.Size = New System.Drawing.Size(33, 26)
		resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
		Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem10.TextVisible = False
		Me.LayoutControlItem9.Control = Me.BtnUnderlined
		Me.LayoutControlItem9.Location = New System.Drawing.Point(67, 158)
		Me.LayoutControlItem9.Name = "LayoutControlItem9"
		Me.LayoutControlItem9.Size = New System.Drawing.Size(36, 26)
		resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
		Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem9.TextVisible = False
		Me.LayoutControlItem7.Control = Me.BtnReplace
		Me.LayoutControlItem7.Location = New System.Drawing.Point(103, 158)
		Me.LayoutControlItem7.Name = "LayoutControlItem7"
		Me.LayoutControlItem7.Size = New System.Drawing.Size(41, 26)
		resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
		Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem7.TextVisible = False
		Me.LayoutControlItem8.Control = Me.BtnPlaintext
		Me.LayoutControlItem8.Location = New System.Drawing.Point(144, 158)
		Me.LayoutControlItem8.Name = "LayoutControlItem8"
		Me.LayoutControlItem8.Size = New System.Drawing.Size(39, 26)
		resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
		Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem8.TextVisible = False
		Me.EmptySpaceItem2.AllowHotTrack = False
		Me.EmptySpaceItem2.Location = New System.Drawing.Point(183, 158)
		Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
		Me.EmptySpaceItem2.Size = New System.Drawing.Size(1131, 26)
		Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlGroup4.ExpandButtonVisible = True
		Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lcg1, Me.lcg6, Me.lcg7, Me.lcg8, Me.lcg9, Me.lcg10, Me.lcg11, Me.lcg12, Me.lcg13, Me.lcg14, Me.lcg15, Me.lcg16, Me.lcg17, Me.lcg5, Me.lcg2, Me.lcg3, Me.lcg4, Me.lcg18, Me.lcg19, Me.lcg20, Me.lcg21, Me.lcg23, Me.lcg22, Me.lcg24})
		Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 444)
		Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
		Me.LayoutControlGroup4.Size = New System.Drawing.Size(1332, 378)
		resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
		Me.lcg1.GroupBordersVisible = False
		Me.lcg1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem36, Me.LayoutControlItem28, Me.LayoutControlItem27, Me.EmptySpaceItem3})
		Me.lcg1.Location = New System.Drawing.Point(0, 0)
		Me.lcg1.Name = "lcg1"
		Me.lcg1.Size = New System.Drawing.Size(82, 120)
		resources.ApplyResources(Me.lcg1, "lcg1")
		Me.lcg1.TextVisible = False
		Me.LayoutControlItem36.Control = Me.Image1
		Me.LayoutControlItem36.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem36.Name = "LayoutControlItem36"
		Me.LayoutControlItem36.Size = New System.Drawing.Size(82, 84)
		resources.ApplyResources(Me.LayoutControlItem36, "LayoutControlItem36")
		Me.LayoutControlItem36.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem36.TextVisible = False
		Me.LayoutControlItem28.Control = Me.Preview1
		Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem28.Name = "LayoutControlItem28"
		Me.LayoutControlItem28.Size = New System.Drawing.Size(28, 26)
		resources.ApplyResources(Me.LayoutControlItem28, "LayoutControlItem28")
		Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem28.TextVisible = False
		Me.LayoutControlItem27.Control = Me.Clear1
		Me.LayoutControlItem27.Location = New System.Drawing.Point(28, 84)
		Me.LayoutControlItem27.Name = "LayoutControlItem27"
		Me.LayoutControlItem27.Size = New System.Drawing.Size(54, 26)
		resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
		Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem27.TextVisible = False
		Me.EmptySpaceItem3.AllowHotTrack = False
		Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 110)
		Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
		Me.EmptySpaceItem3.Size = New System.Drawing.Size(82, 10)
		Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
		Me.lcg6.GroupBordersVisible = False
		Me.lcg6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem31, Me.EmptySpaceItem8})
		Me.lcg6.Location = New System.Drawing.Point(410, 0)
		Me.lcg6.Name = "lcg6"
		Me.lcg6.OptionsTableLayoutItem.ColumnIndex = 5
		Me.lcg6.Size = New System.Drawing.Size(82, 120)
		resources.ApplyResources(Me.lcg6, "lcg6")
		Me.lcg6.TextVisible = False
		Me.LayoutControlItem19.Control = Me.Clear6
		Me.LayoutControlItem19.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem19.Name = "LayoutControlItem19"
		Me.LayoutControlItem19.Size = New System.Drawing.Size(27, 36)
		resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
		Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem19.TextVisible = False
		Me.LayoutControlItem20.Control = Me.Preview6
		Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem20.Name = "LayoutControlItem20"
		Me.LayoutControlItem20.Size = New System.Drawing.Size(27, 36)
		resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
		Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem20.TextVisible = False
		Me.LayoutControlItem31.Control = Me.Image6
		Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem31.Name = "LayoutControlItem31"
		Me.LayoutControlItem31.Size = New System.Drawing.Size(82, 84)
		resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
		Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem31.TextVisible = False
		Me.EmptySpaceItem8.AllowHotTrack = False
		Me.EmptySpaceItem8.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
		Me.EmptySpaceItem8.Size = New System.Drawing.Size(28, 36)
		Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
		Me.lcg7.GroupBordersVisible = False
		Me.lcg7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem18, Me.LayoutControlItem17, Me.LayoutControlItem30, Me.EmptySpaceItem9})
		Me.lcg7.Location = New System.Drawing.Point(492, 0)
		Me.lcg7.Name = "lcg7"
		Me.lcg7.OptionsTableLayoutItem.ColumnIndex = 6
		Me.lcg7.Size = New System.Drawing.Size(82, 120)
		resources.ApplyResources(Me.lcg7, "lcg7")
		Me.lcg7.TextVisible = False
		Me.LayoutControlItem18.Control = Me.Preview7
		Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem18.Name = "LayoutControlItem18"
		Me.LayoutControlItem18.Size = New System.Drawing.Size(27, 36)
		resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
		Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem18.TextVisible = False
		Me.LayoutControlItem17.Control = Me.Clear7
		Me.LayoutControlItem17.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem17.Name = "LayoutControlItem17"
		Me.LayoutControlItem17.Size = New System.Drawing.Size(27, 36)
		resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
		Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem17.TextVisible = False
		Me.LayoutControlItem30.Control = Me.Image7
		Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem30.Name = "LayoutControlItem30"
		Me.LayoutControlItem30.Size = New System.Drawing.Size(82, 84)
		resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
		Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem30.TextVisible = False
		Me.EmptySpaceItem9.AllowHotTrack = False
		Me.EmptySpaceItem9.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
		Me.EmptySpaceItem9.Size = New System.Drawing.Size(28, 36)
		Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
		Me.lcg8.GroupBordersVisible = False
		Me.lcg8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem29, Me.LayoutControlItem15, Me.EmptySpaceItem10})
		Me.lcg8.Location = New System.Drawing.Point(574, 0)
		Me.lcg8.Name = "lcg8"
		Me.lcg8.OptionsTableLayoutItem.ColumnIndex = 7
		Me.lcg8.Size = New System.Drawing.Size(740, 120)
		resources.ApplyResources(Me.lcg8, "lcg8")
		Me.lcg8.TextVisible = False
		Me.LayoutControlItem16.Control = Me.Preview8
		Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem16.Name = "LayoutControlItem16"
		Me.LayoutControlItem16.Size = New System.Drawing.Size(28, 36)
		resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
		Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem16.TextVisible = False
		Me.LayoutControlItem29.Control = Me.Image8
		Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem29.Name = "LayoutControlItem29"
		Me.LayoutControlItem29.Size = New System.Drawing.Size(740, 84)
		resources.ApplyResources(Me.LayoutControlItem29, "LayoutControlItem29")
		Me.LayoutControlItem29.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem29.TextVisible = False
		Me.LayoutControlItem15.Control = Me.Clear8
		Me.LayoutControlItem15.Location = New System.Drawing.Point(28, 84)
		Me.LayoutControlItem15.Name = "LayoutControlItem15"
		Me.LayoutControlItem15.Size = New System.Drawing.Size(28, 36)
		resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
		Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem15.TextVisible = False
		Me.EmptySpaceItem10.AllowHotTrack = False
		Me.EmptySpaceItem10.Location = New System.Drawing.Point(56, 84)
		Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
		Me.EmptySpaceItem10.Size = New System.Drawing.Size(684, 36)
		Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg9, "lcg9")
		Me.lcg9.GroupBordersVisible = False
		Me.lcg9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem57, Me.LayoutControlItem58, Me.LayoutControlItem59, Me.EmptySpaceItem14})
		Me.lcg9.Location = New System.Drawing.Point(0, 120)
		Me.lcg9.Name = "lcg9"
		Me.lcg9.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg9.Size = New System.Drawing.Size(82, 110)
		Me.lcg9.TextVisible = False
		Me.LayoutControlItem57.Control = Me.Preview9
		resources.ApplyResources(Me.LayoutControlItem57, "LayoutControlItem57")
		Me.LayoutControlItem57.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem57.Name = "LayoutControlItem57"
		Me.LayoutControlItem57.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem57.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem57.TextVisible = False
		Me.LayoutControlItem58.Control = Me.Image9
		resources.ApplyResources(Me.LayoutControlItem58, "LayoutControlItem58")
		Me.LayoutControlItem58.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem58.Name = "LayoutControlItem58"
		Me.LayoutControlItem58.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem58.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem58.TextVisible = False
		Me.LayoutControlItem59.Control = Me.Clear9
		resources.ApplyResources(Me.LayoutControlItem59, "LayoutControlItem59")
		Me.LayoutControlItem59.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem59.Name = "LayoutControlItem59"
		Me.LayoutControlItem59.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem59.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem59.TextVisible = False
		Me.EmptySpaceItem14.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem14, "EmptySpaceItem14")
		Me.EmptySpaceItem14.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem14.Name = "EmptySpaceItem14"
		Me.EmptySpaceItem14.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem14.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg10, "lcg10")
		Me.lcg10.GroupBordersVisible = False
		Me.lcg10.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem72, Me.LayoutControlItem73, Me.LayoutControlItem74, Me.EmptySpaceItem20})
		Me.lcg10.Location = New System.Drawing.Point(82, 120)
		Me.lcg10.Name = "lcg10"
		Me.lcg10.OptionsTableLayoutItem.ColumnIndex = 1
		Me.lcg10.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg10.Size = New System.Drawing.Size(82, 110)
		Me.lcg10.TextVisible = False
		Me.LayoutControlItem72.Control = Me.Preview10
		resources.ApplyResources(Me.LayoutControlItem72, "LayoutControlItem72")
		Me.LayoutControlItem72.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem72.Name = "LayoutControlItem72"
		Me.LayoutControlItem72.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem72.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem72.TextVisible = False
		Me.LayoutControlItem73.Control = Me.Image10
		resources.ApplyResources(Me.LayoutControlItem73, "LayoutControlItem73")
		Me.LayoutControlItem73.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem73.Name = "LayoutControlItem73"
		Me.LayoutControlItem73.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem73.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem73.TextVisible = False
		Me.LayoutControlItem74.Control = Me.Clear10
		resources.ApplyResources(Me.LayoutControlItem74, "LayoutControlItem74")
		Me.LayoutControlItem74.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem74.Name = "LayoutControlItem74"
		Me.LayoutControlItem74.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem74.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem74.TextVisible = False
		Me.EmptySpaceItem20.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem20, "EmptySpaceItem20")
		Me.EmptySpaceItem20.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem20.Name = "EmptySpaceItem20"
		Me.EmptySpaceItem20.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem20.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg11, "lcg11")
		Me.lcg11.GroupBordersVisible = False
		Me.lcg11.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem60, Me.LayoutControlItem61, Me.LayoutControlItem62, Me.EmptySpaceItem16})
		Me.lcg11.Location = New System.Drawing.Point(164, 120)
		Me.lcg11.Name = "lcg11"
		Me.lcg11.OptionsTableLayoutItem.ColumnIndex = 2
		Me.lcg11.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg11.Size = New System.Drawing.Size(82, 110)
		Me.lcg11.TextVisible = False
		Me.LayoutControlItem60.Control = Me.Preview11
		resources.ApplyResources(Me.LayoutControlItem60, "LayoutControlItem60")
		Me.LayoutControlItem60.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem60.Name = "LayoutControlItem60"
		Me.LayoutControlItem60.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem60.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem60.TextVisible = False
		Me.LayoutControlItem61.Control = Me.Image11
		resources.ApplyResources(Me.LayoutControlItem61, "LayoutControlItem61")
		Me.LayoutControlItem61.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem61.Name = "LayoutControlItem61"
		Me.LayoutControlItem61.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem61.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem61.TextVisible = False
		Me.LayoutControlItem62.Control = Me.Clear11
		resources.ApplyResources(Me.LayoutControlItem62, "LayoutControlItem62")
		Me.LayoutControlItem62.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem62.Name = "LayoutControlItem62"
		Me.LayoutControlItem62.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem62.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem62.TextVisible = False
		Me.EmptySpaceItem16.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem16, "EmptySpaceItem16")
		Me.EmptySpaceItem16.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem16.Name = "EmptySpaceItem16"
		Me.EmptySpaceItem16.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem16.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg12, "lcg12")
		Me.lcg12.GroupBordersVisible = False
		Me.lcg12.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem63, Me.LayoutControlItem64, Me.LayoutControlItem65, Me.EmptySpaceItem17})
		Me.lcg12.Location = New System.Drawing.Point(246, 120)
		Me.lcg12.Name = "lcg12"
		Me.lcg12.OptionsTableLayoutItem.ColumnIndex = 3
		Me.lcg12.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg12.Size = New System.Drawing.Size(82, 110)
		Me.lcg12.TextVisible = False
		Me.LayoutControlItem63.Control = Me.Preview12
		resources.ApplyResources(Me.LayoutControlItem63, "LayoutControlItem63")
		Me.LayoutControlItem63.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem63.Name = "LayoutControlItem63"
		Me.LayoutControlItem63.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem63.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem63.TextVisible = False
		Me.LayoutControlItem64.Control = Me.Image12
		resources.ApplyResources(Me.LayoutControlItem64, "LayoutControlItem64")
		Me.LayoutControlItem64.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem64.Name = "LayoutControlItem64"
		Me.LayoutControlItem64.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem64.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem64.TextVisible = False
		Me.LayoutControlItem65.Control = Me.Clear12
		resources.ApplyResources(Me.LayoutControlItem65, "LayoutControlItem65")
		Me.LayoutControlItem65.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem65.Name = "LayoutControlItem65"
		Me.LayoutControlItem65.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem65.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem65.TextVisible = False
		Me.EmptySpaceItem17.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem17, "EmptySpaceItem17")
		Me.EmptySpaceItem17.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem17.Name = "EmptySpaceItem17"
		Me.EmptySpaceItem17.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem17.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg13, "lcg13")
		Me.lcg13.GroupBordersVisible = False
		Me.lcg13.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem66, Me.LayoutControlItem67, Me.LayoutControlItem68, Me.EmptySpaceItem18})
		Me.lcg13.Location = New System.Drawing.Point(328, 120)
		Me.lcg13.Name = "lcg13"
		Me.lcg13.OptionsTableLayoutItem.ColumnIndex = 4
		Me.lcg13.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg13.Size = New System.Drawing.Size(82, 110)
		Me.lcg13.TextVisible = False
		Me.LayoutControlItem66.Control = Me.Preview13
		resources.ApplyResources(Me.LayoutControlItem66, "LayoutControlItem66")
		Me.LayoutControlItem66.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem66.Name = "LayoutControlItem66"
		Me.LayoutControlItem66.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem66.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem66.TextVisible = False
		Me.LayoutControlItem67.Control = Me.Image13
		resources.ApplyResources(Me.LayoutControlItem67, "LayoutControlItem67")
		Me.LayoutControlItem67.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem67.Name = "LayoutControlItem67"
		Me.LayoutControlItem67.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem67.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem67.TextVisible = False
		Me.LayoutControlItem68.Control = Me.Clear13
		resources.ApplyResources(Me.LayoutControlItem68, "LayoutControlItem68")
		Me.LayoutControlItem68.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem68.Name = "LayoutControlItem68"
		Me.LayoutControlItem68.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem68.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem68.TextVisible = False
		Me.EmptySpaceItem18.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem18, "EmptySpaceItem18")
		Me.EmptySpaceItem18.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem18.Name = "EmptySpaceItem18"
		Me.EmptySpaceItem18.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem18.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg14, "lcg14")
		Me.lcg14.GroupBordersVisible = False
		Me.lcg14.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem69, Me.LayoutControlItem70, Me.LayoutControlItem71, Me.EmptySpaceItem19})
		Me.lcg14.Location = New System.Drawing.Point(410, 120)
		Me.lcg14.Name = "lcg14"
		Me.lcg14.OptionsTableLayoutItem.ColumnIndex = 5
		Me.lcg14.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg14.Size = New System.Drawing.Size(82, 110)
		Me.lcg14.TextVisible = False
		Me.LayoutControlItem69.Control = Me.Preview14
		resources.ApplyResources(Me.LayoutControlItem69, "LayoutControlItem69")
		Me.LayoutControlItem69.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem69.Name = "LayoutControlItem69"
		Me.LayoutControlItem69.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem69.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem69.TextVisible = False
		Me.LayoutControlItem70.Control = Me.Image14
		resources.ApplyResources(Me.LayoutControlItem70, "LayoutControlItem70")
		Me.LayoutControlItem70.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem70.Name = "LayoutControlItem70"
		Me.LayoutControlItem70.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem70.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem70.TextVisible = False
		Me.LayoutControlItem71.Control = Me.Clear14
		resources.ApplyResources(Me.LayoutControlItem71, "LayoutControlItem71")
		Me.LayoutControlItem71.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem71.Name = "LayoutControlItem71"
		Me.LayoutControlItem71.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem71.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem71.TextVisible = False
		Me.EmptySpaceItem19.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem19, "EmptySpaceItem19")
		Me.EmptySpaceItem19.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem19.Name = "EmptySpaceItem19"
		Me.EmptySpaceItem19.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem19.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg15, "lcg15")
		Me.lcg15.GroupBordersVisible = False
		Me.lcg15.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem75, Me.LayoutControlItem76, Me.LayoutControlItem77, Me.EmptySpaceItem21})
		Me.lcg15.Location = New System.Drawing.Point(492, 120)
		Me.lcg15.Name = "lcg15"
		Me.lcg15.OptionsTableLayoutItem.ColumnIndex = 6
		Me.lcg15.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg15.Size = New System.Drawing.Size(82, 110)
		Me.lcg15.TextVisible = False
		Me.LayoutControlItem75.Control = Me.Preview15
		resources.ApplyResources(Me.LayoutControlItem75, "LayoutControlItem75")
		Me.LayoutControlItem75.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem75.Name = "LayoutControlItem75"
		Me.LayoutControlItem75.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem75.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem75.TextVisible = False
		Me.LayoutControlItem76.Control = Me.Image15
		resources.ApplyResources(Me.LayoutControlItem76, "LayoutControlItem76")
		Me.LayoutControlItem76.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem76.Name = "LayoutControlItem76"
		Me.LayoutControlItem76.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem76.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem76.TextVisible = False
		Me.LayoutControlItem77.Control = Me.Clear15
		resources.ApplyResources(Me.LayoutControlItem77, "LayoutControlItem77")
		Me.LayoutControlItem77.Location = New System.Drawing.Point(27, 84)
		Me.LayoutControlItem77.Name = "LayoutControlItem77"
		Me.LayoutControlItem77.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem77.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem77.TextVisible = False
		Me.EmptySpaceItem21.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem21, "EmptySpaceItem21")
		Me.EmptySpaceItem21.Location = New System.Drawing.Point(54, 84)
		Me.EmptySpaceItem21.Name = "EmptySpaceItem21"
		Me.EmptySpaceItem21.Size = New System.Drawing.Size(28, 26)
		Me.EmptySpaceItem21.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg16, "lcg16")
		Me.lcg16.GroupBordersVisible = False
		Me.lcg16.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem78, Me.LayoutControlItem79, Me.LayoutControlItem80, Me.EmptySpaceItem22})
		Me.lcg16.Location = New System.Drawing.Point(574, 120)
		Me.lcg16.Name = "lcg16"
		Me.lcg16.OptionsTableLayoutItem.ColumnIndex = 7
		Me.lcg16.OptionsTableLayoutItem.RowIndex = 1
		Me.lcg16.Size = New System.Drawing.Size(740, 110)
		Me.lcg16.TextVisible = False
		Me.LayoutControlItem78.Control = Me.Preview16
		resources.ApplyResources(Me.LayoutControlItem78, "LayoutControlItem78")
		Me.LayoutControlItem78.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem78.Name = "LayoutControlItem78"
		Me.LayoutControlItem78.Size = New System.Drawing.Size(28, 26)
		Me.LayoutControlItem78.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem78.TextVisible = False
		Me.LayoutControlItem79.Control = Me.Image16
		resources.ApplyResources(Me.LayoutControlItem79, "LayoutControlItem79")
		Me.LayoutControlItem79.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem79.Name = "LayoutControlItem79"
		Me.LayoutControlItem79.Size = New System.Drawing.Size(740, 84)
		Me.LayoutControlItem79.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem79.TextVisible = False
		Me.LayoutControlItem80.Control = Me.Clear16
		resources.ApplyResources(Me.LayoutControlItem80, "LayoutControlItem80")
		Me.LayoutControlItem80.Location = New System.Drawing.Point(28, 84)
		Me.LayoutControlItem80.Name = "LayoutControlItem80"
		Me.LayoutControlItem80.Size = New System.Drawing.Size(28, 26)
		Me.LayoutControlItem80.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem80.TextVisible = False
		Me.EmptySpaceItem22.AllowHotTrack = False
		resources.ApplyResources(Me.EmptySpaceItem22, "EmptySpaceItem22")
		Me.EmptySpaceItem22.Location = New System.Drawing.Point(56, 84)
		Me.EmptySpaceItem22.Name = "EmptySpaceItem22"
		Me.EmptySpaceItem22.Size = New System.Drawing.Size(684, 26)
		Me.EmptySpaceItem22.TextSize = New System.Drawing.Size(0, 0)
		resources.ApplyResources(Me.lcg17, "lcg17")
		Me.lcg17.GroupBordersVisible = False
		Me.lcg17.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem84, Me.LayoutControlItem85, Me.LayoutControlItem86, Me.EmptySpaceItem24})
		Me.lcg17.Location = New System.Drawing.Point(0, 230)
		Me.lcg17.Name = "lcg17"
		Me.lcg17.OptionsTableLayoutItem.RowIndex = 2
		Me.lcg17.Size = New System.Drawing.Size(82, 110)
		Me.lcg17.TextVisible = False
		Me.LayoutControlItem84.Control = Me.Preview17
		resources.ApplyResources(Me.LayoutControlItem84, "LayoutControlItem84")
		Me.LayoutControlItem84.Location = New System.Drawing.Point(0, 84)
		Me.LayoutControlItem84.Name = "LayoutControlItem84"
		Me.LayoutControlItem84.Size = New System.Drawing.Size(27, 26)
		Me.LayoutControlItem84.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem84.TextVisible = False
		Me.LayoutControlItem85.Control = Me.Image17
		resources.ApplyResources(Me.LayoutControlItem85, "LayoutControlItem85")
		Me.LayoutControlItem85.Location = New System.Drawing.Point(0, 0)
		Me.LayoutControlItem85.Name = "LayoutControlItem85"
		Me.LayoutControlItem85.Size = New System.Drawing.Size(82, 84)
		Me.LayoutControlItem85.TextSize = New System.Drawing.Size(0, 0)
		Me.LayoutControlItem85.TextVisible = False
		Me.LayoutControlItem86.Control = Me.Clear17
		resources.ApplyResources(Me.LayoutControlItem86, "LayoutControlItem86")
    End Sub

End Class
