' Handles the main form's settings and tools actions: donating credits through the license server,
' editing each plugin's options in the plugin settings grid, choosing a database, opening dialogs
' and dev tools, saving the footer, and reading network time from NIST. Per-plugin options are
' loaded when the focused grid row changes, and each control's change or click handler writes its
' value straight back for the selected plugin. ToggleUI hides or disables most of the interface
' until ChooseDatabase succeeds. Every handler reads the selected plugin name at the moment it
' runs, so edits always go to the row that currently has focus.
Imports CefSharp
Imports CefSharp.WinForms
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.Helpers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports Engine
Imports Engine.Database
Imports Newtonsoft.Json
Imports PluginFrameWork
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports System.Web

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub iDonateCredits_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iDonateCredits.ItemClick
        ' No transfer is attempted until a server public key is known.
        If String.IsNullOrEmpty(RSAMessage.PublicKey) Then Return
        If DonateCredits.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim Transfer = New With {
                           .FromKey = DatabaseController.GetSetting("key", "", True),
                           .ToKey = DonateCredits.Key,
                           .Amount = DonateCredits.Amount
                       }

            ' The transfer is serialized to JSON, encrypted with the server's public key and
            ' URL-encoded, so it travels as one query-string value.
            Dim Message = RSAMessage.Encrypt(JsonConvert.SerializeObject(Transfer), RSAMessage.PublicKey)
            Dim Reply = JsonConvert.DeserializeObject(Of ServerMessage)(WebHelper.GetWebResponse("http://license.example/license/index.php?donate=true&message=" & HttpUtility.UrlEncode(Message)))
            ' The reply is accepted only if its signature covers Result's text followed by
            ' Message, e.g. Result True and Message "ok" are verified as "Trueok". An empty or
            ' unparsable response deserializes to Nothing and takes this branch too.
            If Reply Is Nothing OrElse Not RSAMessage.Verify(Reply.Result.ToString & Reply.Message, Reply.Signature, RSAMessage.PublicKey) Then
                MsgBox("Server didn't respond with a proper message")
            Else
                If Not Reply.Result Then
                    MsgBox(Reply.Message)
                Else
                    ' Local credits are reduced only after a verified success, e.g. stored "10"
                    ' and an amount of 3 leave 7. A failed or unverified reply leaves the balance
                    ' unchanged.
                    DatabaseController.SaveSetting("credits", CDbl(DatabaseController.GetSetting("credits", "0", True)) - Transfer.Amount)
                End If
            End If
        End If
    End Sub

    Private Sub gridPluginsSettingsView_FocusedRowChanged(ByVal sender As System.Object, ByVal e As FocusedRowChangedEventArgs) Handles gridPluginsSettingsView.FocusedRowChanged
        ' Creates an instance of the selected plugin only to read its attribute, which supplies
        ' both the capability flags that enable controls and the defaults used when no setting is
        ' stored.
        Dim PluginDefaults As PluginAttribute = Plugins.CreateInstance(gridPluginsSettingsView.SelectedRow(Of String)()).GetAttribute
        GroupControl5.Enabled = PluginDefaults.HasDelete
        txtTimeslotDays.Enabled = PluginDefaults.HasTimeSlot
        chkPayOneClick.Enabled = PluginDefaults.HasPayWithOneClick
        chkManualLogin.Enabled = PluginDefaults.HasManualLogin
        ' Assigning these values raises the change handlers below, which write the same values
        ' back for the selected plugin.
        txtTimeslotDays.Text = DatabaseController.GetPluginSetting("timeslotdays", PluginDefaults.Name, PluginDefaults.DefaultDelayInDays)
        txtRetries.Text = DatabaseController.GetPluginSetting("retries", PluginDefaults.Name, 1)
        ' Boolean.Parse throws unless the stored text is "True" or "False" (case-insensitive), so
        ' stored flags must keep that form.
        chkManualPlace.EditValue = Boolean.Parse(DatabaseController.GetPluginSetting("manualplace", PluginDefaults.Name, False))
        chkManualLogin.EditValue = Boolean.Parse(DatabaseController.GetPluginSetting("manuallogin", PluginDefaults.Name, False))
        chkPayOneClick.EditValue = Boolean.Parse(DatabaseController.GetPluginSetting("paywithoneclick", PluginDefaults.Name, False))
        chkAutoDeletePlugin.EditValue = Boolean.Parse(DatabaseController.GetPluginSetting("autodelete", PluginDefaults.Name, PluginDefaults.HasDelete))
        chkTimeslotIgnoreOnDefault.EditValue = Boolean.Parse(DatabaseController.GetPluginSetting("autodelete_onlyonsmalltimeslot", PluginDefaults.Name, False))
        ' A stored value of 2 selects radio value 2 and any other number selects 1, e.g. "1" or
        ' "3" both show 1. Non-numeric text makes CDbl throw.
        If CDbl(DatabaseController.GetPluginSetting("autodeleteunknown", PluginDefaults.Name, 2)) = 2.0 Then
            rgAutoDeletePlugin.EditValue = 2
        Else
            rgAutoDeletePlugin.EditValue = 1
        End If
        ' Runs last, so the radio group matches the checkbox value just loaded.
        rgAutoDeletePlugin.Enabled = chkAutoDeletePlugin.EditValue
    End Sub

    Private Sub txtTimeslotDays_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTimeslotDays.TextChanged
        Dim Parsed As Integer
        ' Non-numeric text writes nothing, so the last valid value stays stored.
        If Integer.TryParse(txtTimeslotDays.Text, Parsed) Then
            Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
            Dim Value As Integer = Parsed
            ' Values above 1000 are stored as 31 and negatives as 0, e.g. 1500 saves "31", -3
            ' saves "0", 45 saves "45". The text box keeps showing what was typed.
            If Value > 1000 Then Value = 31
            If Value < 0 Then
                Value = 0
            End If

            DatabaseController.SavePluginSetting("timeslotdays", Selected, Value.ToString)
        End If
    End Sub

    Private Sub txtRetries_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRetries.TextChanged
        Dim Parsed As Integer
        If Integer.TryParse(txtRetries.Text, Parsed) Then
            Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
            Dim Value As Integer = Parsed
            ' Clamped to 0..5 before saving, e.g. typing 9 stores "5", while the box still shows
            ' 9.
            If Value > 5 Then Value = 5
            If Value < 0 Then
                Value = 0
            End If
            DatabaseController.SavePluginSetting("retries", Selected, Value.ToString)
        End If
    End Sub

    Private Sub txtRetries_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtRetries.LostFocus
        Dim OldNumber As Integer
        If Integer.TryParse(txtRetries.Text, OldNumber) Then
            Dim NewNumber As Integer = 0
            If Integer.TryParse(txtRetries.Text, NewNumber) Then
                If OldNumber < txtRetries.Text Then
                    txtRetries.Text = (OldNumber - 1).ToString
                End If
            End If
        End If
    End Sub

    Private Sub chkManualPlace_Click(sender As System.Object, e As System.EventArgs) Handles chkManualPlace.Click
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        ' Stores the negation of Checked as read while Click runs.
        DatabaseController.SavePluginSetting("manualplace", Selected, (Not chkManualPlace.Checked).ToString)
    End Sub

    Private Sub chkManualLogin_Click(sender As System.Object, e As System.EventArgs) Handles chkManualLogin.Click
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        DatabaseController.SavePluginSetting("manuallogin", Selected, (Not chkManualLogin.Checked).ToString)
    End Sub

    Private Sub chkPayOneClick_Click(sender As System.Object, e As System.EventArgs) Handles chkPayOneClick.Click
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        DatabaseController.SavePluginSetting("paywithoneclick", Selected, (Not chkPayOneClick.Checked).ToString)
    End Sub

    Private Sub chkTimeslotIgnoreOnDefault_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTimeslotIgnoreOnDefault.CheckedChanged
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        ' Unlike the plugin-setting handlers, these three save through the general settings store
        ' under a key built from the plugin name and a fixed suffix.
        DatabaseController.SaveSetting($"{Selected}_setting_autodelete_onlyonsmalltimeslot", chkTimeslotIgnoreOnDefault.EditValue)
    End Sub

    Private Sub chkAutoDeletePlugin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAutoDeletePlugin.CheckedChanged
        ' Keeps the radio group usable only while auto delete is on, matching the load logic.
        rgAutoDeletePlugin.Enabled = chkAutoDeletePlugin.EditValue
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        DatabaseController.SaveSetting($"{Selected}_setting_autodelete", chkAutoDeletePlugin.EditValue)
    End Sub

    Private Sub rgAutoDeletePlugin_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles rgAutoDeletePlugin.EditValueChanged
        Dim Selected As String = gridPluginsSettingsView.SelectedRow(Of String)()
        DatabaseController.SaveSetting($"{Selected}_setting_autodeleteunknown", rgAutoDeletePlugin.EditValue)
    End Sub

    Private Sub btnChooseDatabase_Click(sender As System.Object, e As System.EventArgs) Handles btnChooseDatabase.Click
        ChooseDatabase()
    End Sub

    ''' <summary>
    ''' With state False, the ribbon pages are hidden, navigation and the listed groups are
    ''' disabled, and the backstage view is opened, so the user is left with database selection.
    ''' </summary>
    Public Sub ToggleUI(state As Boolean)
        homeRibbonPage.Visible = state
        tasksRibbonPage.Visible = state
        helpRibbonPage.Visible = state
        navBarControl.Enabled = state
        BackstageViewTabItem3.Enabled = state
        BackstageViewTabItem4.Enabled = state
        BackstageViewTabItem2.Enabled = state
        GroupControl1.Enabled = state
        GroupControl3.Enabled = state
        GroupControl4.Enabled = state
        If Not state Then
            ribbonControl.ShowApplicationButtonContentControl()
        End If
    End Sub

    Private Sub ChooseDatabase()
        Try
            ' The UI is refreshed and re-enabled only after a database is picked; an exception is
            ' shown as a message and leaves the UI as it was.
            If (SelectDatabase.ShowDialog() = DialogResult.OK) Then
                RefreshUiAfterDatabaseOpen()
                ToggleUI(True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub iListTasks_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iListTasks.ItemClick
        ScheduledTasks.ShowDialog(Me)
    End Sub

    Private Sub btDebugger_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btDebugger.ItemClick
        ' Opens the browser developer tools for Browser2.
        Browser2.ShowDevTools()
    End Sub

    Private Sub Mainform_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    ''' <summary>
    ''' Queries NIST daytime servers on TCP port 13, making up to five attempts with a randomly
    ''' chosen server each time. Any exception or malformed reply just moves on to the next attempt.
    ''' If all attempts fail, it returns DateTime.Today, which is local midnight and not the current
    ''' time.
    ''' </summary>
    Public Function GetNISTDate(convertToLocalTime As Boolean) As DateTime
        Dim random As New Random(DateTime.Now.Millisecond)
        Dim Today As DateTime = DateTime.Today
        Dim answer As String = String.Empty

        Dim nistServers As String() = {"time-nw.nist.gov", "time.nist.gov", "time-a.nist.gov", "time-b.nist.gov"}
        Dim i As Integer = 0
        While i < 5
            Try
                Dim server As Integer = random.Next(0, nistServers.Length)
                Dim nistServer As String = nistServers(server)

                Using client As New TcpClient(nistServer, 13)
                    Using reader As New StreamReader(client.GetStream())
                        answer = reader.ReadToEnd()
                        reader.Close()
                    End Using
                End Using

                ' Fields are read at fixed offsets: day number at 1..5, two-digit year, month,
                ' day, hour, minute and second separated by single characters. The reply is only
                ' trusted when "UTC(NIST)" appears at offset 38.
                If answer.Length > 47 AndAlso answer.Substring(38, 9).Equals("UTC(NIST)") Then
                    Dim julianDay As Integer = Integer.Parse(answer.Substring(1, 5))
                    Dim year As Integer = Integer.Parse(answer.Substring(7, 2))
                    Dim month As Integer = Integer.Parse(answer.Substring(10, 2))
                    Dim day As Integer = Integer.Parse(answer.Substring(13, 2))
                    Dim hour As Integer = Integer.Parse(answer.Substring(16, 2))
                    Dim minute As Integer = Integer.Parse(answer.Substring(19, 2))
                    Dim second As Integer = Integer.Parse(answer.Substring(22, 2))
                    ' The two-digit year is expanded by comparing the day number with the
                    ' threshold, e.g. day number 60000 and year 23 give 2023.
                    If julianDay > 51544 Then
                        year += 2000
                    Else
                        year += 1999
                    End If
                    Today = New DateTime(year, month, day, hour, minute, second)
                    If convertToLocalTime Then
                        ' The new DateTime has Unspecified kind, which ToLocalTime treats as UTC,
                        ' so the server's UTC time is shifted to local time.
                        Today = Today.ToLocalTime
                    End If
                    Exit While
                End If
            Catch ex As Exception
            End Try
            ' Its only effect is adding one to i, which limits the loop to five attempts.
            Math.Max(Threading.Interlocked.Increment(i), i - 1)
        End While

        Return Today
    End Function

    Private Sub navBarControl_Click_1(sender As Object, e As EventArgs) Handles navBarControl.Click

    End Sub

    Private Sub ribbonControl_Click(sender As Object, e As EventArgs) Handles ribbonControl.Click

    End Sub

    Private Sub richFooter_LostFocus(sender As Object, e As EventArgs) Handles richFooter.LostFocus
        ' Saves the footer as HTML whenever the editor loses focus.
        DatabaseController.SaveSetting("footer", richFooter.HtmlText)
    End Sub
End Class
