''' <summary>
''' The splash shown while the program works (Mainform.ShowSplash); SetSplashText sends ShowText with the text to show.
''' </summary>
Public Class SplashScreen

    Public Enum SplashScreenCommand
        ShowText
    End Enum

    Public Overrides Sub ProcessCommand(cmd As [Enum], arg As Object)
        MyBase.ProcessCommand(cmd, arg)
        If cmd.Equals(SplashScreenCommand.ShowText) Then
            labelStatus.Text = CStr(arg)
        End If
    End Sub
End Class
