' Runs the main form's backup, database-maintenance, settings and profile controls. Every backup
' handler finds backups the same way: it calls FindBackups on the configured folder, keeps the
' group whose key equals the databaseid global setting, and matches list entries by their date
' text. UpdateBackupUi writes that date text, and ListboxToBackupFile and btnRestoreBackup_Click
' strip the suffixes again to compare it, so the format and the suffixes must stay the same in all
' three. Settings controls save their value to the database on every change. LoadProfile switches
' profiles by closing the database, changing the profile id, recreating the browser view through
' RecreateView and refreshing the UI.
Imports Lorvimex.RssLibrary
Imports DevExpress.XtraBars
Imports PluginFrameWork.Ad
Imports Engine.Chromium
Imports System.IO
Imports DevExpress.XtraRichEdit
Imports System.Windows.Automation
Imports System.Text
Imports Core.Spider.Template
Imports PluginFrameWork
Imports Engine
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraGrid.Views.Grid
Imports CefSharp
Imports PluginFrameWork.Ads
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Controls
Imports System.Data.SQLite
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Data.Common
Imports DevExpress.Spreadsheet.Formulas
Imports DevExpress.LookAndFeel
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports DevExpress.XtraEditors
Imports System.Net.Mail
Imports System.Windows.Automation.Provider
Imports DevExpress.XtraEditors.Popup.Serialization
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraVerticalGrid
Imports System.Xml.Serialization

