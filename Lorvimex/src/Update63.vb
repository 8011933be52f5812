' Runs database update 63, which deletes ads whose HIDDEN flag is 0, and separately relocates
' application data files. The relocation kills other instances, moves the selection file and the
' database, sweeps known folders through MoveFiles and MoveFile, then prunes empty folders.
' PathUpgrade.log, written by MoveFile, and PathUpgradeComplete.log, written after a full pass,
' make later calls return early.
Imports System.Data.SQLite
Imports System.IO
Imports System.Xml.Linq
Imports Core.Common
Imports PluginFrameWork
Imports Engine.Database

Public Class Update63
  Public Shared Sub DoUpdates(showStatus As Action(Of String, Integer))
    showStatus.Invoke("Localappdata", 63)

    ' Same statement as update 62; DoUpdates does not call the file relocation below.
    DatabaseController.Execute(
  <!--

DELETE FROM ADS WHERE HIDDEN = 0;

-->.Trim)
  End Sub

#Region "UpdateDatabase"
  ''' <summary>
  ''' Collects the app's files from the roaming, common and local app-data folders into
  ''' LocalAppData\Caltetor\Lorvimex, then removes the source folders that end up empty.
  ''' </summary>
  Public Shared Sub FindAndMoveLocalAppdataFiles()
    Dim LocalAppdata As String = Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
    Dim RoamingAppdata As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
    Dim CommonAppdata As String = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)

    Dim destinationFolder = Path.Combine(LocalAppdata, "Caltetor\Lorvimex")
    If File.Exists(Path.Combine(destinationFolder, "PathUpgrade.log")) Then Return ' Do not do this if the log files exists, from pervious runs

    Try
      Dim currentProcess = Process.GetCurrentProcess

      ' Other Lorvimex and BelvaVel instances are killed so they do not hold files open during
      ' the moves. The current process is excluded by Id.
      For Each oldProcess In Process.GetProcessesByName("Lorvimex").Union(Process.GetProcessesByName("BelvaVel") _
        ).Where(Function(x) Not x.Id.Equals(currentProcess.Id))
        oldProcess.Kill()
      Next

      ' Checked only after the kills, so a run that finds this marker but no PathUpgrade.log,
      ' because no file was moved, still ends other instances.
      If File.Exists(Path.Combine(destinationFolder, "PathUpgradeComplete.log")) Then Return

      If Not Directory.Exists(destinationFolder) Then
        Directory.CreateDirectory(destinationFolder)
      End If

      If File.Exists(Path.Combine(CommonAppdata, "Caltetor\selectedDatabase.txt")) Then
        ' An existing selection file in the destination is kept as selectedDatabase.txt.old, so
        ' the common one can take its name without MoveFile adding a Copy of prefix.
        If File.Exists(Path.Combine(destinationFolder, "selectedDatabase.txt")) Then
          File.Move(Path.Combine(destinationFolder, "selectedDatabase.txt"), Path.Combine(destinationFolder, "selectedDatabase.txt.old"))
        End If
          MoveFile(New FileInfo(Path.Combine(CommonAppdata, "Caltetor\selectedDatabase.txt")), Path.Combine(destinationFolder, "selectedDatabase.txt"))
      End If

      Dim selectedDatabase = DatabaseController.DatabaseFile()

      If selectedDatabase <> "" Then
        Dim selectedDatabaseFilename = Path.GetFileName(selectedDatabase)

        ' Only databases under one of the three app-data roots move, and ones already under the
        ' destination stay; File.Move adds no Copy of renaming or log line.
        If selectedDatabase.Contains(LocalAppdata) Or selectedDatabase.Contains(RoamingAppdata) Or selectedDatabase.Contains(CommonAppdata) Then
          If Not selectedDatabase.StartsWith(destinationFolder) Then
            File.Move(selectedDatabase, Path.Combine(destinationFolder, selectedDatabaseFilename))
            Common.SaveLastDatabase(Path.Combine(destinationFolder, selectedDatabaseFilename), "0")
          End If
        End If
      End If


      ' Removing the cache subfolder lets the local Lorvimex folder become empty after its
      ' top-level files move, so DeleteEmptyDirs can delete it.
      If Directory.Exists(Path.Combine(LocalAppdata, "Lorvimex", "cache")) Then
        Directory.Delete(Path.Combine(LocalAppdata, "Lorvimex", "cache"), True) ' Note: we do not care about the cache items, remove them all 
      End If

      ' MoveFiles takes only top-level files. The Caltetor\Lorvimex folder under common data
      ' therefore goes into Backups, separate from its parent folder.
      MoveFiles(Path.Combine(CommonAppdata, "Lorvimex"), destinationFolder)
      MoveFiles(Path.Combine(CommonAppdata, "Caltetor"), destinationFolder)
      MoveFiles(Path.Combine(CommonAppdata, "Caltetor", "Lorvimex"), Path.Combine(destinationFolder, "Backups"))
      MoveFiles(Path.Combine(RoamingAppdata, "Lorvimex"), destinationFolder)
      MoveFiles(Path.Combine(RoamingAppdata, "Caltetor"), destinationFolder)
      MoveFiles(Path.Combine(RoamingAppdata, "Caltetor", "Lorvimex"), destinationFolder)
      MoveFiles(Path.Combine(LocalAppdata, "Lorvimex"), destinationFolder)
      ' Only the top-level files of local Caltetor move, so the destination, which is its Lorvimex
      ' subfolder, is never moved into itself.
      MoveFiles(Path.Combine(LocalAppdata, "Caltetor"), destinationFolder)

      MoveFile(New FileInfo(Path.Combine(RoamingAppdata, "log.txt")), Path.Combine(destinationFolder, "log.txt"))
      MoveFile(New FileInfo(Path.Combine(RoamingAppdata, "errorsLorvimex.log")), Path.Combine(destinationFolder, "errorsLorvimex.log"))
      MoveFile(New FileInfo(Path.Combine(RoamingAppdata, "adscanlog.db")), Path.Combine(destinationFolder, "adscanlog.db"))

      Try

        DeleteEmptyDirs(Path.Combine(LocalAppdata, "Lorvimex"))
        DeleteEmptyDirs(Path.Combine(RoamingAppdata, "Lorvimex"))
        DeleteEmptyDirs(Path.Combine(CommonAppdata, "Lorvimex"))
        DeleteEmptyDirs(Path.Combine(LocalAppdata, "Caltetor"))
        DeleteEmptyDirs(Path.Combine(RoamingAppdata, "Caltetor"))
        DeleteEmptyDirs(Path.Combine(CommonAppdata, "Caltetor"))
      Catch ex As Exception
      End Try

      ' This is the marker that the check after the process kills reads on the next call.
      File.AppendAllText(Path.Combine(destinationFolder, "PathUpgradeComplete.log"), "SUCCESS")

      If Not Directory.Exists(Path.Combine(destinationFolder, "Backups")) Then
        Directory.CreateDirectory(Path.Combine(destinationFolder, "Backups"))
      End If

    Catch ex As Exception
      ' Any failure in the steps above lands here; the message is appended without a line break
      ' and the complete marker is not written.
      File.AppendAllText(Path.Combine(destinationFolder, "PathUpgradeErrors.log"), ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Post-order recursion: subfolders are pruned before their parent is checked, so empty A\B\C
  ''' goes as C, B, then A.
  ''' </summary>
  Private Shared Sub DeleteEmptyDirs(dir As String)
    If String.IsNullOrEmpty(dir) Then Throw New ArgumentException( _
        "Starting directory is a null reference or an empty string", _
        "dir")
    Try
      For Each d In Directory.EnumerateDirectories(dir)
        DeleteEmptyDirs(d)
      Next

      Dim entries = Directory.EnumerateFileSystemEntries(dir)
      If Not entries.Any Then
        Try
          Directory.Delete(dir)
        Catch ex As UnauthorizedAccessException
        Catch ex As DirectoryNotFoundException
        End Try

      End If
    Catch ex As UnauthorizedAccessException
    End Try
  End Sub

  ''' <summary>
  ''' Only the top-level files of oldPath move; subfolders and their contents stay behind, and a
  ''' missing oldPath does nothing.
  ''' </summary>
  Private Shared Sub MoveFiles(oldPath, newPath)
    Dim oldFolder As DirectoryInfo = New DirectoryInfo(oldPath)
    If Directory.Exists(oldPath) Then
      For Each file As FileInfo In oldFolder.GetFiles
        MoveFile(file, Path.Combine(newPath, file.Name))
      Next
    End If
  End Sub

  Private Shared Sub MoveFile(oldFile As FileInfo, newFile As String)
    ' Same path as the marker checked at the start of FindAndMoveLocalAppdataFiles, so after the
    ' first logged move later calls return at once.
    Dim logFile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor\Lorvimex", "PathUpgrade.log")

    Dim destinationFolder = Path.GetDirectoryName(newFile)
    If Not Directory.Exists(destinationFolder) Then Directory.CreateDirectory(destinationFolder)
    Dim destinationFile As String = Path.Combine(destinationFolder, oldFile.Name)

    ' Name clashes add a prefix until the name is free: with log.txt taken, the move goes to Copy
    ' of log.txt, then Copy of Copy of log.txt.
    While File.Exists(destinationFile)
      destinationFile = Path.Combine(Path.GetDirectoryName(newFile), "Copy of " + Path.GetFileName(destinationFile))
    End While

    If oldFile.Exists Then
      ' The entry is written before the move and SUCCESS after it, so a failed move leaves a line
      ' without SUCCESS while its exception reaches the caller.
      File.AppendAllText(logFile, "Move file """ & oldFile.FullName & """ to """ & destinationFile & """")
      oldFile.MoveTo(destinationFile)
      File.AppendAllText(logFile, " SUCCESS" + vbNewLine)
    End If

  End Sub

#End Region
End Class
