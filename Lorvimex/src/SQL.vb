' Runs a text console behind the Execute button: fixed keywords in the text box act on the
' database controller or main form and return, while any other text is passed to
' DatabaseController.Execute as SQL, with success or the error message shown in a message box.
Imports System.Text.RegularExpressions
Imports Engine.Database

Public Class SQL

    Private Sub SQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdExecute_Click(sender As Object, e As EventArgs) Handles cmdExecute.Click

        ' Keywords are checked in order and the first match wins; all are case-sensitive except
        ' erasedatabase and notakenmessage, which compare lowercased text.
        If txtSQL.Text.Equals("opensesame") Then
            DatabaseController.UnlockDatabase(DatabaseController.GetDefaultDbs)
            Return

        ElseIf txtSQL.Text.Equals("closesesame") Then
            DatabaseController.LockDatabase(DatabaseController.GetDefaultDbs)
            Return

        ElseIf txtSQL.Text.ToLower.Equals("erasedatabase") Then
            DatabaseController.EraseDatabase()
            Mainform.RestartLorvimex()

        ElseIf txtSQL.Text.Equals("resetid") Then
            DatabaseController.GetGlobalSetting("databaseid", "")
            Return

        ElseIf txtSQL.Text.StartsWith("debug=") Then
            ' Only the lowercase substring "=true" enables debug mode, so "debug=TRUE" turns it
            ' off.
            Mainform.DebugMode = txtSQL.Text.Contains("=true")
            Return

        ElseIf txtSQL.Text.StartsWith("browsers=") Then
            Try
                ' Takes the first run of digits, e.g. "browsers=4" saves "4"; no digits or an
                ' overflowing number throws, and the error is ignored.
                Dim browsers = Integer.Parse(Regex.Match(txtSQL.Text, "[0-9]+").ToString)
                DatabaseController.SaveGlobalSetting("browsers", CStr(browsers))
            Catch ex As Exception

            End Try
            Return

        ElseIf txtSQL.Text.StartsWith("marktplaatsid=") Then
            Dim marktplaatsId As Integer
            If Integer.TryParse(Regex.Match(txtSQL.Text, "[0-9]+").ToString, marktplaatsId) Then
                Core.MarktplaatsImporter.Id = marktplaatsId
            End If
            Return

        ElseIf txtSQL.Text.ToLower.Contains("notakenmessage") Then
            DatabaseController.NoTakenMessage = True
            Return

        End If

        Try
            DatabaseController.Execute(txtSQL.Text)
            MsgBox("Success")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    
End Class
