Imports System.IO
Imports System.Xml
Imports System.Text
Imports DevExpress.XtraEditors

Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Net.Mail

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private WithEvents Help As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' The Groups page; CreateScheduledTask reads the selected rows of its gridViewGroups grid to
    ''' decide which groups the task handles.
    ''' </summary>
    Friend WithEvents Groups1 As Pages.Groups

    ''' <summary>
    ''' Builds a command line of the form action, -groupname and the selected group names, then
    ''' -database, -profileid and -key from the open database, and registers it as a hidden daily
    ''' task under the current Windows account. Registration is retried with a password prompt until
    ''' it succeeds or the prompt comes back empty. Any exception, including one from the grid or
    ''' the database calls, ends the method with only its message shown.
    ''' </summary>
    Public Sub CreateScheduledTask(ByVal action As String)
        Try
            Dim groupNameList As New List(Of String)
            Dim sb As New StringBuilder
            sb.Append(action & " -groupname ")
            ' Each name gets its double quotes escaped as \" and is then wrapped in quotes only if
            ' it holds a space. For example, My "Top" Ads becomes "My \"Top\" Ads", while Top"Ads
            ' becomes Top\"Ads with no wrapping quotes.
            For Each selectedGroup As PluginFrameWork.Ads.Group In Groups1.gridViewGroups.SelectedRows(Of PluginFrameWork.Ads.Group)()
                Dim gName As String = selectedGroup.Name
                If gName.Contains("""") Then
                    gName = gName.Replace("""", "\""")
                End If
                If gName.Contains(" ") Then
                    gName = """" & gName & """"
                End If
                sb.Append(gName & " ")
                ' The raw, unescaped name is kept separately; it feeds the task name and the
                ' empty-selection check below.
                groupNameList.Add(selectedGroup.Name)
            Next

            sb.Append("-database """ & Engine.Database.DatabaseController.DatabaseFile() & """")
            sb.Append(" -profileid " & Engine.Database.DatabaseController.GetProfileId())
            sb.Append(" -key " & Engine.Database.DatabaseController.Key)

            ' The check comes after the argument string is built, so the database calls above have
            ' already run. With no selected group nothing is registered and no message is shown.
            If groupNameList.Count = 0 Then
                Exit Sub
            End If

            ' The shortcut path doubles as the program to run and, with its quotes stripped, as
            ' the source of the working directory.
            Dim taskActionInfo = New Microsoft.Win32.TaskScheduler.ExecAction(ScheduledTasks.GetApplicationShortcut(), GetCommandLineArguments(sb.ToString), Path.GetDirectoryName(ScheduledTasks.GetApplicationShortcut().Replace("""", "")))

            Dim CurrentName As String = Security.Principal.WindowsIdentity.GetCurrent().Name
            Dim taskUser As String = CurrentName
            Dim CurrentTaskFolderName As String = System.IO.Path.GetFileName(taskUser)

            CurrentTaskFolderName = Path.Combine(CurrentTaskFolderName, Engine.Database.DatabaseController.GetCurrentProfile().Name)

            Using ts = New Microsoft.Win32.TaskScheduler.TaskService()
                Dim td = ts.NewTask

                td.Settings.Priority = System.Diagnostics.ProcessPriorityClass.Normal
                td.Settings.DisallowStartIfOnBatteries = False
                td.Settings.Hidden = True
                td.Settings.RestartInterval = TimeSpan.Zero
                td.Settings.RunOnlyIfIdle = False
                td.Settings.StopIfGoingOnBatteries = False
                td.Settings.StartWhenAvailable = True

                Dim taskName As String = String.Format("Lorvimex\{0}\{1}", CurrentTaskFolderName, action & " " & Join(groupNameList.ToArray, " ").Replace(":", "").Replace("*", "").Replace("?", "").Replace("<", "").Replace(">", "").Replace("|", "").Replace("\", "").Replace("/", "").Replace("""", ""))
                td.RegistrationInfo.Description = taskName

                'Setting the windows account here
                td.Principal.UserId = taskUser
                td.Principal.RequiresPassword()
                ' Registration further down passes its own logon type, Password, together with the
                ' user and password.
                td.Principal.LogonType = Microsoft.Win32.TaskScheduler.TaskLogonType.InteractiveTokenOrPassword
                ' The first run is at the current time of day, and the trigger then repeats every
                ' day at that time.
                Dim dt = New Microsoft.Win32.TaskScheduler.DailyTrigger(1) With {
                .StartBoundary = DateTime.Now,
                .Enabled = True,
                .DaysInterval = 1
            }
                td.Triggers.Add(dt)
                td.Actions.Add(taskActionInfo)

                Dim taskSaved As Boolean = False
                ' The first attempt uses the stored password, which is Nothing when none is kept.
                ' Only a password with which registration succeeded is saved, and saving stores it
                ' protected. Every failure, whatever its cause, prompts again.
                Dim taskPassword As String = GetWindowsPassword("windowsPassword")
                While Not taskSaved
                    Try
                        ts.RootFolder.RegisterTaskDefinition(taskName, td, Microsoft.Win32.TaskScheduler.TaskCreation.CreateOrUpdate, taskUser, taskPassword, Microsoft.Win32.TaskScheduler.TaskLogonType.Password, Nothing)
                        SaveWindowsPassword("windowsPassword", taskPassword)
                        taskSaved = True
                    Catch ex As Exception
                        taskPassword = ShowPasswordDialog("Dit is nodig om de taak aan te kunnen maken onder uw huidig account", "Vul uw Windows wachtwoord in")
                        taskSaved = False
                        ' An empty answer, from Ok on a blank field or from closing the dialog,
                        ' leaves the method without registering and without the confirmation
                        ' message.
                        If String.IsNullOrEmpty(taskPassword) Then
                            Exit Sub
                        End If
                    End Try
                End While

            End Using
            ' Reached only after a registration succeeded.
            MsgBox("Er is een taak aangemaakt." & vbCrLf & "Deze taak wordt automatisch op de achtergrond uitgevoerd voor het plaatsen of verwijderen van uw geselecteerde groep." & vbCrLf & "Om deze taak te beheren kunt u naar de Taakplanner in Windows gaan of klikt u op de knop 'Huidige taken weergeven'", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Registers a "deletedupes" task for the given account that repeats every 120 minutes. Returns
    ''' True once it is registered and False when the password prompt is answered empty. Unlike
    ''' CreateScheduledTask, it has no outer handler, so exceptions outside the retry loop reach the
    ''' caller.
    ''' </summary>
    Public Function CreateDeleteDuplicateScheduledTask(ByVal account As PluginFrameWork.Ads.Account) As Boolean
        Dim sb As New StringBuilder
        sb.Append("deletedupes")

        sb.Append(" -database """ & Engine.Database.DatabaseController.DatabaseFile() & """")
        sb.Append(" -profileid " & Engine.Database.DatabaseController.GetProfileId())
        sb.Append(" -key " & Engine.Database.DatabaseController.Key)
        sb.Append(" -account " & account.Name)

        Dim CurrentName As String = Security.Principal.WindowsIdentity.GetCurrent().Name
        Dim taskUser As String = CurrentName
        Dim CurrentTaskFolderName As String = System.IO.Path.GetFileName(taskUser)

        CurrentTaskFolderName = Path.Combine(CurrentTaskFolderName, Engine.Database.DatabaseController.GetCurrentProfile().Name)


        Dim TaskName As String = New String(Path.GetInvalidFileNameChars()) & New String(Path.GetInvalidPathChars())
        ' This string is both the registered name and the description. It depends only on the user
        ' and profile, so with CreateOrUpdate a second call replaces the profile's earlier dupes
        ' task rather than adding another.
        Dim taskDescription As String = String.Format("Lorvimex\{0}\{1}", CurrentTaskFolderName, "Lorvimex-Dupes" & " (" & Engine.Database.DatabaseController.GetCurrentProfile().Name & ")")
        Dim taskActionInfo = New Microsoft.Win32.TaskScheduler.ExecAction(ScheduledTasks.GetApplicationShortcut(), GetCommandLineArguments(sb.ToString), Path.GetDirectoryName(ScheduledTasks.GetApplicationShortcut().Replace("""", "")))
        Dim success As Boolean = False

        Dim taskPassword As String = GetWindowsPassword("windowsPassword")
        Using ts As New Microsoft.Win32.TaskScheduler.TaskService
            Dim td = ts.NewTask
            td.Settings.Priority = System.Diagnostics.ProcessPriorityClass.Normal
            td.Settings.DisallowStartIfOnBatteries = False
            td.Settings.Hidden = True
            td.Settings.RestartInterval = TimeSpan.Zero
            td.Settings.RunOnlyIfIdle = False
            td.Settings.StopIfGoingOnBatteries = False
            td.Settings.StartWhenAvailable = True
            td.RegistrationInfo.Description = taskDescription
            td.Principal.UserId = CurrentName
            td.Principal.RequiresPassword()
            td.Principal.LogonType = Microsoft.Win32.TaskScheduler.TaskLogonType.InteractiveTokenOrPassword
            ' The trigger starts at midnight today. With a zero repetition Duration, Task
            ' Scheduler repeats the 120-minute interval indefinitely.
            Dim dt As New Microsoft.Win32.TaskScheduler.TimeTrigger
            With dt
                .StartBoundary = DateTime.Today
                .Enabled = True
                .Repetition.Duration = TimeSpan.Zero
                .Repetition.Interval = TimeSpan.FromMinutes(120)
            End With
            td.Triggers.Add(dt)
            td.Actions.Add(taskActionInfo)
            While Not success
                Try
                    ts.RootFolder.RegisterTaskDefinition(taskDescription, td, Microsoft.Win32.TaskScheduler.TaskCreation.CreateOrUpdate, CurrentName, taskPassword, Microsoft.Win32.TaskScheduler.TaskLogonType.Password, Nothing)
                    SaveWindowsPassword("windowsPassword", taskPassword)
                    success = True
                Catch ex As Exception
                    taskPassword = ShowPasswordDialog("Dit is nodig om de taak aan te kunnen maken onder uw huidig account", "Vul uw Windows wachtwoord in")
                    ' In Visual Basic, comparing a string to Nothing with = is also true for "".
                    ' That makes the empty string the dialog returns on cancel end the method with
                    ' False.
                    If taskPassword = Nothing Then
                        Return False
                    End If
                End Try
            End While
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Acts as the setup wizard. After asking, it registers a player task every 30 minutes that
    ''' places all groups, then a weekly scraper task for the account, and then offers a report
    ''' address and closes the program. Depending on the outcome and on neverDelete, a failure can
    ''' delete every account, template and empty group.
    ''' </summary>
    Public Function CreateScheduledTasks(ByVal account As PluginFrameWork.Ads.Account, Optional ByVal closeAfterFinish As Boolean = True, Optional ByVal neverDelete As Boolean = False) As Object
        Dim sb As New StringBuilder
        ' The player command line carries fixed options that are passed through as they are. Only
        ' the database, profile and key vary.
        sb.Append("placegroup -groupname ")
        sb.Append("ALLGROUPS ")
        sb.Append("-database """ & Engine.Database.DatabaseController.DatabaseFile() & """")
        sb.Append(" -profileid " & Engine.Database.DatabaseController.GetProfileId())
        sb.Append(" -key " & Engine.Database.DatabaseController.Key)
        sb.Append(" -timeslot 29")
        sb.Append(" -autodelete tolerant")
        sb.Append(" /autodelete")

        Dim CurrentName As String = Security.Principal.WindowsIdentity.GetCurrent().Name
        Dim taskUser As String = CurrentName
        Dim CurrentTaskFolderName As String = System.IO.Path.GetFileName(taskUser)

        CurrentTaskFolderName = Path.Combine(CurrentTaskFolderName, Engine.Database.DatabaseController.GetCurrentProfile().Name)


        Dim TaskName As String = New String(Path.GetInvalidFileNameChars()) & New String(Path.GetInvalidPathChars())
        Dim taskName_player As String = String.Format("Lorvimex\{0}\{1}", CurrentTaskFolderName, "Lorvimex-Player" & " (" & Engine.Database.DatabaseController.GetCurrentProfile().Name & ")")
        Dim taskActionInfo_player = New Microsoft.Win32.TaskScheduler.ExecAction(ScheduledTasks.GetApplicationShortcut(), GetCommandLineArguments(sb.ToString), Path.GetDirectoryName(ScheduledTasks.GetApplicationShortcut().Replace("""", "")))

        Dim deleteSettings As Boolean = False
        Dim taskPassword As String = GetWindowsPassword("windowsPassword")
        ' With closeAfterFinish False the question is skipped and the tasks are set up directly.
        ' With True, a No answer leaves the method having done nothing.
        If Not closeAfterFinish OrElse MsgBox("Wilt u de Advertenties als 'taak' instellen in Windows? U hoeft dan niets meer te doen en uw advertenties worden na het verlopen automatisch herplaatst", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Using ts = New Microsoft.Win32.TaskScheduler.TaskService()
                    Dim td = ts.NewTask

                    td.Settings.Priority = System.Diagnostics.ProcessPriorityClass.Normal
                    td.Settings.DisallowStartIfOnBatteries = False
                    td.Settings.Hidden = True
                    td.Settings.RestartInterval = TimeSpan.Zero
                    td.Settings.RunOnlyIfIdle = False
                    td.Settings.StopIfGoingOnBatteries = False
                    td.Settings.StartWhenAvailable = True
                    td.RegistrationInfo.Description = taskName_player
                    td.Principal.UserId = taskUser
                    td.Principal.RequiresPassword()
                    td.Principal.LogonType = Microsoft.Win32.TaskScheduler.TaskLogonType.InteractiveTokenOrPassword
                    Dim dt = New Microsoft.Win32.TaskScheduler.TimeTrigger()
                    With dt
                        .StartBoundary = DateTime.Today
                        .Enabled = True
                        .Repetition.Duration = TimeSpan.Zero
                        .Repetition.Interval = TimeSpan.FromMinutes(30)
                    End With
                    td.Triggers.Add(dt)
                    td.Actions.Add(taskActionInfo_player)
                    ' Like the other loops, each failure prompts for the password again. An empty
                    ' answer (equal to Nothing under =) ends the loop and sets deleteSettings,
                    ' which skips the scraper task, the report questions and the closing.
                    Dim taskSaveAccepted As Boolean = False
                    While Not taskSaveAccepted
                        Try
                            ts.RootFolder.RegisterTaskDefinition(taskName_player, td, Microsoft.Win32.TaskScheduler.TaskCreation.CreateOrUpdate, taskUser, taskPassword, Microsoft.Win32.TaskScheduler.TaskLogonType.Password, Nothing)
                            SaveWindowsPassword("windowsPassword", taskPassword)
                            taskSaveAccepted = True
                        Catch ex As Exception
                            taskPassword = ShowPasswordDialog("Dit is nodig om de taak aan te kunnen maken onder uw huidig account", "Vul uw Windows wachtwoord in")
                            If taskPassword = Nothing Then
                                taskSaveAccepted = True
                                deleteSettings = True
                            End If
                        End Try
                    End While

                    ' The cleanup removes every account GetAccounts(0) returns and every template,
                    ' then lets DeleteEmptyGroups drop the groups this leaves empty. neverDelete
                    ' suppresses it.
                    If deleteSettings AndAlso Not neverDelete Then
                        For Each acc In Engine.Database.DatabaseController.GetAccounts(0)
                            Engine.Database.DatabaseController.DeleteAccount(acc)
                        Next

                        For Each template In Engine.Database.DatabaseController.GetTemplates()
                            Engine.Database.DatabaseController.DeleteTemplate(template)
                        Next

                        Engine.Database.DatabaseController.DeleteEmptyGroups()
                    End If
                End Using


                'Create scraper task
                sb.Clear()
                ' The builder is reused for the scraper command line, which also carries the
                ' account name.
                sb.Append("scrape")

                sb.Append(" -database """ & Engine.Database.DatabaseController.DatabaseFile() & """")
                sb.Append(" -profileid " & Engine.Database.DatabaseController.GetProfileId())
                sb.Append(" -account " & account.Name)
                sb.Append(" -key " & Engine.Database.DatabaseController.Key)

                Dim taskName_scraper As String = String.Format("Lorvimex\{0}\{1}", CurrentTaskFolderName, "Lorvimex-Scraper" & " (" & Engine.Database.DatabaseController.GetCurrentProfile().Name & ")")
                Dim taskActionInfo_scraper = New Microsoft.Win32.TaskScheduler.ExecAction(ScheduledTasks.GetApplicationShortcut(), GetCommandLineArguments(sb.ToString), Path.GetDirectoryName(ScheduledTasks.GetApplicationShortcut().Replace("""", "")))

                ' The scraper is only registered after the player registration succeeded, so the
                ' password tried first is the one that just worked.
                If Not deleteSettings Then
                    Using ts = New Microsoft.Win32.TaskScheduler.TaskService()
                        Dim td = ts.NewTask

                        td.Settings.Priority = System.Diagnostics.ProcessPriorityClass.Normal
                        td.Settings.DisallowStartIfOnBatteries = False
                        td.Settings.Hidden = True
                        td.Settings.RestartInterval = TimeSpan.Zero
                        td.Settings.RunOnlyIfIdle = False
                        td.Settings.StopIfGoingOnBatteries = False
                        td.Settings.StartWhenAvailable = True
                        td.RegistrationInfo.Description = taskName_scraper
                        td.Principal.UserId = taskUser
                        td.Principal.RequiresPassword()
                        td.Principal.LogonType = Microsoft.Win32.TaskScheduler.TaskLogonType.InteractiveTokenOrPassword
                        Dim dt_scraper = New Microsoft.Win32.TaskScheduler.TimeTrigger()
                        With dt_scraper
                            .StartBoundary = DateTime.Today
                            .Enabled = True
                            .Repetition.Duration = TimeSpan.Zero
                            ' Starts at midnight today and repeats every seven days.
                            .Repetition.Interval = TimeSpan.FromDays(7)
                        End With
                        td.Triggers.Add(dt_scraper)
                        td.Actions.Add(taskActionInfo_scraper)
                        ' There is no retry here: the first failure ends the loop, shows an error
                        ' and asks whether to delete. Yes sets deleteSettings, which triggers the
                        ' same cleanup as above and skips the report questions and closing.
                        Dim taskSaveAccepted As Boolean = False
                        While Not taskSaveAccepted
                            Try
                                ts.RootFolder.RegisterTaskDefinition(taskName_scraper, td, Microsoft.Win32.TaskScheduler.TaskCreation.CreateOrUpdate, taskUser, taskPassword, Microsoft.Win32.TaskScheduler.TaskLogonType.Password, Nothing)
                                SaveWindowsPassword("windowsPassword", taskPassword)
                                taskSaveAccepted = True
                            Catch ex As Exception
                                taskSaveAccepted = True
                                MsgBox("Het is niet gelukt de taak aan te maken." & vbCrLf & "Controleer of het wachtwoord klopt of maak er een aan als u er nog geen heeft." & vbCrLf & "U kunt onder de tab ""Help"" de knop ""Lorvimex Player Wizard"" vinden die deze wizard nogmaals start.")
                                If MsgBox("Wilt u de gescrapete advertenties uit Lorvimex verwijderen zodat u het opnieuw kunt proberen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    deleteSettings = True
                                End If
                            End Try
                        End While

                        If deleteSettings AndAlso Not neverDelete Then
                            For Each acc In Engine.Database.DatabaseController.GetAccounts(0)
                                Engine.Database.DatabaseController.DeleteAccount(acc)
                            Next

                            For Each template In Engine.Database.DatabaseController.GetTemplates()
                                Engine.Database.DatabaseController.DeleteTemplate(template)
                            Next

                            Engine.Database.DatabaseController.DeleteEmptyGroups()
                        End If
                    End Using
                End If

                ' This runs whatever deleteSettings holds. An empty report address defaults to the
                ' account name and is saved.
                If String.IsNullOrEmpty(txtRaportEmail.Text) Then
                    txtRaportEmail.Text = account.Name
                    Engine.Database.DatabaseController.SaveSetting("raportemail", txtRaportEmail.Text, False)
                End If

                If Not deleteSettings Then
                    If MsgBox("Wilt u nog een alternatief emailadres instellen voor de rapportages van de player?" & vbCrLf & "Standaard wordt uw Marktplaats emailaccount gebruikt", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Try
                            Dim newEmail = InputBox("Email")
                            ' The MailAddress constructor serves only as a format check and throws
                            ' on an invalid address. A cancelled InputBox returns "", which also
                            ' throws, so cancelling shows the invalid-address message and keeps
                            ' the previous address.
                            Dim ma As New MailAddress(newEmail)
                            txtRaportEmail.Text = newEmail
                            Engine.Database.DatabaseController.SaveSetting("raportemail", newEmail, False)
                        Catch ex As Exception
                            MsgBox("Geen geldig emailadres." & vbCrLf & "Als u dit later nog wilt aanpassen dient u Lorvimex op te starten en linksboven op de Lorvimex knop te klikken.")
                        End Try

                    End If

                    If closeAfterFinish Then
                        MsgBox("Gefeliciteerd, u bent nu klaar." & vbCrLf & "Lorvimex sluit nu af en de advertenties worden op de achtergrond automatisch ververst")
                    End If

                    ' LorvimexClose(True) runs right after the congratulation message, and only
                    ' when the wizard was started with closeAfterFinish.
                    If closeAfterFinish Then
                        LorvimexClose(True)
                    End If
                End If
            Catch ex As Exception

                ' Any exception in the whole wizard lands here. When the wizard was meant to close
                ' and deletion is allowed, the same account, template and empty-group cleanup runs
                ' before the message and stack trace are shown.
                If closeAfterFinish AndAlso Not neverDelete Then
                    For Each acc In Engine.Database.DatabaseController.GetAccounts(0)
                        Engine.Database.DatabaseController.DeleteAccount(acc)
                    Next

                    For Each template In Engine.Database.DatabaseController.GetTemplates()
                        Engine.Database.DatabaseController.DeleteTemplate(template)
                    Next

                    Engine.Database.DatabaseController.DeleteEmptyGroups()
                End If

                MsgBox(ex.Message)
                MsgBox(ex.StackTrace)

            End Try
        End If
    End Function

    ''' <summary>
    ''' Builds a small modal form with a masked text box. The Ok button carries DialogResult.OK, so
    ''' Ok or Enter (through AcceptButton) returns the typed text. Closing the form any other way
    ''' returns "", which every caller treats as giving up.
    ''' </summary>
    Public Function ShowPasswordDialog(ByVal text As String, ByVal caption As String) As String
        Using prompt As New Form()
        prompt.Width = 500
        prompt.Height = 150
        prompt.FormBorderStyle = FormBorderStyle.FixedDialog
        prompt.Text = caption
        prompt.StartPosition = FormStartPosition.CenterScreen
        Dim textLabel As New Label() With {.Left = 50, .Top = 20, .Text = text, .Width = 1000}
        Dim inputBox As New System.Windows.Forms.TextBox() With {.Left = 50, .Top = 50, .Width = 400}
        inputBox.UseSystemPasswordChar = True
        Dim confirmation As New Button() With {.Text = "Ok", .Left = 350, .Width = 100, .Top = 70, .DialogResult = DialogResult.OK}
        AddHandler confirmation.Click, Sub(sender, e) prompt.Close()
        prompt.Controls.Add(inputBox)
        prompt.Controls.Add(confirmation)
        prompt.Controls.Add(textLabel)
        prompt.AcceptButton = confirmation

        ' The text is read before Using disposes the form.
        Return If(prompt.ShowDialog() = DialogResult.OK, inputBox.Text, "")
        End Using
    End Function

    ''' <summary>
    ''' The Windows password is kept protected for the current Windows user (ProtectedData); a stored value that
    ''' can't be unprotected (none, or an old plain one) counts as none.
    ''' </summary>
    Public Shared Function GetWindowsPassword(ByVal name As String) As String
        Try
            ' The stored setting is Base64-decoded, unprotected for the current user with no extra
            ' entropy, and read as UTF-8. A missing setting makes the decode throw, which ends in
            ' Nothing.
            Return Encoding.UTF8.GetString(Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Engine.Database.DatabaseController.GetSetting(name, Nothing, False)), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Sub SaveWindowsPassword(ByVal name As String, ByVal password As String)
        ' Mirrors GetWindowsPassword in reverse: UTF-8 bytes, protected for the current user,
        ' stored as Base64 under the same name and with the same False flag.
        Engine.Database.DatabaseController.SaveSetting(name, Convert.ToBase64String(Security.Cryptography.ProtectedData.Protect(Encoding.UTF8.GetBytes(password), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser)), False)
    End Sub

    Public Function GetClickOnceShortcut() As String

        'GET THE SHORTCUT FROM  MANIFEST
        Dim xmlm As XDocument
        ' The deployment manifest is only there when the program runs from a ClickOnce deployment;
        ' otherwise ActivationContext is Nothing and this line throws.
        Using ms As New MemoryStream(System.AppDomain.CurrentDomain.ActivationContext.DeploymentManifestBytes)
            Using xmlTR As New XmlTextReader(ms)
                xmlm = XDocument.Load(xmlTR)
            End Using
        End Using
        ' First throws InvalidOperationException when the description element or its publisher or
        ' product attribute is missing; suiteName alone is optional.
        Dim vals = xmlm.Root.Elements().First(Function(a) a.Name.LocalName = "description")
        Dim pub As String = vals.Attributes().First(Function(a) a.Name.LocalName = "publisher").Value
        Dim suiteName As String = ""
        If vals.Attributes().FirstOrDefault(Function(a) a.Name.LocalName = "suiteName") IsNot Nothing Then
            suiteName = vals.Attributes().First(Function(a) a.Name.LocalName = "suiteName").Value
        End If
        Dim prod As String = vals.Attributes().First(Function(a) a.Name.LocalName = "product").Value
        ' The shortcut lies under the Start menu Programs folder as
        ' publisher\suite\product.appref-ms. With no suite, the path first holds a double
        ' backslash, which the Replace collapses. For example, publisher P and product X give
        ' ...\Programs\P\X.appref-ms.
        Dim sPath = (Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\" & pub & "\" & suiteName & "\" & prod & ".appref-ms").Replace("\\", "\")
        ' A missing shortcut file throws AccessViolationException, with the path in its message.
        If Not (System.IO.File.Exists(sPath)) Then Throw New System.AccessViolationException(String.Format("{0} {1}", "Cannot find", sPath))
        Return sPath
    End Function


    Private Sub iSendLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iSendLog.ItemClick
        Try
            ' Reports "Bedankt" only when the upload returns, and "Mislukt" on any exception,
            ' whatever its cause.
            Engine.Database.Common.UploadLogFile("LogFile")
            MsgBox("Bedankt")
        Catch ex As Exception
            MsgBox("Mislukt")
        End Try
    End Sub

    Private Sub iLicense_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles iLicense.ItemClick
        ' Shows the licence form modally, owned by the main form.
        My.Forms.LicenseInfo.ShowDialog(Me)
    End Sub

End Class
