Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Engine.Database

''' <summary>
''' Backups of the open SQLite database in the backup folder, named
''' "adscanbackup-[protected-|upgrade-]{databaseid}-{yyyyMMddHHmmss}.db". Protected and upgrade
''' backups are never pruned; of the others the newest "numberOfBackupsToKeep" are kept.
''' </summary>
Public Class AutoBackup
    Private Shared ReadOnly NamePattern As New Regex("^adscanbackup-(protected-|upgrade-)?([0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12})-(\d{14})\.db$", RegexOptions.IgnoreCase)

    Public Class BackupFile
        Public Property Filename As String
        Public Property DatabaseId As Guid
        Public Property BackupDate As Date
        Public Property Upgrade As Boolean
        Public Property [Protected] As Boolean
    End Class

    ''' <summary>
    ''' The global setting "backuppath", else the Backups folder beside the program's settings.
    ''' </summary>
    Public Shared Function GetBackupPath() As String
        Return DatabaseController.GetGlobalSetting("backuppath", Path.Combine(Common.GetSettingsPath(), "Backups"))
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function GetDiskFreeSpaceEx(directoryName As String, ByRef freeBytesAvailable As Long, ByRef totalBytes As Long, ByRef totalFreeBytes As Long) As Boolean
    End Function

    ''' <summary>
    ''' Free bytes for the user at path, which may be a network share; False when it can't be read.
    ''' </summary>
    Public Shared Function DriveFreeBytes(folderName As String, ByRef freeBytes As Long) As Boolean
        Dim total, totalFree As Long
        Try
            Return GetDiskFreeSpaceEx(folderName, freeBytes, total, totalFree)
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' Without kernel32 (Mono on Linux) the drive of the path is asked instead.
            Try
                freeBytes = New DriveInfo(Path.GetFullPath(folderName)).AvailableFreeSpace
                Return True
            Catch
                Return False
            End Try
        End Try
    End Function

    ''' <summary>
    ''' The recognised backups in path grouped by database id, newest first; Nothing when the
    ''' folder does not exist.
    ''' </summary>
    Public Shared Function FindBackups(folder As String) As List(Of IGrouping(Of Guid, BackupFile))
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return Nothing
        Return Directory.GetFiles(folder, "adscanbackup-*.db").
            Select(Function(f) ToBackupFile(f)).
            Where(Function(b) b IsNot Nothing).
            OrderByDescending(Function(b) b.BackupDate).
            GroupBy(Function(b) b.DatabaseId).ToList()
    End Function

    Public Shared Function IsLorvimexBackupFile(filename As String) As Boolean
        Return ToBackupFile(filename) IsNot Nothing
    End Function

    Private Shared Function ToBackupFile(filename As String) As BackupFile
        Dim m = NamePattern.Match(Path.GetFileName(filename))
        If Not m.Success Then Return Nothing
        Return New BackupFile With {
            .Filename = filename,
            .DatabaseId = Guid.Parse(m.Groups(2).Value),
            .BackupDate = Date.ParseExact(m.Groups(3).Value, "yyyyMMddHHmmss", CultureInfo.InvariantCulture),
            .Protected = m.Groups(1).Value.ToLower() = "protected-",
            .Upgrade = m.Groups(1).Value.ToLower() = "upgrade-"}
    End Function

    ''' <summary>
    ''' Backs up the open database when forced or when its newest backup is older than
    ''' "backupfrequencyindays" days, then prunes. progress gets (percentage, done).
    ''' </summary>
    Public Shared Function AutoBackup(force As Boolean, progress As Action(Of Integer, Boolean)) As Task
        Return Task.Run(
            Sub()
                Dim folder = GetBackupPath()
                Dim databaseId = Guid.Parse(DatabaseController.GetGlobalSetting("databaseid", ""))
                Dim ownBackups = If(FindBackups(folder)?.FirstOrDefault(Function(g) g.Key = databaseId)?.ToList(), New List(Of BackupFile))
                Dim frequency = CInt(DatabaseController.GetGlobalSetting("backupfrequencyindays", "1"))

                If force OrElse Not ownBackups.Any(Function(b) b.BackupDate > Date.Now.AddDays(-frequency)) Then
                    Directory.CreateDirectory(folder)
                    Dim filename = Path.Combine(folder, $"adscanbackup-{databaseId}-{Date.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture)}.db")
                    DatabaseController.BackupDatabase(filename, Function(pages, remaining, total)
                                                                    progress?.Invoke(If(total = 0, 100, (total - remaining) * 100 \ total), False)
                                                                    Return True
                                                                End Function)
                End If

                ' Only plain backups count towards the number kept.
                Dim keep = CInt(DatabaseController.GetGlobalSetting("numberOfBackupsToKeep", "1"))
                Dim plain = FindBackups(folder)?.FirstOrDefault(Function(g) g.Key = databaseId)?.Where(Function(b) Not b.Protected AndAlso Not b.Upgrade)
                If plain IsNot Nothing Then
                    For Each old In plain.Skip(keep)
                        File.Delete(old.Filename)
                    Next
                End If
                progress?.Invoke(100, True)
            End Sub)
    End Function
End Class
