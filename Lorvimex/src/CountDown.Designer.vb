<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountDown
    Inherits System.Windows.Forms.UserControl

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
        Me.labelTime = New DevExpress.XtraEditors.LabelControl()
        Me.SuspendLayout()
        '
        'labelTime
        '
        Me.labelTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelTime.Name = "labelTime"
        Me.labelTime.TabIndex = 0
        '
        'CountDown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labelTime)
        Me.Name = "CountDown"
        Me.Size = New System.Drawing.Size(150, 20)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelTime As DevExpress.XtraEditors.LabelControl
End Class
