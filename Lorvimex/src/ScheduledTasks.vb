Imports System.IO
Imports System.Reflection
Imports System.Security.Principal
Imports System.Text.RegularExpressions
Imports Core
Imports Engine
Imports Microsoft.Win32.TaskScheduler
Imports PluginFrameWork.Ads

''' <summary>
''' Shows the Windows Task Scheduler tasks kept in folders whose path contains "Lorvimex", lets the
''' user delete selected tasks, and repairs tasks by rewriting the database argument and executable
''' path of their first action. LoadAllTasks and ConvertScheduledTasks fill the shared name lists,
''' the list box binds to allItems, and the delete and rebind handlers change that same list.
''' ConvertScheduledTasks changes nothing while any such task is running. For each changed task it
''' calls UpdateTask, which registers the task again under a stored or prompted Windows password.
''' </summary>
Public Class ScheduledTasks
    ''' <summary>
    ''' Names of the tasks found by the last load or conversion; the list box binds to this list and
    ''' btnDelete_Click removes names from it.
    ''' </summary>
    Dim allItems As List(Of String)
    ''' <summary>
    ''' Names of running tasks in folders whose own name contains "Lorvimex"; if this list is not
    ''' empty, conversion stops.
    ''' </summary>
    Dim allRunningItems As List(Of String)
    Dim _log As New NlogExtender(NLog.LogManager.GetCurrentClassLogger())

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    '''     Find the path to the program
    ''' </summary>
    ''' <returns>
    '''     The path to the program
    ''' </returns>
    Public Shared Function GetApplicationShortcut() As String
        ' Update.exe one level above the entry assembly's folder marks an installed layout whose
        ' executable sits in that parent folder, e.g. entry C:\A\app-1\x.exe with C:\A\Update.exe
        ' gives C:\A\BelvaVel.exe.
        Dim application As Assembly = Assembly.GetEntryAssembly()
        Dim isClickOnce As Boolean =
                File.Exists(Path.Combine(Path.GetDirectoryName(application.Location), "..", "Update.exe"))
        Dim exe As String = ""
        If isClickOnce Then
            exe = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(application.Location), "..", "BelvaVel.exe"))
        Else
            exe = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(application.Location), "BelvaVel.exe"))
        End If
        ' A path with spaces is wrapped in double quotes so it works as a command path; callers
        ' that need a directory must strip the quotes, as ConvertScheduledTasks does.
        If exe.Contains(" ") Then
            exe = Chr(34) + exe + Chr(34)
        End If

        Return exe
    End Function

    ''' <summary>
    ''' Counts the tasks whose folder path holds both "Lorvimex" and the user\profile segment, and
    ''' returns that integer as a string; any exception returns "error".
    ''' </summary>
    Public Shared Function ReportTelemetry() As String
        Try
            Using ts = New TaskService()
                Dim dataDir As String = Path.GetFileName(WindowsIdentity.GetCurrent().Name)
                dataDir = System.IO.Path.Combine(dataDir,Database.DatabaseController.GetCurrentProfile().Name)

                '**Hier wordt ervan uitgegaan dat alle taken in de lorvimex root folder passen.
                Return ts.FindAllTasks(New Regex("."), True) _
                    .Where(Function(x) x.Folder.Path.Contains("Lorvimex") AndAlso x.Folder.Path.Contains(dataDir)) _
                    .Select(Function(x) x.Name).ToList _
                    .Count

            End Using
        Catch ex As Exception
        End Try
        Return "error"

    End Function

    Private Sub ScheduledTasks_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadAllTasks()
    End Sub

    ''' <summary>
    ''' Unlike the other lookups, the listed tasks are not filtered by user or profile, so tasks for
    ''' every profile under the product folders appear.
    ''' </summary>
    Private Sub LoadAllTasks()
        Try
            Using ts As New TaskService
                Dim dataDir As String = Path.GetFileName(WindowsIdentity.GetCurrent().Name)
                dataDir = System.IO.Path.Combine(dataDir,Database.DatabaseController.GetCurrentProfile().Name)

                '**Hier wordt ervan uitgegaan dat alle taken in de lorvimex root folder passen.
                allItems = ts.FindAllTasks(New Regex("."), True) _
                    .Where(Function(x) x.Folder.Path.Contains("Lorvimex")) _
                    .Select(Function(x) x.Name).ToList

                '**Hier wordt ervan uitgegaan dat alle taken in de lorvimex root folder passen.
                allRunningItems = ts.FindAllTasks(New Regex("."), True) _
                    .Where(Function(x) x.Folder.Name.Contains("Lorvimex") AndAlso x.State = TaskState.Running) _
                    .Select(Function(x) x.Name).ToList

                lstTasks.DataSource = allItems
            End Using
        Catch ex As Exception
            Debug.Print(ex.ToString)
            MsgBox(ex.Message)
        End Try
        ' This check sits outside the Try, so a failed load leaves allRunningItems Nothing and
        ' shows no message; otherwise only the first running name is shown.
        If allRunningItems IsNot Nothing AndAlso allRunningItems.Count > 0 Then
            MsgBox(allRunningItems.First)
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try


            Using ts = New TaskService()

                ' Each selected name is looked up across all folders; DeleteTask with True raises
                ' an error if the task is gone, and the Catch then skips the remaining selections.
                For Each tn In lstTasks.SelectedItems
                    Dim t = ts.FindTask(tn, True)
                    ts.RootFolder.DeleteTask(t.Path, True)
                    allItems.Remove(tn)
                Next
                ' Assigning the same list object again does not refresh the binding, so the source
                ' is cleared and set again to make the removed names disappear.
                lstTasks.DataSource = allItems

                lstTasks.DataSource = Nothing
                lstTasks.Refresh()
                lstTasks.DataSource = allItems
                lstTasks.Refresh()




            End Using





        Catch ex As Exception
            Debug.Print(ex.ToString)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False if a task is running or any step throws, and True once every task is
    ''' processed; the log is reset so telemetry holds only this run.
    ''' </summary>
    Public Function ConvertScheduledTasks() As Boolean
        _log.Reset()

        Try
            Using ts As New TaskService
                Dim dataDir As String = Path.GetFileName(WindowsIdentity.GetCurrent().Name)
                dataDir = System.IO.Path.Combine(dataDir,Database.DatabaseController.GetCurrentProfile().Name)
                Dim localAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                Dim appDataCommon As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

                '**Hier wordt ervan uitgegaan dat alle taken in de lorvimex root folder passen.
                allItems = ts.FindAllTasks(New Regex("."), True) _
                    .Where(Function(x) x.Folder.Path.Contains("Lorvimex") AndAlso x.Folder.Path.Contains(dataDir)) _
                    .Select(Function(x) x.Name).ToList

                '**Hier wordt ervan uitgegaan dat alle taken in de lorvimex root folder passen.
                allRunningItems = ts.FindAllTasks(New Regex("."), True) _
                    .Where(Function(x) x.Folder.Name.Contains("Lorvimex") AndAlso x.State = TaskState.Running ) _
                    .Select(Function(x) x.Name).ToList

                ' Stops before any task is touched; the user sees the first running task's name.
                If allRunningItems.Count > 0 Then
                    MsgBox(allRunningItems.First)
                    Return False
                End If

                For Each strTask In allItems

                    Dim t As Task = ts.FindTask(strTask, True)
                    _log.Info("Task is {0}", t.Name)

                    ' Only the first action is examined and rewritten.
                    Dim execAction As ExecAction = t.Definition.Actions.First


                    Dim parser As New CommandLineParser()

                    _log.Info("Arguments are {0}", execAction.Arguments)
                    parser.CommandLine = execAction.Arguments
                    parser.Parse()

                    ' A task with no database value gives Nothing here, so the ToLower below
                    ' throws, and the outer Catch ends the whole conversion.
                    Dim databasePath = parser.GetArgument("database").Values.FirstOrDefault
                    ' A database at the common app data default path that is not the open database
                    ' may be deleted on the user's consent; the File.Exists check below then sends
                    ' the task to be repointed or removed.
                    If databasePath.ToLower.Equals(Path.Combine(appDataCommon, "Caltetor\Lorvimex\lorvimex.db").ToLower) Then
                        If Not Database.DatabaseController.DatabaseFile().ToLower.Equals(databasePath.ToLower) AndAlso MsgBox("Er is een database gevonden die waarschijnlijk door een fout is aangemaakt" & vbCrLf & "Deze bevindt zich hier: " & Chr(34) & databasePath & Chr(34) & "Dit is niet de huidige database die u geopend heeft. Wilt u dat Lorvimex deze verwijdert?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            IO.File.Delete(databasePath)

                        End If

                    End If

                    _log.Info("Path is {0}", databasePath)
                    Dim changed = False
                    ' A missing database is handled in three ways: the same file name as the
                    ' connection string's database points the task to the current database file, a
                    ' file of that name under local app data points it there, and otherwise the
                    ' task is deleted and skipped.
                    If Not File.Exists(databasePath) Then
                        _log.Info("Path does not exists")
                        Dim lastDatabaseFile = Database.DatabaseController.DatabaseFile
                        _log.Info("Last database is {0}", lastDatabaseFile)
                        If Path.GetFileName(databasePath).Equals(Path.GetFileName(Database.DatabaseController.GetFilenameFromConnectionString())) Then
                            _log.Info("New database is {0}", execAction.Arguments.Replace(databasePath, lastDatabaseFile))
                            ' String.Replace is case-sensitive and replaces every occurrence of
                            ' the old path in the argument string, e.g. "-database D:\old\shop.db"
                            ' becomes "-database" followed by the current DatabaseFile value.
                            execAction.Arguments = execAction.Arguments.Replace(databasePath, lastDatabaseFile)
                            changed = True
                        ElseIf File.Exists(Path.Combine(localAppData, "Caltetor\Lorvimex", Path.GetFileName(databasePath))) Then
                            _log.Info("File exists on new location")
                            _log.Info("New database is {0}", execAction.Arguments.Replace(databasePath, Path.Combine(localAppData, "Caltetor\Lorvimex", Path.GetFileName(databasePath))))
                            execAction.Arguments = execAction.Arguments.Replace(databasePath, Path.Combine(localAppData, "Caltetor\Lorvimex", Path.GetFileName(databasePath)))
                            changed = True

                        Else
                            _log.Info("Delete task")
                            ts.RootFolder.DeleteTask(t.Path, False)
                            Continue For
                        End If
                    End If

                    ' The comparison ignores case but not quotes, so a stored unquoted path
                    ' containing spaces never matches the quoted result and is rewritten.
                    If Not execAction.Path.Equals(GetApplicationShortcut(),StringComparison.InvariantCultureIgnoreCase) Then
                        _log.Info("Exe path is {0}", execAction.Path)
                        execAction.Path = GetApplicationShortcut()
                        ' The quotes are removed so GetDirectoryName gets a plain path for the
                        ' working directory.
                        execAction.WorkingDirectory = Path.GetDirectoryName(GetApplicationShortcut.Replace("""", ""))
                        changed = True
                    Else
                        _log.Info("Exe path is the same")
                    End If

                    ' Only changed tasks are registered again, but telemetry is sent on every pass
                    ' with the log built up so far.
                    If changed Then
                        UpdateTask(ts, t)
                    End If
                    Core.Lorvimex.SendTelemetry("Scheduled Tasks", "Repair", _log.GetLog(), True)
                Next


            End Using
            Return True
        Catch ex As Exception
            Debug.Print(ex.ToString)
            MsgBox(ex.Message)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Tries the shared stored password, then the per-user backup, saving whichever works; after
    ''' both fail it asks the user and loops, retrying the shared password first and then the typed
    ''' one, until one works or the prompt returns empty, which leaves the task unregistered.
    ''' </summary>
    Public Sub UpdateTask(service As TaskService, task As Task)
        Dim password = Mainform.GetWindowsPassword("windowsPassword")
        Dim passwordBackup = Mainform.GetWindowsPassword("windowsPassword-" & task.Definition.Principal.UserId)
        Dim success = False
        While Not success
            Try
                ' TaskCreation.Update replaces the definition at the same path, and Password logon
                ' stores the credentials with the task.
                service.RootFolder.RegisterTaskDefinition(
                        task.Path,
                        task.Definition,
                        TaskCreation.Update,
                        task.Definition.Principal.UserId,
                        password,
                        TaskLogonType.Password,
                        Nothing)
                Mainform.SaveWindowsPassword("windowsPassword", password)
                ' On success the shared password is also stored under the per-user key, so the
                ' backup matches.
                Mainform.SaveWindowsPassword("windowsPassword-" & task.Definition.Principal.UserId, password)
                success = True
            Catch ex As Exception
                Try
                    service.RootFolder.RegisterTaskDefinition(
                            task.Path,
                            task.Definition,
                            TaskCreation.Update,
                            task.Definition.Principal.UserId,
                        passwordBackup,
                            TaskLogonType.Password,
                            Nothing)
                    Mainform.SaveWindowsPassword("windowsPassword-" & task.Definition.Principal.UserId, passwordBackup)
                    success = True
                Catch ex2 As Exception
                    success = False
                End Try

            End Try

            If (Not success) Then
                ' Only the backup is replaced, so the next pass still tries the shared password
                ' before the typed one.
                passwordBackup = Mainform.ShowPasswordDialog("Dit is nodig om de taak aan te kunnen maken onder uw huidig account", "Vul uw Windows wachtwoord in")
                If String.IsNullOrEmpty(passwordBackup) Then Exit While
            End If
        End While
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ConvertScheduledTasks() Then MsgBox("Gelukt")
    End Sub

    ''' <summary>
    ''' Rebinds the list, builds the scheduled tasks and the duplicate-removal task again for the
    ''' first account whose plugin name contains the fixed text, then reloads the task list.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Using ts = New TaskService()
            lstTasks.DataSource = allItems

            lstTasks.DataSource = Nothing
            lstTasks.Refresh()
            lstTasks.DataSource = allItems
            lstTasks.Refresh()
        End Using
        Mainform.CreateScheduledTasks(Database.DatabaseController.GetAccounts(0).Where(Function(x) x.Plugin.ToLower.Contains("marktplaats")).FirstOrDefault, False, True)
        Mainform.CreateDeleteDuplicateScheduledTask(Database.DatabaseController.GetAccounts(0).Where(Function(x) x.Plugin.ToLower.Contains("marktplaats")).FirstOrDefault)

        MsgBox("Gelukt")
        LoadAllTasks()
    End Sub


    ''' <summary>
    ''' Builds only the duplicate-removal task for that same first matching account, then reloads
    ''' the list.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Mainform.CreateDeleteDuplicateScheduledTask(Database.DatabaseController.GetAccounts(0).Where(Function(x) x.Plugin.ToLower.Contains("marktplaats")).FirstOrDefault)
        LoadAllTasks()
    End Sub
End Class
