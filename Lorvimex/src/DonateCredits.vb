' Shows a dialog for entering a key and a credit amount, pre-filled from the last values stored in
' settings. Callers read Key and Amount after the dialog closes with OK or Cancel.
Imports Engine.Database

Public Class DonateCredits
    Public ReadOnly Property Key As String
        Get
            Return txtKey.Text
        End Get
    End Property
    Public ReadOnly Property Amount As Integer
        Get
            ' Val reads only the leading numeric part, so "12abc" gives 12 and an empty box gives
            ' 0.
            Return CInt(Val(txtCredits.Text))
        End Get
    End Property
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Runs on every close, OK or Cancel, so the typed values are always remembered for the next
    ''' opening.
    ''' </summary>
    Private Sub DonateCredits_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        DatabaseController.SaveSetting("lastcreditkey", txtKey.Text, False)
        DatabaseController.SaveSetting("lastcreditamount", txtCredits.Text, False)
    End Sub

    Private Sub DonateCredits_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtKey.Text = DatabaseController.GetSetting("lastcreditkey", "", False)
        txtCredits.Text = DatabaseController.GetSetting("lastcreditamount", "", False)
    End Sub
End Class
