Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewTemplate))
        DirectCast(Me.LayoutControlItem86, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem86, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem86"
        DirectCast(Me.LayoutControlItem86, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem86, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem86, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem24.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem24, "EmptySpaceItem24")
        DirectCast(Me.EmptySpaceItem24, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem24, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem24"
        DirectCast(Me.EmptySpaceItem24, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem24, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.lcg5, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg5, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13, Me.LayoutControlItem32, Me.LayoutControlItem14, Me.EmptySpaceItem7})
        DirectCast(Me.lcg5, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(328, 0)
        DirectCast(Me.lcg5, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg5"
        DirectCast(Me.lcg5, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 4
        DirectCast(Me.lcg5, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 120)
        resources.ApplyResources(Me.lcg5, "lcg5")
        DirectCast(Me.lcg5, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem13.Control = Me.Clear5
        DirectCast(Me.LayoutControlItem13, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem13, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem13"
        DirectCast(Me.LayoutControlItem13, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        DirectCast(Me.LayoutControlItem13, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem13, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem32.Control = Me.Image5
        DirectCast(Me.LayoutControlItem32, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem32, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem32"
        DirectCast(Me.LayoutControlItem32, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        resources.ApplyResources(Me.LayoutControlItem32, "LayoutControlItem32")
        DirectCast(Me.LayoutControlItem32, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem32, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem14.Control = Me.Preview5
        DirectCast(Me.LayoutControlItem14, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem14, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem14"
        DirectCast(Me.LayoutControlItem14, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        DirectCast(Me.LayoutControlItem14, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem14, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem7.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem7, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem7, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem7"
        DirectCast(Me.EmptySpaceItem7, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 36)
        DirectCast(Me.EmptySpaceItem7, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.lcg2, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg2, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem35, Me.LayoutControlItem25, Me.LayoutControlItem26, Me.EmptySpaceItem4})
        DirectCast(Me.lcg2, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(82, 0)
        DirectCast(Me.lcg2, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg2"
        DirectCast(Me.lcg2, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 1
        DirectCast(Me.lcg2, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 120)
        resources.ApplyResources(Me.lcg2, "lcg2")
        DirectCast(Me.lcg2, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem35.Control = Me.Image2
        DirectCast(Me.LayoutControlItem35, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem35, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem35"
        DirectCast(Me.LayoutControlItem35, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        resources.ApplyResources(Me.LayoutControlItem35, "LayoutControlItem35")
        DirectCast(Me.LayoutControlItem35, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem35, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem25.Control = Me.Clear2
        DirectCast(Me.LayoutControlItem25, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem25, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem25"
        DirectCast(Me.LayoutControlItem25, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        DirectCast(Me.LayoutControlItem25, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem25, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem26.Control = Me.Preview2
        DirectCast(Me.LayoutControlItem26, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem26, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem26"
        DirectCast(Me.LayoutControlItem26, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        DirectCast(Me.LayoutControlItem26, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem26, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem4.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem4, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem4, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem4"
        DirectCast(Me.EmptySpaceItem4, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 36)
        DirectCast(Me.EmptySpaceItem4, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.lcg3, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg3, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem24, Me.LayoutControlItem23, Me.LayoutControlItem34, Me.EmptySpaceItem5})
        DirectCast(Me.lcg3, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(164, 0)
        DirectCast(Me.lcg3, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg3"
        DirectCast(Me.lcg3, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 2
        DirectCast(Me.lcg3, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 120)
        resources.ApplyResources(Me.lcg3, "lcg3")
        DirectCast(Me.lcg3, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem24.Control = Me.Preview3
        DirectCast(Me.LayoutControlItem24, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem24, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem24"
        DirectCast(Me.LayoutControlItem24, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        DirectCast(Me.LayoutControlItem24, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem24, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem23.Control = Me.Clear3
        DirectCast(Me.LayoutControlItem23, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem23, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem23"
        DirectCast(Me.LayoutControlItem23, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        DirectCast(Me.LayoutControlItem23, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem23, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem34.Control = Me.Image3
        DirectCast(Me.LayoutControlItem34, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem34, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem34"
        DirectCast(Me.LayoutControlItem34, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        resources.ApplyResources(Me.LayoutControlItem34, "LayoutControlItem34")
        DirectCast(Me.LayoutControlItem34, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem34, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem5.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem5, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem5, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem5"
        DirectCast(Me.EmptySpaceItem5, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 36)
        DirectCast(Me.EmptySpaceItem5, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.lcg4, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg4, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem33, Me.EmptySpaceItem6})
        DirectCast(Me.lcg4, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(246, 0)
        DirectCast(Me.lcg4, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg4"
        DirectCast(Me.lcg4, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 3
        DirectCast(Me.lcg4, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 120)
        resources.ApplyResources(Me.lcg4, "lcg4")
        DirectCast(Me.lcg4, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem21.Control = Me.Clear4
        DirectCast(Me.LayoutControlItem21, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem21, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem21"
        DirectCast(Me.LayoutControlItem21, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        DirectCast(Me.LayoutControlItem21, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem21, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem22.Control = Me.Preview4
        DirectCast(Me.LayoutControlItem22, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem22, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem22"
        DirectCast(Me.LayoutControlItem22, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 36)
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        DirectCast(Me.LayoutControlItem22, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem22, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem33.Control = Me.Image4
        DirectCast(Me.LayoutControlItem33, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem33, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem33"
        DirectCast(Me.LayoutControlItem33, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        resources.ApplyResources(Me.LayoutControlItem33, "LayoutControlItem33")
        DirectCast(Me.LayoutControlItem33, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem33, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem6.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem6, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem6, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem6"
        DirectCast(Me.EmptySpaceItem6, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 36)
        DirectCast(Me.EmptySpaceItem6, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg18, "lcg18")
        DirectCast(Me.lcg18, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg18, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem81, Me.LayoutControlItem82, Me.LayoutControlItem83, Me.EmptySpaceItem23})
        DirectCast(Me.lcg18, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(82, 230)
        DirectCast(Me.lcg18, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg18"
        DirectCast(Me.lcg18, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 1
        DirectCast(Me.lcg18, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg18, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg18, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem81.Control = Me.Preview18
        resources.ApplyResources(Me.LayoutControlItem81, "LayoutControlItem81")
        DirectCast(Me.LayoutControlItem81, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem81, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem81"
        DirectCast(Me.LayoutControlItem81, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem81, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem81, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem82.Control = Me.Image18
        resources.ApplyResources(Me.LayoutControlItem82, "LayoutControlItem82")
        DirectCast(Me.LayoutControlItem82, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem82, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem82"
        DirectCast(Me.LayoutControlItem82, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem82, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem82, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem83.Control = Me.Clear18
        resources.ApplyResources(Me.LayoutControlItem83, "LayoutControlItem83")
        DirectCast(Me.LayoutControlItem83, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem83, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem83"
        DirectCast(Me.LayoutControlItem83, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem83, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem83, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem23.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem23, "EmptySpaceItem23")
        DirectCast(Me.EmptySpaceItem23, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem23, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem23"
        DirectCast(Me.EmptySpaceItem23, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem23, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg19, "lcg19")
        DirectCast(Me.lcg19, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg19, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem87, Me.LayoutControlItem88, Me.LayoutControlItem89, Me.EmptySpaceItem25})
        DirectCast(Me.lcg19, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(164, 230)
        DirectCast(Me.lcg19, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg19"
        DirectCast(Me.lcg19, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 2
        DirectCast(Me.lcg19, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg19, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg19, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem87.Control = Me.Preview19
        resources.ApplyResources(Me.LayoutControlItem87, "LayoutControlItem87")
        DirectCast(Me.LayoutControlItem87, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem87, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem87"
        DirectCast(Me.LayoutControlItem87, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem87, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem87, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem88.Control = Me.Image19
        resources.ApplyResources(Me.LayoutControlItem88, "LayoutControlItem88")
        DirectCast(Me.LayoutControlItem88, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem88, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem88"
        DirectCast(Me.LayoutControlItem88, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem88, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem88, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem89.Control = Me.Clear19
        resources.ApplyResources(Me.LayoutControlItem89, "LayoutControlItem89")
        DirectCast(Me.LayoutControlItem89, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem89, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem89"
        DirectCast(Me.LayoutControlItem89, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem89, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem89, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem25.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem25, "EmptySpaceItem25")
        DirectCast(Me.EmptySpaceItem25, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem25, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem25"
        DirectCast(Me.EmptySpaceItem25, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem25, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg20, "lcg20")
        DirectCast(Me.lcg20, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg20, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem54, Me.LayoutControlItem55, Me.LayoutControlItem56, Me.EmptySpaceItem1})
        DirectCast(Me.lcg20, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(246, 230)
        DirectCast(Me.lcg20, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg20"
        DirectCast(Me.lcg20, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 3
        DirectCast(Me.lcg20, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg20, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg20, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem54.Control = Me.Preview20
        resources.ApplyResources(Me.LayoutControlItem54, "LayoutControlItem54")
        DirectCast(Me.LayoutControlItem54, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem54, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem54"
        DirectCast(Me.LayoutControlItem54, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem54, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem54, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem55.Control = Me.Image20
        resources.ApplyResources(Me.LayoutControlItem55, "LayoutControlItem55")
        DirectCast(Me.LayoutControlItem55, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem55, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem55"
        DirectCast(Me.LayoutControlItem55, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem55, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem55, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem56.Control = Me.Clear20
        resources.ApplyResources(Me.LayoutControlItem56, "LayoutControlItem56")
        DirectCast(Me.LayoutControlItem56, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem56, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem56"
        DirectCast(Me.LayoutControlItem56, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem56, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem56, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        DirectCast(Me.EmptySpaceItem1, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem1, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem1"
        DirectCast(Me.EmptySpaceItem1, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem1, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg21, "lcg21")
        DirectCast(Me.lcg21, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg21, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem102, Me.LayoutControlItem103, Me.LayoutControlItem104, Me.EmptySpaceItem30})
        DirectCast(Me.lcg21, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(328, 230)
        DirectCast(Me.lcg21, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg21"
        DirectCast(Me.lcg21, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 4
        DirectCast(Me.lcg21, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg21, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg21, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem102.Control = Me.Preview21
        resources.ApplyResources(Me.LayoutControlItem102, "LayoutControlItem102")
        DirectCast(Me.LayoutControlItem102, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem102, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem102"
        DirectCast(Me.LayoutControlItem102, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem102, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem102, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem103.Control = Me.Image21
        resources.ApplyResources(Me.LayoutControlItem103, "LayoutControlItem103")
        DirectCast(Me.LayoutControlItem103, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem103, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem103"
        DirectCast(Me.LayoutControlItem103, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem103, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem103, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem104.Control = Me.Clear21
        resources.ApplyResources(Me.LayoutControlItem104, "LayoutControlItem104")
        DirectCast(Me.LayoutControlItem104, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem104, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem104"
        DirectCast(Me.LayoutControlItem104, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(26, 26)
        DirectCast(Me.LayoutControlItem104, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem104, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem30.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem30, "EmptySpaceItem30")
        DirectCast(Me.EmptySpaceItem30, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(53, 84)
        DirectCast(Me.EmptySpaceItem30, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem30"
        DirectCast(Me.EmptySpaceItem30, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(29, 26)
        DirectCast(Me.EmptySpaceItem30, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg23, "lcg23")
        DirectCast(Me.lcg23, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg23, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem93, Me.LayoutControlItem94, Me.LayoutControlItem95, Me.EmptySpaceItem27})
        DirectCast(Me.lcg23, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(492, 230)
        DirectCast(Me.lcg23, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg23"
        DirectCast(Me.lcg23, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 6
        DirectCast(Me.lcg23, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg23, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg23, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem93.Control = Me.Preview23
        resources.ApplyResources(Me.LayoutControlItem93, "LayoutControlItem93")
        DirectCast(Me.LayoutControlItem93, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem93, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem93"
        DirectCast(Me.LayoutControlItem93, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem93, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem93, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem94.Control = Me.Image23
        resources.ApplyResources(Me.LayoutControlItem94, "LayoutControlItem94")
        DirectCast(Me.LayoutControlItem94, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem94, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem94"
        DirectCast(Me.LayoutControlItem94, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem94, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem94, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem95.Control = Me.Clear23
        resources.ApplyResources(Me.LayoutControlItem95, "LayoutControlItem95")
        DirectCast(Me.LayoutControlItem95, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem95, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem95"
        DirectCast(Me.LayoutControlItem95, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem95, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem95, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem27.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem27, "EmptySpaceItem27")
        DirectCast(Me.EmptySpaceItem27, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem27, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem27"
        DirectCast(Me.EmptySpaceItem27, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem27, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg22, "lcg22")
        DirectCast(Me.lcg22, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg22, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem90, Me.LayoutControlItem91, Me.LayoutControlItem92, Me.EmptySpaceItem26})
        DirectCast(Me.lcg22, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(410, 230)
        DirectCast(Me.lcg22, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg22"
        DirectCast(Me.lcg22, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 5
        DirectCast(Me.lcg22, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg22, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(82, 110)
        DirectCast(Me.lcg22, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem90.Control = Me.Preview22
        resources.ApplyResources(Me.LayoutControlItem90, "LayoutControlItem90")
        DirectCast(Me.LayoutControlItem90, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem90, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem90"
        DirectCast(Me.LayoutControlItem90, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem90, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem90, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem91.Control = Me.Image22
        resources.ApplyResources(Me.LayoutControlItem91, "LayoutControlItem91")
        DirectCast(Me.LayoutControlItem91, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem91, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem91"
        DirectCast(Me.LayoutControlItem91, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(82, 84)
        DirectCast(Me.LayoutControlItem91, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem91, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem92.Control = Me.Clear22
        resources.ApplyResources(Me.LayoutControlItem92, "LayoutControlItem92")
        DirectCast(Me.LayoutControlItem92, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(27, 84)
        DirectCast(Me.LayoutControlItem92, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem92"
        DirectCast(Me.LayoutControlItem92, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(27, 26)
        DirectCast(Me.LayoutControlItem92, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem92, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem26.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem26, "EmptySpaceItem26")
        DirectCast(Me.EmptySpaceItem26, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(54, 84)
        DirectCast(Me.EmptySpaceItem26, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem26"
        DirectCast(Me.EmptySpaceItem26, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.EmptySpaceItem26, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        resources.ApplyResources(Me.lcg24, "lcg24")
        DirectCast(Me.lcg24, DevExpress.XtraLayout.LayoutGroup).GroupBordersVisible = False
        DirectCast(Me.lcg24, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem96, Me.LayoutControlItem97, Me.LayoutControlItem98, Me.EmptySpaceItem28})
        DirectCast(Me.lcg24, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(574, 230)
        DirectCast(Me.lcg24, DevExpress.XtraLayout.BaseLayoutItem).Name = "lcg24"
        DirectCast(Me.lcg24, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.ColumnIndex = 7
        DirectCast(Me.lcg24, DevExpress.XtraLayout.BaseLayoutItem).OptionsTableLayoutItem.RowIndex = 2
        DirectCast(Me.lcg24, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(740, 110)
        DirectCast(Me.lcg24, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem96.Control = Me.Preview24
        resources.ApplyResources(Me.LayoutControlItem96, "LayoutControlItem96")
        DirectCast(Me.LayoutControlItem96, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 84)
        DirectCast(Me.LayoutControlItem96, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem96"
        DirectCast(Me.LayoutControlItem96, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.LayoutControlItem96, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem96, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem97.Control = Me.Image24
        resources.ApplyResources(Me.LayoutControlItem97, "LayoutControlItem97")
        DirectCast(Me.LayoutControlItem97, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem97, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem97"
        DirectCast(Me.LayoutControlItem97, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(740, 84)
        DirectCast(Me.LayoutControlItem97, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem97, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem98.Control = Me.Clear24
        resources.ApplyResources(Me.LayoutControlItem98, "LayoutControlItem98")
        DirectCast(Me.LayoutControlItem98, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(28, 84)
        DirectCast(Me.LayoutControlItem98, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem98"
        DirectCast(Me.LayoutControlItem98, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        DirectCast(Me.LayoutControlItem98, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem98, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem28.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem28, "EmptySpaceItem28")
        DirectCast(Me.EmptySpaceItem28, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(56, 84)
        DirectCast(Me.EmptySpaceItem28, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem28"
        DirectCast(Me.EmptySpaceItem28, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(684, 26)
        DirectCast(Me.EmptySpaceItem28, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlGroup5, DevExpress.XtraLayout.LayoutGroup).ExpandButtonVisible = True
        DirectCast(Me.LayoutControlGroup5, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem37, Me.LayoutControlItem38, Me.EmptySpaceItem11, Me.LayoutControlItem47, Me.LayoutControlItem101, Me.LayoutControlItem100, Me.LayoutControlItem99, Me.LayoutControlItem49, Me.LayoutControlItem105})
        DirectCast(Me.LayoutControlGroup5, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 822)
        DirectCast(Me.LayoutControlGroup5, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlGroup5"
        DirectCast(Me.LayoutControlGroup5, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(1332, 143)
        resources.ApplyResources(Me.LayoutControlGroup5, "LayoutControlGroup5")
        Me.LayoutControlItem37.Control = Me.Sku
        DirectCast(Me.LayoutControlItem37, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem37, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem37"
        DirectCast(Me.LayoutControlItem37, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem37, "LayoutControlItem37")
        DirectCast(Me.LayoutControlItem37, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem38.Control = Me.Url
        DirectCast(Me.LayoutControlItem38, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 24)
        DirectCast(Me.LayoutControlItem38, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem38"
        DirectCast(Me.LayoutControlItem38, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem38, "LayoutControlItem38")
        DirectCast(Me.LayoutControlItem38, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.EmptySpaceItem11.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem11, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(657, 95)
        DirectCast(Me.EmptySpaceItem11, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem11"
        DirectCast(Me.EmptySpaceItem11, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 10)
        DirectCast(Me.EmptySpaceItem11, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem47.Control = Me.Extra
        DirectCast(Me.LayoutControlItem47, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 48)
        DirectCast(Me.LayoutControlItem47, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem47"
        DirectCast(Me.LayoutControlItem47, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem47, "LayoutControlItem47")
        DirectCast(Me.LayoutControlItem47, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem101.Control = Me.CPC
        DirectCast(Me.LayoutControlItem101, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(657, 0)
        DirectCast(Me.LayoutControlItem101, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem101"
        DirectCast(Me.LayoutControlItem101, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem101, "LayoutControlItem101")
        DirectCast(Me.LayoutControlItem101, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem100.Control = Me.DailyBudget
        DirectCast(Me.LayoutControlItem100, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(657, 24)
        DirectCast(Me.LayoutControlItem100, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem100"
        DirectCast(Me.LayoutControlItem100, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem100, "LayoutControlItem100")
        DirectCast(Me.LayoutControlItem100, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem99.Control = Me.TotalBudget
        DirectCast(Me.LayoutControlItem99, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(657, 48)
        DirectCast(Me.LayoutControlItem99, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem99"
        DirectCast(Me.LayoutControlItem99, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 24)
        resources.ApplyResources(Me.LayoutControlItem99, "LayoutControlItem99")
        DirectCast(Me.LayoutControlItem99, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem49.Control = Me.Group
        DirectCast(Me.LayoutControlItem49, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 72)
        DirectCast(Me.LayoutControlItem49, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem49"
        DirectCast(Me.LayoutControlItem49, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 33)
        resources.ApplyResources(Me.LayoutControlItem49, "LayoutControlItem49")
        DirectCast(Me.LayoutControlItem49, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem105.Control = Me.chkPlacePaidAds
        DirectCast(Me.LayoutControlItem105, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(657, 72)
        DirectCast(Me.LayoutControlItem105, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem105"
        DirectCast(Me.LayoutControlItem105, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(657, 23)
        DirectCast(Me.LayoutControlItem105, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem105, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        DirectCast(Me.LayoutControlGroup6, DevExpress.XtraLayout.LayoutGroup).ExpandButtonVisible = True
        DirectCast(Me.LayoutControlGroup6, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem39, Me.LayoutControlItem40, Me.LayoutControlItem42, Me.LayoutControlItem41, Me.EmptySpaceItem12})
        DirectCast(Me.LayoutControlGroup6, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 965)
        DirectCast(Me.LayoutControlGroup6, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlGroup6"
        DirectCast(Me.LayoutControlGroup6, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(1332, 168)
        resources.ApplyResources(Me.LayoutControlGroup6, "LayoutControlGroup6")
        Me.LayoutControlItem39.Control = Me.GridFeatures
        DirectCast(Me.LayoutControlItem39, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 26)
        DirectCast(Me.LayoutControlItem39, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem39"
        DirectCast(Me.LayoutControlItem39, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(1314, 104)
        resources.ApplyResources(Me.LayoutControlItem39, "LayoutControlItem39")
        DirectCast(Me.LayoutControlItem39, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem39, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem40.Control = Me.FeaturePlugin
        DirectCast(Me.LayoutControlItem40, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem40, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem40"
        DirectCast(Me.LayoutControlItem40, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(328, 26)
        resources.ApplyResources(Me.LayoutControlItem40, "LayoutControlItem40")
        DirectCast(Me.LayoutControlItem40, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem40, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem42.Control = Me.AddFeature
        DirectCast(Me.LayoutControlItem42, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(328, 0)
        DirectCast(Me.LayoutControlItem42, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem42"
        DirectCast(Me.LayoutControlItem42, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        resources.ApplyResources(Me.LayoutControlItem42, "LayoutControlItem42")
        DirectCast(Me.LayoutControlItem42, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem42, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem41.Control = Me.DeleteFeature
        DirectCast(Me.LayoutControlItem41.ImageOptions, DevExpress.Utils.ImageCollectionImageOptions).Image = CType(resources.GetObject("LayoutControlItem41.ImageOptions.Image"), System.Drawing.Image)
        DirectCast(Me.LayoutControlItem41, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(356, 0)
        DirectCast(Me.LayoutControlItem41, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem41"
        DirectCast(Me.LayoutControlItem41, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(28, 26)
        resources.ApplyResources(Me.LayoutControlItem41, "LayoutControlItem41")
        DirectCast(Me.LayoutControlItem41, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem41, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.EmptySpaceItem12.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem12, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(384, 0)
        DirectCast(Me.EmptySpaceItem12, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem12"
        DirectCast(Me.EmptySpaceItem12, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(930, 26)
        DirectCast(Me.EmptySpaceItem12, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.LayoutGroup).ExpandButtonVisible = True
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.LayoutGroup).Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem43, Me.LayoutControlItem44, Me.EmptySpaceItem13, Me.LayoutControlItem45})
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 1133)
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlGroup7"
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(1332, 110)
        resources.ApplyResources(Me.LayoutControlGroup7, "LayoutControlGroup7")
        DirectCast(Me.LayoutControlGroup7, DevExpress.XtraLayout.BaseLayoutItem).Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.LayoutControlItem43.Control = Me.TextEditPurchase
        DirectCast(Me.LayoutControlItem43, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 24)
        DirectCast(Me.LayoutControlItem43, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem43"
        DirectCast(Me.LayoutControlItem43, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(702, 24)
        resources.ApplyResources(Me.LayoutControlItem43, "LayoutControlItem43")
        DirectCast(Me.LayoutControlItem43, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem44.Control = Me.SpinEditStock
        DirectCast(Me.LayoutControlItem44, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 48)
        DirectCast(Me.LayoutControlItem44, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem44"
        DirectCast(Me.LayoutControlItem44, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(702, 24)
        resources.ApplyResources(Me.LayoutControlItem44, "LayoutControlItem44")
        DirectCast(Me.LayoutControlItem44, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.EmptySpaceItem13.AllowHotTrack = False
        DirectCast(Me.EmptySpaceItem13, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(702, 0)
        DirectCast(Me.EmptySpaceItem13, DevExpress.XtraLayout.BaseLayoutItem).Name = "EmptySpaceItem13"
        DirectCast(Me.EmptySpaceItem13, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(612, 72)
        DirectCast(Me.EmptySpaceItem13, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem45.Control = Me.TextEditSupplierUrl
        DirectCast(Me.LayoutControlItem45, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.LayoutControlItem45, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem45"
        DirectCast(Me.LayoutControlItem45, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(702, 24)
        resources.ApplyResources(Me.LayoutControlItem45, "LayoutControlItem45")
        DirectCast(Me.LayoutControlItem45, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(71, 13)
        Me.layMultiEdit.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem51, Me.LayoutControlItem52, Me.lblAllAds, Me.LayoutControlItem53})
        DirectCast(Me.layMultiEdit, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 380)
        DirectCast(Me.layMultiEdit, DevExpress.XtraLayout.BaseLayoutItem).Name = "layMultiEdit"
        DirectCast(Me.layMultiEdit, DevExpress.XtraLayout.LayoutGroup).Size = New System.Drawing.Size(1332, 64)
        resources.ApplyResources(Me.layMultiEdit, "layMultiEdit")
        Me.LayoutControlItem51.Control = Me.bntPrevious
        DirectCast(Me.LayoutControlItem51, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(656, 0)
        DirectCast(Me.LayoutControlItem51, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem51"
        DirectCast(Me.LayoutControlItem51, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(329, 26)
        DirectCast(Me.LayoutControlItem51, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem51, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        Me.LayoutControlItem52.Control = Me.btnNext
        DirectCast(Me.LayoutControlItem52, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(985, 0)
        DirectCast(Me.LayoutControlItem52, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem52"
        DirectCast(Me.LayoutControlItem52, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(329, 26)
        DirectCast(Me.LayoutControlItem52, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem52, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.EmptySpaceItem).AllowHotTrack = False
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(0, 0)
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.BaseLayoutItem).Name = "lblAllAds"
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(328, 26)
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.LayoutControlItem).TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        DirectCast(Me.lblAllAds, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(64, 13)
        Me.LayoutControlItem53.Control = Me.btnAll
        DirectCast(Me.LayoutControlItem53, DevExpress.XtraLayout.BaseLayoutItem).Location = New System.Drawing.Point(328, 0)
        DirectCast(Me.LayoutControlItem53, DevExpress.XtraLayout.BaseLayoutItem).Name = "LayoutControlItem53"
        DirectCast(Me.LayoutControlItem53, DevExpress.XtraLayout.BaseLayoutItem).Size = New System.Drawing.Size(328, 26)
        resources.ApplyResources(Me.LayoutControlItem53, "LayoutControlItem53")
        DirectCast(Me.LayoutControlItem53, DevExpress.XtraLayout.BaseLayoutItem).TextSize = New System.Drawing.Size(0, 0)
        DirectCast(Me.LayoutControlItem53, DevExpress.XtraLayout.BaseLayoutItem).TextVisible = False
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "NewTemplate"
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.Group.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Extra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditPurchase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditStock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSupplierUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFeaturesNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFeatureValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FeaturePlugin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sku.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Url.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Delivery.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Condition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Paypal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Title.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image20.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
