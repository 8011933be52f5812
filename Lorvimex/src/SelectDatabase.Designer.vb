<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDatabase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDatabase))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.btnBrowseConnectionstring = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.btnAddConnection = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnFreeKey = New System.Windows.Forms.Button()
        Me.btnHide = New DevExpress.XtraEditors.SimpleButton()
        Me.btnShow = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditSelectedDb = New DevExpress.XtraEditors.TextEdit()
        Me.btnChangeKey = New DevExpress.XtraEditors.SimpleButton()
        Me.btnChangeDb = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControlSelected = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControlMode = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControlShow = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControlBrowse = New DevExpress.XtraEditors.GroupControl()
        Me.txtConnectionString = New System.Windows.Forms.TextBox()
        Me.GroupControlFud = New DevExpress.XtraEditors.GroupControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.GroupControlKey = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControlCancel = New DevExpress.XtraEditors.GroupControl()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSelectedDb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlSelected.SuspendLayout()
        CType(Me.GroupControlMode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlMode.SuspendLayout()
        CType(Me.GroupControlShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlShow.SuspendLayout()
        CType(Me.GroupControlBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlBrowse.SuspendLayout()
        CType(Me.GroupControlFud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlFud.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.GroupControlKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlKey.SuspendLayout()
        CType(Me.GroupControlCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrowseConnectionstring
        '
        resources.ApplyResources(Me.btnBrowseConnectionstring, "btnBrowseConnectionstring")
        Me.btnBrowseConnectionstring.Name = "btnBrowseConnectionstring"
        Me.btnBrowseConnectionstring.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        resources.ApplyResources(Me.GridControl1, "GridControl1")
        GridLevelNode1.RelationName = "Level1"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'txtKey
        '
        resources.ApplyResources(Me.txtKey, "txtKey")
        Me.txtKey.Name = "txtKey"
        '
        'btnAddConnection
        '
        resources.ApplyResources(Me.btnAddConnection, "btnAddConnection")
        Me.btnAddConnection.Name = "btnAddConnection"
        Me.btnAddConnection.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnFreeKey
        '
        resources.ApplyResources(Me.btnFreeKey, "btnFreeKey")
        Me.btnFreeKey.Name = "btnFreeKey"
        Me.btnFreeKey.UseVisualStyleBackColor = True
        '
        'btnHide
        '
        resources.ApplyResources(Me.btnHide, "btnHide")
        Me.btnHide.Name = "btnHide"
        '
        'btnShow
        '
        resources.ApplyResources(Me.btnShow, "btnShow")
        Me.btnShow.Name = "btnShow"
        '
        'TextEditSelectedDb
        '
        resources.ApplyResources(Me.TextEditSelectedDb, "TextEditSelectedDb")
        Me.TextEditSelectedDb.Name = "TextEditSelectedDb"
        Me.TextEditSelectedDb.Properties.ReadOnly = True
        '
        'btnChangeKey
        '
        resources.ApplyResources(Me.btnChangeKey, "btnChangeKey")
        Me.btnChangeKey.Name = "btnChangeKey"
        '
        'btnChangeDb
        '
        resources.ApplyResources(Me.btnChangeDb, "btnChangeDb")
        Me.btnChangeDb.Name = "btnChangeDb"
        '
        'GroupControlSelected
        '
        Me.GroupControlSelected.Controls.Add(Me.TextEditSelectedDb)
        resources.ApplyResources(Me.GroupControlSelected, "GroupControlSelected")
        Me.GroupControlSelected.Name = "GroupControlSelected"
        '
        'GroupControlMode
        '
        Me.GroupControlMode.Controls.Add(Me.btnChangeDb)
        Me.GroupControlMode.Controls.Add(Me.btnChangeKey)
        resources.ApplyResources(Me.GroupControlMode, "GroupControlMode")
        Me.GroupControlMode.Name = "GroupControlMode"
        '
        'GroupControlShow
        '
        resources.ApplyResources(Me.GroupControlShow, "GroupControlShow")
        Me.GroupControlShow.Controls.Add(Me.GroupControlBrowse)
        Me.GroupControlShow.Controls.Add(Me.GroupControlFud)
        Me.GroupControlShow.Controls.Add(Me.PanelControl1)
        Me.GroupControlShow.Name = "GroupControlShow"
        '
        'GroupControlBrowse
        '
        Me.GroupControlBrowse.Controls.Add(Me.txtConnectionString)
        Me.GroupControlBrowse.Controls.Add(Me.Label1)
        Me.GroupControlBrowse.Controls.Add(Me.btnBrowseConnectionstring)
        resources.ApplyResources(Me.GroupControlBrowse, "GroupControlBrowse")
        Me.GroupControlBrowse.Name = "GroupControlBrowse"
        '
        'txtConnectionString
        '
        resources.ApplyResources(Me.txtConnectionString, "txtConnectionString")
        Me.txtConnectionString.Name = "txtConnectionString"
        '
        'GroupControlFud
        '
        Me.GroupControlFud.Controls.Add(Me.GridControl1)
        resources.ApplyResources(Me.GroupControlFud, "GroupControlFud")
        Me.GroupControlFud.Name = "GroupControlFud"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.btnShow)
        Me.PanelControl1.Controls.Add(Me.btnHide)
        resources.ApplyResources(Me.PanelControl1, "PanelControl1")
        Me.PanelControl1.Name = "PanelControl1"
        '
        'GroupControlKey
        '
        Me.GroupControlKey.Controls.Add(Me.txtKey)
        Me.GroupControlKey.Controls.Add(Me.btnAddConnection)
        Me.GroupControlKey.Controls.Add(Me.Button1)
        Me.GroupControlKey.Controls.Add(Me.btnFreeKey)
        resources.ApplyResources(Me.GroupControlKey, "GroupControlKey")
        Me.GroupControlKey.Name = "GroupControlKey"
        '
        'GroupControlCancel
        '
        Me.GroupControlCancel.Controls.Add(Me.Button2)
        resources.ApplyResources(Me.GroupControlCancel, "GroupControlCancel")
        Me.GroupControlCancel.Name = "GroupControlCancel"
        '
        'SelectDatabase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupControlCancel)
        Me.Controls.Add(Me.GroupControlKey)
        Me.Controls.Add(Me.GroupControlShow)
        Me.Controls.Add(Me.GroupControlMode)
        Me.Controls.Add(Me.GroupControlSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "SelectDatabase"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSelectedDb.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlSelected.ResumeLayout(False)
        CType(Me.GroupControlMode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlMode.ResumeLayout(False)
        CType(Me.GroupControlShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlShow.ResumeLayout(False)
        CType(Me.GroupControlBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlBrowse.ResumeLayout(False)
        Me.GroupControlBrowse.PerformLayout()
        CType(Me.GroupControlFud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlFud.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.GroupControlKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlKey.ResumeLayout(False)
        Me.GroupControlKey.PerformLayout()
        CType(Me.GroupControlCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlCancel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnBrowseConnectionstring As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnAddConnection As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnFreeKey As System.Windows.Forms.Button
    Friend WithEvents btnHide As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnShow As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditSelectedDb As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnChangeDb As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnChangeKey As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControlSelected As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlMode As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlShow As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlKey As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlCancel As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControlBrowse As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents GroupControlFud As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
End Class
