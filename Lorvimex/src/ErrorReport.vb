' Shows a crash report dialog holding the error text and a pre-filled email address. On
' construction it logs the error as fatal and starts a background log upload. Either button closes
' the dialog and stores the email. The caller then reads ErrorText and HasUserComment.
Imports Engine
Imports Engine.Database

Public Class ErrorReport

    Private _errorText As String
    Private _log As NLog.Logger = NLog.LogManager.GetCurrentClassLogger

    Sub New(ByVal text As String)


        InitializeComponent()

        TextBox1.Text = text
        TextBox2.Focus()
        ' Failures while loading the email, logging or starting the upload are swallowed, so the
        ' report dialog still opens.
        Try
            TextEdit1.Text = DatabaseController.GetSetting("useremail", "", False)
            _log.Fatal(text)
            ' The upload is not awaited, so the dialog shows without waiting for it.
            Task.Run(Sub()
                         Database.Common.UploadLogFile("Crash")
                     End Sub)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Both buttons save the email, so it persists whether or not the user agrees to send.
        DialogResult = DialogResult.Yes
        Try
            DatabaseController.SaveSetting("useremail", TextEdit1.Text, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        DialogResult = DialogResult.No
        Try
            DatabaseController.SaveSetting("useremail", TextEdit1.Text, False)
        Catch ex As Exception
        End Try
        End Sub

    Public ReadOnly Property HasUserComment As Boolean
        Get
            ' The trimmed comment must be at least 11 characters; exactly 10 returns False.
            Return TextBox2.Text.Trim.Length > 10
        End Get
    End Property
    Public ReadOnly Property ErrorText As String
        Get
            ' The user's comment comes first, then a dashed separator, then the original error
            ' text.
            Return TextBox2.Text & Environment.NewLine & "-------------------------------------------------------------" & Environment.NewLine & TextBox1.Text
        End Get
    End Property

    Public ReadOnly Property ErrorTitle As String
        Get
            Return "Lorvimex"
        End Get
    End Property

    Private Sub ErrorReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
