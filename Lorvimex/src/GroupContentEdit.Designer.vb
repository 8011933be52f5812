<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupContentEdit
    Inherits DevExpress.XtraEditors.XtraForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gridContents = New DevExpress.XtraGrid.GridControl()
        Me.gridViewContents = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCategory = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlace = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'gridContents
        '
        Me.gridContents.Location = New System.Drawing.Point(12, 12)
        Me.gridContents.MainView = Me.gridViewContents
        Me.gridContents.Name = "gridContents"
        Me.gridContents.Size = New System.Drawing.Size(360, 220)
        Me.gridContents.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewContents})
        '
        'gridViewContents
        '
        Me.gridViewContents.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTitle, Me.colCategory, Me.colAccount, Me.colPlace})
        Me.gridViewContents.GridControl = Me.gridContents
        Me.gridViewContents.Name = "gridViewContents"
        '
        'colTitle
        '
        Me.colTitle.Caption = "Advertentie"
        Me.colTitle.FieldName = "Template.Title"
        Me.colTitle.OptionsColumn.AllowEdit = False
        Me.colTitle.Visible = True
        '
        'colCategory
        '
        Me.colCategory.Caption = "Rubriek"
        Me.colCategory.FieldName = "Category.Name"
        Me.colCategory.OptionsColumn.AllowEdit = False
        Me.colCategory.Visible = True
        '
        'colAccount
        '
        Me.colAccount.Caption = "Account"
        Me.colAccount.FieldName = "Account.Name"
        Me.colAccount.OptionsColumn.AllowEdit = False
        Me.colAccount.Visible = True
        '
        'colPlace
        '
        Me.colPlace.Caption = "Plaatsen"
        Me.colPlace.FieldName = "Place"
        Me.colPlace.Visible = True
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(216, 240)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(297, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Text = "Annuleren"
        '
        'GroupContentEdit
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 275)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gridContents)
        Me.Name = "GroupContentEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Groepsinhoud bewerken"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridContents As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewContents As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTitle As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCategory As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAccount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPlace As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
End Class
