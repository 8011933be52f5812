''' <summary>
''' Asks to confirm placing a group whose ads cost money: PayText is the total, Items the lines per ad.
''' OK places the group.
''' </summary>
Public Class PaidAdsForm
    Public Property PayText As String
    Public Property Items As List(Of String)

    Private Sub PaidAdsForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        lblPayText.Text = PayText
        memoItems.Text = String.Join(Environment.NewLine, If(Items, New List(Of String)))
    End Sub
End Class