Imports System.Web
Imports PluginFrameWork.Strings

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener

    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            ' A non-Nothing _cancelBackup is treated as a backup that is running, so the backup
            ' folder cannot be changed until it is done.
            If _cancelBackup IsNot Nothing Then
                MsgBox("Backup in progress")
                Exit Sub
            End If
            Dim currentpath = Core.AutoBackup.GetBackupPath
            FolderBrowserDialog1.SelectedPath = currentpath

            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The space needed is the existing backups plus one more copy of the database
                ' file, because AutoBackup may run into the new folder at the end of this handler.
                Dim databaseinfo = New FileInfo(Database.DatabaseController.DatabaseFile)
                Dim dbsize = databaseinfo.Length
                Dim freespace As Long

                ' If DriveInfo cannot be built for the chosen folder, DriveFreeBytes is asked
                ' instead with freespace as its second argument; freespace stays 0 unless that
                ' call sets it.
                Try
                    Dim info As DriveInfo
                    info = New DriveInfo(FolderBrowserDialog1.SelectedPath)
                    freespace = info.AvailableFreeSpace
                Catch ex As Exception
                    Dim driveinfo = Core.AutoBackup.DriveFreeBytes(FolderBrowserDialog1.SelectedPath, freespace)
                End Try

                Dim result = Core.AutoBackup.FindBackups(currentpath)
                Dim files As List(Of String) = Nothing

                If result IsNot Nothing Then
                    ' FindBackups groups backups by database id; only the group of the open
                    ' database is moved, and backups of other databases stay in the old folder.
                    Dim backups = result.Where(Function(x) x.Key.Equals(Guid.Parse(Database.DatabaseController.GetGlobalSetting("databaseid", "")))).FirstOrDefault
                    If backups IsNot Nothing Then
                        files = backups.ToList.Select(Function(x) x.Filename).ToList
                    End If
                End If


                If files IsNot Nothing Then

                    Dim filessize = files.Sum(Function(x) New FileInfo(x).Length) + dbsize
                    ' Free space is only checked when the drive roots differ, since a move on the
                    ' same drive takes no extra room. For example, with 300 MB of backups and a
                    ' 100 MB database, a target drive with 350 MB free fails with "Not enough
                    ' space available", and the outer Catch shows that message.
                    If Not Path.GetPathRoot(currentpath).Equals(Path.GetPathRoot(FolderBrowserDialog1.SelectedPath)) Then
                        If filessize > freespace Then
                            Throw New Exception("Not enough space available")
                        End If
                    End If

                    For Each backupFilename In files
                        ' Each file keeps its name in the new folder. If one move fails, the files
                        ' moved before it stay in the new folder and the path setting is not
                        ' saved.
                        File.Move(backupFilename, Path.Combine(FolderBrowserDialog1.SelectedPath, Path.GetFileName(backupFilename)))
                    Next
                End If

                currentpath = FolderBrowserDialog1.SelectedPath
                ' The path is saved only after the files are moved, so GetBackupPath returns the
                ' new folder from then on, including for the AutoBackup call below.
                Database.DatabaseController.SaveGlobalSetting("backuppath", currentpath)
                txtBackupPath.Text = currentpath
                ' The default "1" means auto backup counts as on when the setting was never saved.
                If Database.DatabaseController.GetGlobalSetting("autobackup", "1").Equals("1") Then
                    Core.AutoBackup.AutoBackup(False, Nothing)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Runs after success, cancel or error alike, so the list always shows what is in the
        ' folder that is now configured.
        UpdateBackupUi()

    End Sub

    ''' <summary>
    ''' Fills lstBackups with the backups of the open database, one entry per file, showing the
    ''' backup date as dd-MM-yyyy HH:mm:ss. An upgrade backup gets " (upgrade)" and a protected one
    ''' gets the ProtectedHint resource; Upgrade is checked first, so a backup that is both is shown
    ''' as an upgrade.
    ''' </summary>
    Public Sub UpdateBackupUi()
        Dim databaseid = Guid.Parse(Database.DatabaseController.GetGlobalSetting("databaseid", ""))
        Dim currentpath = Core.AutoBackup.GetBackupPath
        ' Clearing first keeps repeated calls from adding duplicates.
        lstBackups.Items.Clear()
        Dim result = Core.AutoBackup.FindBackups(currentpath)

        If result IsNot Nothing Then
            For Each backups In result.Where(Function(x) x.Key.Equals(databaseid))
                For Each x In backups.ToList()
                    If x.Upgrade Then
                        lstBackups.Items.Add(x.BackupDate.ToString("dd-MM-yyyy HH:mm:ss") & " (upgrade)")
                    ElseIf x.Protected Then
                        lstBackups.Items.Add(x.BackupDate.ToString("dd-MM-yyyy HH:mm:ss") & " " & My.Resources.ProtectedHint)
                    Else
                        lstBackups.Items.Add(x.BackupDate.ToString("dd-MM-yyyy HH:mm:ss"))
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub chkAutoBackup_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoBackup.CheckedChanged
        ' IIf returns an Object holding "1" or "0", the same text the Equals("1") checks elsewhere
        ' compare against.
        Database.DatabaseController.SaveGlobalSetting("autobackup", IIf(chkAutoBackup.Checked, "1", "0"))
        ' The count, frequency and path fields can only be edited while auto backup is on.
        txtBackupCount.Enabled = chkAutoBackup.Checked
        txtBackupFrequency.Enabled = chkAutoBackup.Checked
        txtBackupPath.Enabled = chkAutoBackup.Checked
    End Sub
    Private Sub txtBackupFrequency_TextChanged(sender As Object, e As EventArgs) Handles txtBackupFrequency.TextChanged
        ' The text is stored exactly as typed, on every keystroke, without conversion to a number.
        Database.DatabaseController.SaveGlobalSetting("backupfrequencyindays", txtBackupFrequency.Text)
    End Sub

    Private Sub txtBackupCount_TextChanged(sender As Object, e As EventArgs) Handles txtBackupCount.TextChanged
        Database.DatabaseController.SaveGlobalSetting("numberOfBackupsToKeep", txtBackupCount.Text)
    End Sub

    Private Sub btnRestoreBackup_Click(sender As Object, e As EventArgs) Handles btnRestoreBackup.Click
        If lstBackups.SelectedItem Is Nothing Then
            MsgBox("Geen backup geselecteerd")
            Exit Sub
        End If

        If MsgBox("Uw huidige database wordt overschreven met de backup." & vbNewLine &
               "Weet u zeker dat u verder wilt gaan?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            Dim currentpath = Core.AutoBackup.GetBackupPath()
            Dim databaseid = Guid.Parse(Database.DatabaseController.GetGlobalSetting("databaseid", ""))
            ' The licence key is read before the file is overwritten, because OpenDatabase needs
            ' it to open the restored copy.
            Dim licensekey As String = Database.DatabaseController.GetLicenseFromDatabase.Terms.Key.ToString


            Dim result = Core.AutoBackup.FindBackups(currentpath)

            If result IsNot Nothing Then
                For Each backups In result.Where(Function(x) x.Key.Equals(databaseid))
                    ' The list text loses its suffixes and is compared with each backup's
                    ' formatted date; First throws when no backup in the group has that date.
                    Dim selectedbackup As Core.AutoBackup.BackupFile = backups.ToList().Where(Function(x) x.BackupDate.ToString("dd-MM-yyyy HH:mm:ss").Equals(lstBackups.SelectedItem.ToString().Replace(" (upgrade)", "").Replace(" " & My.Resources.ProtectedHint, ""))).First()

                    ' These two global settings are read before the copy and saved again after the
                    ' restored database is opened, so a restore keeps the current retention count
                    ' and frequency instead of the backup's older values.
                    Dim numberofbackups = Database.DatabaseController.GetGlobalSetting("numberOfBackupsToKeep", "1")
                    Dim backupfrequency = Database.DatabaseController.GetGlobalSetting("backupfrequencyindays", "1")
                    ' Overwrite is True, so the live database file is replaced by the backup.
                    File.Copy(selectedbackup.Filename, Database.DatabaseController.DatabaseFile, True)
                    SelectDatabase.OpenDatabase(Database.DatabaseController.DatabaseFile, licensekey)
                    Database.DatabaseController.SaveGlobalSetting("numberOfBackupsToKeep", numberofbackups.ToString)
                    Database.DatabaseController.SaveGlobalSetting("backupfrequencyindays", backupfrequency.ToString)

                    RefreshUiAfterDatabaseOpen()

                Next
            End If

        End If
    End Sub

    Private Sub gridProfiles_Click(sender As Object, e As EventArgs) Handles gridProfiles.Click
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If backupInProgress = False Then
            backupInProgress = True

            ' AutoBackup(True, ...) reports percentage and done through the callback; Invoke moves
            ' BackupProgress onto the UI thread, because the callback can come from the task's
            ' thread.
            Core.AutoBackup.AutoBackup(True, Sub(percentage, done)
                                                 Invoke(New MethodInvoker(Sub() BackupProgress(percentage)))
                                             End Sub).ContinueWith(Sub()
                                                                       HideLockScreen()
                                                                   End Sub)

        End If
    End Sub

    Private Sub btnBackupSaveAs_Click(sender As Object, e As EventArgs) Handles btnBackupSaveAs.Click
        If lstBackups.SelectedItem IsNot Nothing Then
            Dim backupfile = ListboxToBackupFile()
            Dim save = New SaveFileDialog()
            save.Filter = "Database file|*.db"
            If save.ShowDialog = DialogResult.OK Then
                ' Overwrite is True because SaveFileDialog already asks before an existing file is
                ' chosen.
                File.Copy(backupfile.Filename, save.FileName, True)
            End If
        Else
            MsgBox("Selecteer eerst een backup in de kluis.")
        End If
    End Sub

    ''' <summary>
    ''' Turns the selected list entry back into its BackupFile. It strips the same suffixes
    ''' UpdateBackupUi added and matches the remaining text against each backup's formatted date in
    ''' the open database's group.
    ''' </summary>
    Function ListboxToBackupFile() As Core.AutoBackup.BackupFile
        Dim currentpath = Core.AutoBackup.GetBackupPath()
        Dim databaseid = Guid.Parse(Database.DatabaseController.GetGlobalSetting("databaseid", ""))

        Dim result = Core.AutoBackup.FindBackups(currentpath)
        ' SelectedItem is an Object, so these Replace calls are late-bound on the string stored in
        ' the list.
        Dim selecteditem = lstBackups.SelectedItem.replace(" (upgrade)", "").replace(" " & My.Resources.ProtectedHint, "")


        If result IsNot Nothing Then
            For Each backups In result.Where(Function(x) x.Key.Equals(databaseid))
                Dim selectedbackup = backups.First(Function(x) x.BackupDate.ToString("dd-MM-yyyy HH:mm:ss").Equals(selecteditem))
                If selectedbackup IsNot Nothing Then
                    Return selectedbackup
                End If
            Next
        End If
        ' Reached when FindBackups returns Nothing or no group has this database id; callers then
        ' get Nothing.
        Return Nothing
    End Function


    Private Sub AutoBackupTimer_Tick(sender As Object, e As EventArgs) Handles AutoBackupTimer.Tick
        ' The timer only tests conditions: the user must be idle, iStop must be disabled and auto
        ' backup must be on. Whether a backup is due is left to AutoBackup, the same call the
        ' folder change makes.
        If Engine.Idle.IsUserIdle() AndAlso Not iStop.Enabled AndAlso Database.DatabaseController.GetGlobalSetting("autobackup", "1").Equals("1") Then
            Core.AutoBackup.AutoBackup(False, Nothing)
        End If
    End Sub

    Private Sub gridViewProfiles_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles gridViewProfiles.CellValueChanged
        ' The edited cell's value is written to Name whichever column was edited, and the whole
        ' row is then saved.
        Dim currentProfile As Ads.Profile = DirectCast(gridViewProfiles.GetRow(e.RowHandle), Ads.Profile)
        currentProfile.Name = e.Value
        Database.DatabaseController.UpdateProfile(gridViewProfiles.GetRow(e.RowHandle))
    End Sub

    Private Sub btnLog_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLog.ItemClick
        frmLog.Show()
    End Sub

    Private Sub iImportFromLorvimexApp_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iImportFromLorvimexApp.ItemClick
        If FreeKey Then
            MsgBox("Import aleen mogelijk met een volledige licentie")
        Else
            ShowSplash(Nothing)
            ' GetAd runs synchronously between ShowSplash and CloseSplash, reporting value out of
            ' max, for example "Downloading ad 3 out of 12".
            Core.Lorvimex.GetAd(Sub(value As Integer, max As Integer)
                                  SetSplashText($"Downloading ad {value} out of {max}")
                              End Sub)
            CloseSplash()
            SetVisiblePage(Template1, False)
            Return
        End If

    End Sub

    Private Sub txtRaportEmail_LostFocus(sender As Object, e As EventArgs) Handles txtRaportEmail.LostFocus
        Try
            ' Empty text removes the setting. Otherwise the MailAddress constructor checks the
            ' format and throws on invalid input, and the Catch puts the last saved address back
            ' into the box.
            If String.IsNullOrEmpty(txtRaportEmail.Text) Then
                Database.DatabaseController.DeleteSetting("raportemail")
            Else
                Dim mail = New MailAddress(txtRaportEmail.Text)
                Database.DatabaseController.SaveSetting("raportemail", txtRaportEmail.Text, False)
            End If
        Catch ex As Exception
            txtRaportEmail.Text = Database.DatabaseController.GetSetting("raportemail", "", False)
        End Try

    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.DatabaseSelection)
    End Sub
    Private Sub iSynchronizeGroupItems_ItemPress(sender As Object, e As ItemClickEventArgs) Handles iSynchronizeGroupItems.ItemPress

    End Sub

    Private Sub btnExcel_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExcel.ItemClick
        Excel.ShowDialog()
    End Sub

    Private Sub btnCleanDatabase_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCleanDatabase.ItemClick
        ShowSplash(Nothing)
        SetSplashText("Cleaning up database...")
        ' Removes unused images and place-log rows older than 30 days from the main database, then
        ' log entries older than 7 days from the separate log database.
        Database.DatabaseController.CleanUnusedImages(False)
        Database.DatabaseController.Execute("delete from placelog where placed < DATETIME('now', '-30 day');")
        CloseSplash()
        ' Failures on the log database are swallowed, so cleaning the main database still counts
        ' as done.
        Try
            Using command = Database.DatabaseController.OpenDatabase(Database.DatabaseController.LorvimexLogDb).CreateCommand
                command.CommandText = "delete from Log where Timestamp < DATETIME('now', '-7 day');"
                command.ExecuteNonQuery()
                ' In SQLite, VACUUM rebuilds the file so the space freed by the delete is returned
                ' to disk.
                command.CommandText = "vacuum"
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnCompressDatabase_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCompressDatabase.ItemClick
        ShowSplash(Nothing)
        SetSplashText("Compacting database...")
        ' VACUUM rewrites the whole database file and drops its free pages, so the splash stays up
        ' until it finishes.
        Database.DatabaseController.Execute("vacuum;")
        CloseSplash()
    End Sub


    ''' <summary>
    ''' Passed to ChromiumEngine.RecreateView as its OnBeforeRecreate callback. The first call docks
    ''' BrowserTabStrip into panel 2, guarded by _browserTabsAdded. With delete True the old
    ''' Browser2 is taken off the tab page; otherwise the new view becomes Browser2, fills the page
    ''' and the strip is shown.
    ''' </summary>
    Public Sub RecreateView(view As Engine.Chromium.CefBrowser, delete As Boolean)
        If Not _browserTabsAdded Then
            BrowserTabStrip.Visible = True
            splitContainerControl.Panel2.Controls.Add(BrowserTabStrip)
            BrowserTabStrip.Dock = DockStyle.Fill

            _browserTabsAdded = True
        End If

        If delete Then
            MainBrowserTabPage.Controls.Remove(Browser2)
        Else
            Browser2 = view
            MainBrowserTabPage.Controls.Add(Browser2)
            Browser2.Dock = System.Windows.Forms.DockStyle.Fill
            SetVisiblePage(BrowserTabStrip, JustShow)
        End If
    End Sub

    ''' <summary>
    ''' Reads a window's text with two SendMessage calls. The first call's result sizes the
    ''' StringBuilder with one extra character for the terminator, and the second fills the builder
    ''' up to its capacity.
    ''' </summary>
    Public Function GetText(hWnd As IntPtr) As String
        Dim maxsize As Integer = CType(SendMessage(hWnd, 14, IntPtr.Zero, Nothing), Integer)
        Dim builder = New System.Text.StringBuilder("", maxsize + 1)
        SendMessage(hWnd, 13, CType(builder.Capacity, IntPtr), builder)
        Return builder.ToString()
    End Function

    Private Sub cmdCondition_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmdCondition.SelectedIndexChanged
        ' The index is stored, not the text, so reordering the combo items changes what saved
        ' values mean.
        Database.DatabaseController.SaveSetting("DefaultCondition", cmdCondition.SelectedIndex, False)
    End Sub
    Private Sub cmbPriceType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPriceType.SelectedIndexChanged
        Database.DatabaseController.SaveSetting("DefaultPriceType", cmbPriceType.SelectedIndex, False)
    End Sub

    Private Sub cmbDelivery_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDelivery.SelectedIndexChanged
        Database.DatabaseController.SaveSetting("DefaultDelivery", cmbDelivery.SelectedIndex, False)
    End Sub

    Private Sub cmbFindPanelBehavior_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFindPanelBehavior.SelectedIndexChanged
        Database.DatabaseController.SaveSetting("FindPanelBehavior", cmbFindPanelBehavior.SelectedIndex, False)
        ' Index 0 selects Filter and any other index selects Search. WindowsFormsSettings applies
        ' this to every find panel in the application.
        If cmbFindPanelBehavior.SelectedIndex = 0 Then
            DevExpress.XtraEditors.WindowsFormsSettings.FindPanelBehavior = DevExpress.XtraEditors.FindPanelBehavior.Filter
        Else
            DevExpress.XtraEditors.WindowsFormsSettings.FindPanelBehavior = DevExpress.XtraEditors.FindPanelBehavior.Search
        End If
    End Sub

    Private Sub cmbFindPanelParserKind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFindPanelParserKind.SelectedIndexChanged
        Database.DatabaseController.SaveSetting("FindPanelParserKind", cmbFindPanelParserKind.SelectedIndex, False)
        ' Index 0 selects Exact matching and any other index selects Or.
        If cmbFindPanelParserKind.SelectedIndex = 0 Then
            DevExpress.XtraEditors.WindowsFormsSettings.FindPanelParserKind = DevExpress.Data.Filtering.FindPanelParserKind.Exact
        Else
            DevExpress.XtraEditors.WindowsFormsSettings.FindPanelParserKind = DevExpress.Data.Filtering.FindPanelParserKind.Or
        End If
    End Sub

    Private Sub bntBackupDelete_Click(sender As Object, e As EventArgs) Handles bntBackupDelete.Click
        If lstBackups.SelectedItem IsNot Nothing Then
            Dim backupfile = ListboxToBackupFile()
            File.Delete(backupfile.Filename)
            RefreshUiAfterDatabaseOpen()
        Else
            MsgBox("Selecteer eerst een backup in de kluis.")
        End If
    End Sub

    Private Sub btnBackupProtect_Click(sender As Object, e As EventArgs) Handles btnBackupProtect.Click
        If lstBackups.SelectedItem IsNot Nothing Then
            Dim backupfile = ListboxToBackupFile()
            Dim currentpath = Core.AutoBackup.GetBackupPath()

            ' Removes both prefixes, the folder and separators to get the bare name. For example,
            ' folder\adscanbackup-protected-X.db gives X.db, which is renamed to
            ' adscanbackup-X.db, and the reverse adds "protected-".
            Dim raw = backupfile.Filename.Replace("adscanbackup-", "").Replace("protected-", "").Replace(currentpath, "").Replace(Path.DirectorySeparatorChar, "")

            ' The protected state is read from the file name; the list shows it through the
            ' Protected flag that FindBackups derives.
            If backupfile.Filename.Contains("protected") Then
                File.Move(backupfile.Filename, Path.Combine(currentpath, $"adscanbackup-{raw}"))
            Else
                File.Move(backupfile.Filename, Path.Combine(currentpath, $"adscanbackup-protected-{raw}"))
            End If

            RefreshUiAfterDatabaseOpen()
        Else
            MsgBox("Selecteer eerst een backup in de kluis.")
        End If
    End Sub

    Private Sub lstBackups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstBackups.SelectedIndexChanged
        Try
            ' Errors are ignored, for example when the list is cleared and nothing is selected,
            ' and the caption then keeps its last text.
            If ListboxToBackupFile.Protected Then
                btnBackupProtect.Text = My.Resources.UnprotectCaption
            Else
                btnBackupProtect.Text = My.Resources.ProtectCaption
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnFixLastPlaced_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnFixLastPlaced.ItemClick
        Using status = New StatusBar()
            Dim groups = Database.DatabaseController.GetGroups
            Dim groupindex = 1
            ' PrepareLastPlacedOfContentByLog and FinishLastPlacedOfContentByLog wrap the whole
            ' loop, so every group is processed between them.
            Database.DatabaseController.PrepareLastPlacedOfContentByLog()
            For Each group In groups
                Dim contributions = Database.DatabaseController.GetGroupContent(group, True)
                Dim contentindex = 1
                For Each content In contributions
                    ' Counters start at 1 for display, for example "Updating ad 3 out of 10 in
                    ' group 2 out of 5".
                    status.SetText($"Updating ad {contentindex} out of {contributions.Count} in group {groupindex} out of {groups.Count}")
                    ' Only content with no LastPlaced value is touched. Its hash is recomputed and
                    ' saved, and if that throws, the content is removed from its group.
                    If content.LastPlaced Is Nothing Then

                        Try
                            content.SHA512Hash = StringHelpers.GetSHA512Hash(content)
                            Database.DatabaseController.UpdateContentInGroup(content)
                        Catch ex As Exception
                            Database.DatabaseController.DeleteContentFromGroup(content)
                        End Try
                    End If
                    contentindex = contentindex + 1
                Next
                groupindex = groupindex + 1
            Next
            Database.DatabaseController.FinishLastPlacedOfContentByLog()
        End Using
    End Sub

    Private Sub iFixTemplateHTML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iFixTemplateHTML.ItemClick
        Using status = New StatusBar()
            Dim templates = Database.DatabaseController.GetTemplates()
            Dim templateindex = 1
            For Each template In templates
                status.SetText($"Fixing HTML of template {templateindex} out of {templates.Count}")
                ' Each template's HTML is rewritten by FixHtml and saved straight away, so
                ' templates done before an error keep their changes.
                Core.MarktplaatsImporter.FixHtml(template)
                Database.DatabaseController.UpdateTemplate(template)
                templateindex = templateindex + 1
            Next
        End Using
    End Sub

    Private Sub BtnDebug_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnDebug.CheckedChanged
        DebugMode = btnDebug.Checked
    End Sub

    Private Sub BtnActivateProfile_Click(sender As Object, e As EventArgs) Handles btnActivateProfile.Click
        LoadProfile()
    End Sub

    Private Sub btnAddProfile_Click(sender As Object, e As EventArgs) Handles btnAddProfile.Click
        ' A new profile of the open licence; it is renamed in the grid (gridViewProfiles_CellValueChanged).
        Dim licenseKey = Guid.Parse(Database.DatabaseController.Key)
        Dim profiles As List(Of Ads.Profile) = Database.DatabaseController.GetProfiles(licenseKey)
        ' For example, with 2 profiles the new one is named "Profiel 3". Names come from the
        ' count, so after a deletion a new name can repeat an existing one.
        If profiles.Count >= MaxProfiles Then
            MsgBox($"Er kunnen maximaal {MaxProfiles} profielen worden aangemaakt.")
            Return
        End If
        Database.DatabaseController.AddProfile(New Ads.Profile() With {.Name = $"Profiel {profiles.Count + 1}", .License = licenseKey})
        ' The grid shows at most MaxProfiles profiles of this licence.
        gridProfiles.DataSource = Database.DatabaseController.GetProfiles(licenseKey).Take(MaxProfiles).ToList()
    End Sub

    Private Sub btnDeleteProfile_Click(sender As Object, e As EventArgs) Handles btnDeleteProfile.Click
        Dim currentProfile As Ads.Profile = gridViewProfiles.SelectedRow(Of Ads.Profile)()
        If currentProfile Is Nothing Then Return
        ' The active profile's data is what is open now: another profile must be activated first.
        If currentProfile.Id = Database.DatabaseController.GetProfileId() Then
            MsgBox("Het actieve profiel kan niet worden verwijderd.")
            Return
        End If
        ' Its accounts, templates and groups go with it (ON DELETE CASCADE).
        If MsgBox($"Profiel '{currentProfile.Name}' met al zijn gegevens verwijderen?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
        Database.DatabaseController.DeleteProfile(currentProfile)
        ' The grid is reloaded for the deleted profile's licence, so the deleted row disappears.
        gridProfiles.DataSource = Database.DatabaseController.GetProfiles(currentProfile.License).Take(MaxProfiles).ToList()
    End Sub

    Private Sub gridViewProfiles_RowClick(sender As Object, e As RowClickEventArgs) Handles gridViewProfiles.RowClick
        ' A double click activates the profile, as btnActivateProfile does.
        If e.Clicks = 2 Then
            LoadProfile()
        End If
    End Sub

    Private Sub gridViewProfiles_RowStyle(sender As Object, e As RowStyleEventArgs) Handles gridViewProfiles.RowStyle
        Dim profile = TryCast(gridViewProfiles.GetRow(e.RowHandle), Ads.Profile)
        If profile IsNot Nothing Then
            ' The active profile is shown bold italic (LoadProfile refreshes the rows when it changes).
            If profile.Id = Database.DatabaseController.GetProfileId() Then
                ' A new Font is built from the row's current font so only the style changes.
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Bold + FontStyle.Italic)
            Else
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Regular)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the open data to the selected profile. The focused row is saved first and restored
    ''' at the end, because the refreshes in between can move it.
    ''' </summary>
    Private Sub LoadProfile()
        SetVisiblePage(BrowserTabStrip, False)
        Dim index = gridViewProfiles.FocusedRowHandle
        Dim currentProfile As Ads.Profile = gridViewProfiles.SelectedRow(Of Ads.Profile)()


        ' The current database is closed before the profile id changes, so the previous profile's
        ' data is not left open under the new id.
        CloseDatabase()

        Database.DatabaseController.SetProfileId(currentProfile.Id)
        ' Refreshing every visible row makes RowStyle run again, which moves the bold italic
        ' marking to the new profile.
        For rowHandle As Integer = 0 To gridViewProfiles.RowCount - 1
            Dim visibleRowHande = gridViewProfiles.GetVisibleRowHandle(rowHandle)
            gridViewProfiles.RefreshRow(visibleRowHande)
        Next
        ' The active profile id is saved so that the saved value matches the id set above.
        Database.DatabaseController.UpdateActiveProfileId(Database.DatabaseController.GetProfileId())
        ' The "default" browser view is recreated, and RecreateView receives it so that it is
        ' docked into the main tab page.
        Engine.Chromium.ChromiumEngine.RecreateView("default", New Engine.Chromium.ChromiumEngine.OnBeforeRecreate(AddressOf RecreateView))
        RefreshUiAfterDatabaseOpen()
        gridProfiles.Refresh()
        gridViewProfiles.FocusedRowHandle = index
        gridViewProfiles.SelectRow(index)
    End Sub

    Private Sub BarButtonItem6_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem6.ItemClick

    End Sub

    Private Sub txtStandardShippingCosts_EditValueChanged(sender As Object, e As EventArgs) Handles txtStandardShippingCosts.EditValueChanged
        ' The entered amount is stored in hundredths, for example 6.95 becomes 695; EditValue is
        ' an Object, so the multiplication is late-bound.
        Database.DatabaseController.SaveSetting("StandardShippingCosts", txtStandardShippingCosts.EditValue * 100, False)
    End Sub
End Class
