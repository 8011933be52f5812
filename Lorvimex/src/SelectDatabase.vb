' Lets the user choose a database connection, which can be a MySQL "server=" string, a PostgreSQL
' "host=" string or a SQLite file path, together with a license key, then opens it and records it
' in a connection history. On load the history is read, the current connection is shown, and
' GetKey looks up a key for the default database. The grid, the browse button and the clipboard
' button fill txtConnectionString and txtKey, and btnAddConnection_Click passes them to the shared
' OpenDatabase. GetKey and OpenDatabase both save the factory's database type, connection string
' and key on an Undo unit before changing them, and both go through GetConnectionInfo, which
' classifies the string and calls SetupConnection. OpenDatabase reports its result through the
' shared Filename and Key properties and the default instance's DialogResult, and writes the
' history and the last database; the other handlers show or hide group panels and resize the form.
Imports Engine

Public Class SelectDatabase

    Public Shared Property Filename As String
    Public Shared Property Key As String

    ''' <summary>
    ''' History entries loaded in the Load handler and reversed from the order GetDatabaseHistory
    ''' returns; GetKey searches this list with Find, so it needs Load to have run first, and for a
    ''' duplicate connection string the entry stored last in the history wins.
    ''' </summary>
    Private Property files As List(Of Database.ConnectionConfigLine)
    Public Shared Property EnableFreeKey As Boolean
    Public Property SelectedDatabase As String

    Private Sub SelectDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnFreeKey.Visible = False
        ' The ?. operator yields Nothing when the history call returns Nothing, and the whole
        ' block below is then skipped.
        files = Database.Common.GetDatabaseHistory()?.ToList()
        If files IsNot Nothing Then
            files.Reverse()

            ' For MySQL the displayed selection is the raw connection string; for every other type
            ' it is the database file path from DatabaseController.
            If Database.Factory.GetDatabaseType = Database.Factory.DatabaseType.MySql Then
                SelectedDatabase = Database.Factory.Connectionstring
            Else
                SelectedDatabase = Database.DatabaseController.DatabaseFile()
            End If

            GridControl1.DataSource = Database.Common.GetDatabaseHistory().ToList()
        End If

        If files.Count = 0 And String.IsNullOrEmpty(GetLicenseFromClipboard()) Then
            txtConnectionString.Text = Database.DatabaseController.DefaultLorvimexDb
            txtKey.Text = "Vul hier uw licentiesleutel in..."
            txtKey.SelectAll()
        End If

        Me.text = "Selecteer uw database"
        TextEditSelectedDb.Text = SelectedDatabase
        txtConnectionString.Text = SelectedDatabase
        ' Besides returning a key, GetKey switches the controller's connection string to the
        ' default database through SetConnectionString.
        txtKey.Text = GetKey(Database.DatabaseController.DefaultLorvimexDb)
        HidePanels()
    End Sub

    ''' <summary>
    ''' Returns the key stored with this connection string in the history. When there is none, or it
    ''' is "0", it returns whatever FigureOutActiveLicense reports after the controller has been
    ''' pointed at the target. Example: a string with no matching history entry makes Find return
    ''' Nothing, ?.Key gives Nothing, and the lookup falls through to FigureOutActiveLicense.
    ''' </summary>
    Public Function GetKey(filename As String) As String
        Dim licenseKey = ""
        ' Each saved setting is pushed together with a lambda that writes the saved value back to
        ' where it came from.
        Using unit = New Undo()
            Dim savVariable = Database.Factory.CurrentDatabaseType
            unit.Push(Of Object)(savVariable, Sub(org) Database.Factory.CurrentDatabaseType = org)
            Dim savDatabaseFile = Database.Factory.Connectionstring
            unit.Push(Of Object)(savDatabaseFile, Sub(org) Database.Factory.Connectionstring = org)
            Dim savKey = Database.DatabaseController.Key
            unit.Push(Of Object)(savKey, Sub(org) Database.DatabaseController.Key = org)
            Database.DatabaseController.SetProfileId(0)

            Dim uc As Boolean = False
            ' OnFinal builds a connection from whatever connection string, key and type are
            ' current when it runs, as long as uc is False and a key is set. It passes Nothing
            ' where GetConnectionInfo passes the database update callback.
            unit.OnFinal = Sub()
                               If Not uc AndAlso Not String.IsNullOrEmpty(Database.DatabaseController.Key) Then
                                   Database.DatabaseController.SetupConnection(New Engine.LiteDb.LicenseConnectionInfo() With {.ConnectionString = Database.Factory.Connectionstring, .LicenseKey = Database.DatabaseController.Key, .DbType = Database.Factory.GetDatabaseType}, Nothing)
                               End If
                           End Sub

            Dim value As Engine.LiteDb.LicenseConnectionInfo
            Try
                ' Errors from this attempt are swallowed and value is rebuilt below regardless, so
                ' a failing SetupConnection here does not stop the key lookup.
                value = GetConnectionInfo(filename, licenseKey)
            Catch e As Exception
            End Try
            value = New Engine.LiteDb.LicenseConnectionInfo
            licenseKey = files.Find(Function(x) x.ConnectionString.Equals(filename))?.Key
            ' This prefix test is case-sensitive, so only a lowercase "server=" string takes the
            ' MySQL branch here; every other string is read by the SQLite helper.
            If filename.StartsWith("server=") Then
                value = New Engine.LiteDb.LicenseConnectionInfo With {.ConnectionString = filename, .DbType = Database.Factory.DatabaseType.MySql, .LicenseKey = licenseKey}
            Else
                value = Database.Common.GetLicenseConnectionInfoFromSqliteFile(filename)
            End If
            ' Points the controller at the target so that FigureOutActiveLicense below reads from
            ' it.
            Database.DatabaseController.SetConnectionString(value.ConnectionString, value.DbType)
            If String.IsNullOrEmpty(licenseKey) OrElse licenseKey = "0" Then
                licenseKey = Database.DatabaseController.FigureOutActiveLicense
            End If
        End Using
        Return licenseKey
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Classifies the string by a case-insensitive prefix: "Server=db1;..." becomes MySQL,
    ''' "Host=pg1;..." becomes PostgreSQL, and anything else, such as a file path, is read through
    ''' the SQLite helper. It then calls SetupConnection with a callback that runs
    ''' DatabaseUpdates.Process and returns the info it built; exceptions from SetupConnection reach
    ''' the caller.
    ''' </summary>
    Private Shared Function GetConnectionInfo(filename As String, licenseKey As String) As Engine.LiteDb.LicenseConnectionInfo
        Dim value As Engine.LiteDb.LicenseConnectionInfo
        If filename.ToLower.StartsWith("server=") Then
            value = New Engine.LiteDb.LicenseConnectionInfo With {.ConnectionString = filename, .DbType = Database.Factory.DatabaseType.MySql, .LicenseKey = licenseKey}
        ElseIf filename.ToLower.StartsWith("host=") Then
            value = New Engine.LiteDb.LicenseConnectionInfo With {.ConnectionString = filename, .DbType = Database.Factory.DatabaseType.PostgreSql, .LicenseKey = licenseKey}
        Else
            value = Database.Common.GetLicenseConnectionInfoFromSqliteFile(filename)
            ' Only the connection string is kept from the file-derived info; the type is forced to
            ' Sqlite and the key comes from the argument.
            value = New Engine.LiteDb.LicenseConnectionInfo With {.ConnectionString = value.ConnectionString, .DbType = Database.Factory.DatabaseType.Sqlite, .LicenseKey = licenseKey}
        End If
        If Not Guid.TryParse(licenseKey, New Guid()) Then
            licenseKey = GetLicenseFromClipboard()
        End If
        Database.DatabaseController.SetupConnection(value, Sub()
                                                               Updates.DatabaseUpdates.Process()
                                                           End Sub)
        Return value
    End Function

    ''' <summary>
    ''' Returns the clipboard text as a GUID in lowercase hyphenated form, or an empty string when
    ''' it does not parse; for example "{0F8FAD5B-D9CB-469F-A165-70867728950E}" comes back without
    ''' braces and in lowercase.
    ''' </summary>
    Private Shared Function GetLicenseFromClipboard() As String
        Dim licenseKey = ""
        Dim t = Clipboard.GetText
        If Guid.TryParse(t, New Guid()) Then
            Dim g = Guid.Parse(Clipboard.GetText)
            licenseKey = g.ToString
        End If
        Return licenseKey
    End Function

    Private Sub btnAddConnection_Click(sender As Object, e As EventArgs) Handles btnAddConnection.Click
        ' Both the connection string and the key must be non-blank before anything is opened.
        If String.IsNullOrWhiteSpace(txtConnectionString.Text) Or String.IsNullOrWhiteSpace(txtKey.Text) Then
            MsgBox("Niet alle vereiste velden ingevuld")
        Else
            Try
                ' The license is read before the switch so that the key of the previous database
                ' can be compared with the new one afterwards.
                Dim oldlicense = Database.DatabaseController.GetLicenseFromDatabase()
                OpenDatabase(txtConnectionString.Text, txtKey.Text)
                If oldlicense IsNot Nothing Then
                    If Not txtKey.Text.ToLower.Equals(oldlicense.Terms.Key.ToString.ToLower) AndAlso oldlicense.Terms.Name.Equals("Free key") Then ' dit was de oude gebruikte freekey, verwijder uit geschiedenis
                        Dim history = Database.Common.GetDatabaseHistory().ToList()
                        history.Remove(history.Where(Function(c) c.Key.ToLower.Equals(oldlicense.Terms.Key.ToString.ToLower)).First())
                        ' The remaining entries are copied in order into a new FixedSizedQueue
                        ' constructed with 10, and that queue is saved as the history.
                        Dim newhistory = New Engine.Database.FixedSizedQueue(Of Engine.Database.ConnectionConfigLine)(10)
                        For Each item In history
                            Call newhistory.Enqueue(item)
                        Next
                        Call Database.Common.SaveDatabaseHistory(newhistory)
                    End If
                End If
            Catch ex As Exception
                ' Errors are routed by message text: one containing "geldig" opens the
                ' LorvimexExpired form modally with that text, one containing "taken" gets the
                ' key-in-use explanation, and any other is shown as it is.
                If ex.Message.Contains("geldig") Then
                    LorvimexExpired.Text = ex.Message
                    LorvimexExpired.ShowDialog(Me)
                Else
                    If ex.Message.Contains("taken") Then
                        MsgBox("Deze sleutel is al in gebruik door een andere database." & vbCrLf &
                               "Neem contact op met support als u de sleutel wilt ontkoppelen." & vbCrLf &
                               "De oude gekoppelde database zal hierna niet meer werken")
                    Else
                        MsgBox(ex.Message)
                    End If
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens a MySQL, PostgreSQL or SQLite target. It returns False only for a file that no longer
    ''' exists while the history has entries, and True on success. Other errors are rethrown, and
    ''' Finally always closes the splash. Because the method is Shared, it works on the form's
    ''' default instance.
    ''' </summary>
    Public Shared Function OpenDatabase(ByVal filename As String, key As String) As Boolean

        Try
            ' Example: "C:\old\a.db" that no longer exists is refused when the history has
            ' entries, but with an empty history it passes and the SQLite branch below substitutes
            ' the default database.
            If Not filename.ToLower.StartsWith("server") AndAlso
               Not filename.ToLower.StartsWith("host") AndAlso
               Not IO.File.Exists(filename) AndAlso
               Database.Common.GetDatabaseHistory().ToList.Any Then
                MsgBox("Database bestaat niet meer")
                Return False
            End If

            Mainform.ShowSplash(SelectDatabase)
            Using unit = New Undo()

                Dim savVariable = Database.Factory.CurrentDatabaseType
                unit.Push(Of Object)(savVariable, Sub(org) Database.Factory.CurrentDatabaseType = org)
                Dim savDatabaseFile = Database.Factory.Connectionstring
                unit.Push(Of Object)(savDatabaseFile, Sub(org) Database.Factory.Connectionstring = org)
                Dim savKey = Database.DatabaseController.Key
                unit.Push(Of Object)(savKey, Sub(org) Database.DatabaseController.Key = org)

                ' done is set only after GetConnectionInfo and Commit succeed, so OnFinal rebuilds
                ' a connection from the current settings only when those steps did not complete.
                Dim done As Boolean = False
                unit.OnFinal = Sub()
                                   If Not done AndAlso Not String.IsNullOrEmpty(Database.DatabaseController.Key) Then
                                       Database.DatabaseController.SetupConnection(New Engine.LiteDb.LicenseConnectionInfo() With {.ConnectionString = Database.Factory.Connectionstring, .LicenseKey = Database.DatabaseController.Key, .DbType = Database.Factory.GetDatabaseType}, Nothing)
                                   End If
                               End Sub


                Dim aes As SimpleAes = New SimpleAes()
                Dim cs As String = "CS:" + aes.Encrypt(filename)
                Dim returnvalue = filename
                ' Input carrying a "CS:" prefix is decrypted with SimpleAes before it is
                ' classified.
                If returnvalue.StartsWith("CS:") Then
                    returnvalue = aes.Decrypt(returnvalue.Substring(3))
                End If
                ' Unlike GetConnectionInfo, these tests do not require "=" after the prefix.
                If returnvalue.ToLower.StartsWith("server") Then
                    Database.Factory.CurrentDatabaseType = Database.Factory.DatabaseType.MySql
                    Database.Factory.Connectionstring = returnvalue
                ElseIf returnvalue.ToLower.StartsWith("host") Then
                    Database.Factory.CurrentDatabaseType = Database.Factory.DatabaseType.PostgreSql
                    Database.Factory.Connectionstring = returnvalue
                Else
                    Database.Factory.CurrentDatabaseType = Database.Factory.DatabaseType.Sqlite
                    ' A missing SQLite file is replaced by the default database. If that is
                    ' missing too, "lorvimex.db" is copied from the current working directory.
                    If Not IO.File.Exists(returnvalue) Then
                        returnvalue = Database.DatabaseController.DefaultLorvimexDb
                        If Not IO.File.Exists(returnvalue) Then
                            System.IO.File.Copy("lorvimex.db", returnvalue)
                        End If
                    End If
                End If
                ' Builds and opens the connection; an exception here skips Commit, the published
                ' results and the history update.
                Dim lcInfo As Engine.LiteDb.LicenseConnectionInfo = GetConnectionInfo(returnvalue, key)

                unit.Commit()
                done = True
                ' Results are published through the shared Filename and Key properties and the
                ' default instance's DialogResult.
                SelectDatabase.Filename = returnvalue
                SelectDatabase.Key = lcInfo.LicenseKey.ToString
                SelectDatabase.DialogResult = DialogResult.OK

                Dim q = Database.Common.GetDatabaseHistory()
                For Each item In q
                    ' Null keys are normalised to "" so that the Equals call in the search below
                    ' never runs on a null Key.
                    If String.IsNullOrEmpty(item.Key) Then
                        item.Key = ""
                    End If
                Next
                ' An entry counts as already present when its key equals the key passed in and its
                ' connection string matches either the factory connection string or the
                ' controller's database file.
                Dim bestaat = q.ToList.Find(Function(x) (x.ConnectionString.Equals(Database.Factory.Connectionstring) Or x.ConnectionString.Equals(Database.DatabaseController.DatabaseFile)) AndAlso x.Key.Equals(key))
                If bestaat Is Nothing Then
                    ' The history stores the string as it was passed in (filename), not the
                    ' resolved returnvalue, together with the key from the resolved connection
                    ' info.
                    Dim entry = New Engine.Database.ConnectionConfigLine With {.ConnectionString = filename, .Key = lcInfo.LicenseKey.ToString}
                    q.Enqueue(entry)
                    ' Entries without a key are removed from the queue before it is saved.
                    For Each item In q.Where(Function(x) String.IsNullOrEmpty(x.Key))
                        q.TryDequeue(item)
                    Next
                    Call Database.Common.SaveDatabaseHistory(q)
                    Call Database.Common.SaveLastDatabase(filename, lcInfo.LicenseKey.ToString)
                End If

                SelectDatabase.Close()

                Call Database.Common.SaveDatabaseHistory(q)
                Call Database.Common.SaveLastDatabase(filename, lcInfo.LicenseKey.ToString)
            End Using
            Return True
        Catch ex As Exception
            Throw
        Finally
            Mainform.CloseSplash()
        End Try
    End Function

    ''' <summary>
    ''' Persists the active DevExpress skin name and the current profile id through
    ''' DatabaseController.
    ''' </summary>
    Public Shared Sub CloseDatabase()
        Call Database.DatabaseController.SaveSetting("skin", DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveSkinName, False)
        Call Database.DatabaseController.UpdateActiveProfileId(Database.DatabaseController.GetProfileId())
    End Sub

    ''' <summary>
    ''' Picks a SQLite file and decides what to do from its name and from whether the default
    ''' database exists. An upgrade backup is copied over the default after confirmation, the log
    ''' database is refused, and the default file itself is refused as already loaded; otherwise the
    ''' ImportDatabase dialog chooses between overwrite, copy and open. When no default exists yet,
    ''' the chosen file is copied to the default location.
    ''' </summary>
    Private Sub btnBrowseConnectionstring_Click(sender As Object, e As EventArgs) Handles btnBrowseConnectionstring.Click
        Try
            Dim fdlg = New OpenFileDialog()
            fdlg.InitialDirectory = IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor\Lorvimex")
            fdlg.Filter = "Database file|*.db;*.db3"
            If fdlg.ShowDialog() <> DialogResult.OK OrElse String.IsNullOrEmpty(fdlg.FileName) Then Exit Sub
            If fdlg.FileName.Contains("adscanbackup-upgrade-") Then
                If IO.File.Exists(Database.DatabaseController.DefaultLorvimexDb) Then
                    If MsgBox($"De file ""{Database.DatabaseController.DefaultLorvimexDb}"" bestaat al{vbCrLf}Wilt u deze overschrijven?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        IO.File.Copy(fdlg.FileName, Database.DatabaseController.DefaultLorvimexDb, True)
                        Mainform.ShowSplash(Me)
                        ' The Integer 0 is converted to the String "0" for the key parameter, the
                        ' same value GetKey treats as no key.
                        OpenDatabase(Database.DatabaseController.DefaultLorvimexDb, 0)
                    End If
                End If
                ' Upgrade backups stop here whether or not they were copied.
                Exit Sub
            End If
            If fdlg.FileName.Contains("adscanlog.db") Then
                MsgBox("Dit is de log database." & vbCrLf & "Deze kunt u niet kiezen")
                Exit Sub
            End If
            If IO.File.Exists(Database.DatabaseController.DefaultLorvimexDb) Then
                If fdlg.FileName.Equals(Database.DatabaseController.DefaultLorvimexDb) Then
                    MsgBox("Deze database is al geladen")
                    Exit Sub
                End If
                If ImportDatabase.ShowDialog = DialogResult.OK Then
                    Select Case ImportDatabase.Result
                        Case "overwrite"
                            IO.File.Copy(fdlg.FileName, Database.DatabaseController.DefaultLorvimexDb, True)
                            Mainform.ShowSplash(Me)
                            OpenDatabase(Database.DatabaseController.DefaultLorvimexDb, 0)
                            ' fdlg.FileName is reassigned in each copying branch so that the
                            ' checks and the key lookup below work on the file that was actually
                            ' opened.
                            fdlg.FileName = Database.DatabaseController.DefaultLorvimexDb
                        Case "copieer"
                            ' The copy keeps the picked file's name, goes into the default
                            ' database's folder and overwrites a file of the same name there.
                            Dim filewithoutpath = IO.Path.GetFileName(fdlg.FileName)
                            Dim destfile = $"{IO.Path.GetDirectoryName(Database.DatabaseController.DefaultLorvimexDb)}\{filewithoutpath}"
                            IO.File.Copy(fdlg.FileName, destfile, True)
                            Mainform.ShowSplash(Me)
                            OpenDatabase(destfile, 0)
                            fdlg.FileName = destfile
                        Case "open"
                            OpenDatabase(fdlg.FileName, 0)
                    End Select
                Else
                    Exit Sub
                End If
            Else
                IO.File.Copy(fdlg.FileName, Database.DatabaseController.DefaultLorvimexDb, True)
                Mainform.ShowSplash(Me)
                OpenDatabase(Database.DatabaseController.DefaultLorvimexDb, 0)
                fdlg.FileName = Database.DatabaseController.DefaultLorvimexDb
            End If

            ' Paths containing "Program Files" and files that AutoBackup recognises as backups are
            ' refused here.
            If fdlg.FileName.Contains("Program Files") Or Core.AutoBackup.IsLorvimexBackupFile(fdlg.FileName) Then
                MsgBox("U kunt geen backups gemaakt door Lorvimex selecteren of files uit de Program Files map", MsgBoxStyle.Exclamation, "Geen geldige database")
                Exit Sub
            End If

            txtConnectionString.Text = fdlg.FileName
            Try
                Mainform.ShowSplash(Me)
                ' GetKey errors are swallowed so the dialog stays usable; the key box then keeps
                ' its previous text.
                txtKey.Text = GetKey(fdlg.FileName)
                btnFreeKey.Visible = False
            Catch ex As Exception
            End Try
        Catch ex As Exception
            Throw
        Finally
            Mainform.CloseSplash()
        End Try
    End Sub

    ''' <summary>
    ''' Fills both fields from the clicked history row; a double-click also runs the add handler
    ''' directly, which opens that entry.
    ''' </summary>
    Private Sub GridView1_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView1.RowClick
        Dim cell As Engine.Database.ConnectionConfigLine = GridView1.SelectedRow(Of Engine.Database.ConnectionConfigLine)()
        txtConnectionString.Text = cell.ConnectionString
        txtKey.Text = cell.Key
        If e.Clicks = 2 Then
            btnAddConnection_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnBrowseConnectionstring.Click

    End Sub

    ''' <summary>
    ''' The row whose key equals the controller's key and whose connection string matches the
    ''' current one, either as the file name extracted from it or verbatim, is drawn bold italic;
    ''' every other row is drawn regular.
    ''' </summary>
    Private Sub GridView1_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles GridView1.RowStyle
        Dim cell As Engine.Database.ConnectionConfigLine = CType(GridView1.GetRow(e.RowHandle), Engine.Database.ConnectionConfigLine)
        If cell IsNot Nothing Then
            If cell.Key = Database.DatabaseController.Key AndAlso (cell.ConnectionString = Database.DatabaseController.GetFilenameFromConnectionString(Database.Factory.Connectionstring) Or
                cell.ConnectionString = Database.Factory.Connectionstring) Then
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Bold + FontStyle.Italic)
            Else
                e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Regular)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a GUID from the clipboard into the key box, or reports that none was found.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Dim lickey = GetLicenseFromClipboard()
        If Not String.IsNullOrEmpty(lickey) Then
            txtKey.Text = lickey
        Else
            MsgBox("Geen licentiesleutel op het klembord gevonden")
        End If
    End Sub

    ''' <summary>
    ''' Shows only the key group; SetHeight then resizes the form to include it.
    ''' </summary>
    Private Sub btnChangeKey_Click(sender As Object, e As EventArgs) Handles btnChangeKey.Click
        GroupControlShow.Visible = False
        GroupControlFud.Visible = False
        GroupControlBrowse.Visible = False
        GroupControlKey.Visible = True
        SetHeight()
    End Sub

    Private Sub btnChangeDb_Click(sender As Object, e As EventArgs) Handles btnChangeDb.Click
        GroupControlShow.Visible = False
        GroupControlFud.Visible = False
        GroupControlBrowse.Visible = False
        GroupControlKey.Visible = False
        GroupControlShow.Visible = True
        GroupControlBrowse.Visible = True
        SetHeight()
    End Sub

    ''' <summary>
    ''' btnShow and btnHide swap the Fud and Browse groups, and ShowButtons keeps exactly one of the
    ''' two buttons visible.
    ''' </summary>
    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        GroupControlFud.Visible = True
        GroupControlBrowse.Visible = False
        ShowButtons()
        SetHeight()
    End Sub

    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        GroupControlFud.Visible = False
        GroupControlBrowse.Visible = True
        ShowButtons()
        SetHeight()
    End Sub

    Private Sub ShowButtons()
        btnShow.Visible = Not GroupControlFud.Visible
        btnHide.Visible = GroupControlFud.Visible
    End Sub

    ''' <summary>
    ''' Collapses every optional group so that the form starts at its smallest height.
    ''' </summary>
    Private Sub HidePanels()
        GroupControlShow.Visible = False
        GroupControlFud.Visible = False
        GroupControlBrowse.Visible = False
        GroupControlKey.Visible = False
        SetHeight()
        ShowButtons()
    End Sub

    ''' <summary>
    ''' The height is the sum of the three fixed groups plus the Show and Key groups when they are
    ''' visible; Fud and Browse are not counted. Example: fixed groups of 60, 50 and 40 pixels with
    ''' Show (120) visible give 270.
    ''' </summary>
    Private Sub SetHeight()
        Dim hgt As Integer = 0
        hgt += GroupControlSelected.Height
        hgt += GroupControlMode.Height
        hgt += GroupControlCancel.Height
        If GroupControlShow.Visible Then
            hgt += GroupControlShow.Height
        End If
        If GroupControlKey.Visible Then
            hgt += GroupControlKey.Height
        End If
        Me.Height = hgt
    End Sub

    ''' <summary>
    ''' Keeps the add button hidden while no key is entered, in line with the blank check in
    ''' btnAddConnection_Click.
    ''' </summary>
    Private Sub txtKey_TextChanged(sender As Object, e As EventArgs) Handles txtKey.TextChanged
        If String.IsNullOrEmpty(txtKey.Text) Then
            btnAddConnection.Visible = False
        Else
            btnAddConnection.Visible = True
        End If
    End Sub


End Class
