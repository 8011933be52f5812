<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaitForm
    Inherits DevExpress.XtraWaitForm.WaitForm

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
        Me.labelCaption = New DevExpress.XtraEditors.LabelControl()
        Me.SuspendLayout()
        '
        'labelCaption
        '
        Me.labelCaption.Location = New System.Drawing.Point(12, 12)
        Me.labelCaption.Name = "labelCaption"
        Me.labelCaption.Size = New System.Drawing.Size(220, 13)
        Me.labelCaption.TabIndex = 0
        Me.labelCaption.Text = "Even geduld a.u.b."
        '
        'WaitForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 40)
        Me.Controls.Add(Me.labelCaption)
        Me.Name = "WaitForm"
        Me.Text = "Even geduld a.u.b."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelCaption As DevExpress.XtraEditors.LabelControl
End Class
