Imports System.Reflection
Imports System.Windows.Forms
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

Public Class JobsGroupsTests

    ' Starts a click without waiting for it: its handler may open a modal dialog.
    Private Shared Sub ClickLater(host As MainformHost, item As DevExpress.XtraBars.BarItem)
        host.Form.BeginInvoke(New Action(Sub() item.PerformClick()))
    End Sub

    ' The same for a backstage button's Click handler (the backstage is not shown, so Button.PerformClick does nothing).
    Private Shared Sub HandlerLater(host As MainformHost, handler As String)
        Dim method = GetType(Mainform).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic)
        host.Form.BeginInvoke(New Action(Sub() method.Invoke(host.Form, {Nothing, EventArgs.Empty})))
    End Sub

    ' Mainform on a new database; with no account it starts the first-run tour, which a user ends with Stop.
    Private Shared Function OpenHost() As MainformHost
        Dim host = MainformHost.Open()
        host.Click(host.Form.iStop)
        Assert.False(host.Run(Function(f) f.iStop.Enabled))
        Return host
    End Function

    ' Answers the next dialog as a user would: a file dialog gets path typed and confirmed, a folder dialog
    ' path chosen, a MsgBox the button result. Returns the MsgBox text.
    Private Shared Function Answer(host As MainformHost, Optional result As DialogResult = DialogResult.Yes, Optional path As String = Nothing) As String
        Dim dlg = host.WaitForDialog()
        Assert.NotNull(dlg)
        Dim text = MainformHost.DialogText(dlg)
        host.Run(Sub(f)
                     Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
                     Dim owner = dlg.GetType().GetField("owner", flags)?.GetValue(dlg)
                     If TypeOf owner Is FileDialog Then
                         DirectCast(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = path
                         DirectCast(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
                     ElseIf TypeOf owner Is FolderBrowserDialog Then
                         DirectCast(owner, FolderBrowserDialog).SelectedPath = path
                         dlg.DialogResult = DialogResult.OK
                     Else
                         dlg.DialogResult = result
                     End If
                 End Sub)
        Assert.True(host.WaitFor(Function() Not host.Run(Function(f) dlg.Visible)))
        Return text
    End Function

    ' An account and two templates in a shipped Marktplaats category, stored as the program stores them.
    Private Shared Function NewContents(groupId As Long) As List(Of GroupContents)
        Dim category = New Engine.LiteDb.PluginPersistentStorage("Marktplaats").GetPluginObjects(Of PluginCategory)(True).First()
        Dim account As New Account With {.Name = "verkoper@example.org", .Password = "geheim", .Plugin = "Marktplaats"}
        DatabaseController.AddAccount(account)
        Dim result As New List(Of GroupContents)
        For Each title In {"Fiets", "Stoel"}
            Dim template As New Template With {.Title = title, .Description = "<p>" & title & "</p>", .Price = "12,50", .PluginCategories = New List(Of PluginCategory) From {category}}
            DatabaseController.AddTemplate(template)
            Dim content As New GroupContents With {.GroupId = groupId, .Template = template, .Category = template.PluginCategories(0), .Account = account, .Place = False}
            DatabaseController.AddContentToGroup(content)
            result.Add(content)
        Next
        Return result
    End Function

    Private Shared Function Contents(name As String) As List(Of GroupContents)
        Return DatabaseController.GetGroupContent(DatabaseController.GetGroups().Single(Function(g) g.Name = name), False)
    End Function

    ' Job 7: back up through iBackupDatabase; the backstage vault: automatic backup off/on (chkAutoBackup with
    ' AutoBackupTimer_Tick), choose the vault folder (btnBackup), "Nu een backup maken", protect, save as, delete,
    ' restore. Refreshing the vault list after a change goes through RefreshUiAfterDatabaseOpen, which stops at the
    ' licence read (no licence here): the test refreshes it with its licence-free part, UpdateBackupUi.
    <Fact>
    Public Sub BackupAndTheBackupVault()
        Using host = OpenHost()
            Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "lvx-vault-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(dir)
            Dim vault = Function() IO.Directory.GetFiles(dir, "adscanbackup-*").Select(Function(x) IO.Path.GetFileName(x)).OrderBy(Function(x) x).ToList()
            Dim listed = Function() host.Run(Function(f) f.lstBackups.Items.Count)
            ClickLater(host, host.Form.iBackupDatabase)
            Answer(host, path:=IO.Path.Combine(dir, "kopie.db"))
            Assert.True(host.WaitFor(Function() IO.File.Exists(IO.Path.Combine(dir, "kopie.db"))))

            host.Run(Sub(f) f.chkAutoBackup.Checked = True)
            Assert.Equal("1", DatabaseController.GetGlobalSetting("autobackup", ""))
            host.Run(Sub(f) f.chkAutoBackup.Checked = False)
            Assert.Equal("0", DatabaseController.GetGlobalSetting("autobackup", ""))
            HandlerLater(host, "btnBackup_Click")
            Answer(host, path:=dir)
            Assert.Equal(dir, DatabaseController.GetGlobalSetting("backuppath", ""))
            host.Call("AutoBackupTimer_Tick", Nothing, EventArgs.Empty)
            Threading.Thread.Sleep(1000)
            Assert.Empty(vault())
            host.Run(Sub(f)
                         f.chkAutoBackup.Checked = True
                         f.txtBackupCount.Text = "3"
                     End Sub)
            host.Call("AutoBackupTimer_Tick", Nothing, EventArgs.Empty)
            Assert.True(host.WaitFor(Function() vault().Count = 1))
            Threading.Thread.Sleep(1100)
            host.Call("SimpleButton1_Click", Nothing, EventArgs.Empty)
            Assert.True(host.WaitFor(Function() vault().Count = 2))

            ' The vault list, newest first; protect the newest, save the other as, then delete it.
            host.Run(Sub(f) f.UpdateBackupUi())
            Assert.Equal(2, host.Run(Function(f) f.lstBackups.Items.Count))
            host.Run(Sub(f) f.lstBackups.SelectedIndex = 0)
            LicenceStop(Sub() host.Call("btnBackupProtect_Click", Nothing, EventArgs.Empty))
            Assert.StartsWith("adscanbackup-protected-", vault()(1))
            host.Run(Sub(f) f.UpdateBackupUi())
            Assert.EndsWith("(beveiligd)", host.Run(Function(f) f.lstBackups.Items(0).ToString()))
            host.Run(Sub(f) f.lstBackups.SelectedIndex = 1)
            HandlerLater(host, "btnBackupSaveAs_Click")
            Answer(host, path:=IO.Path.Combine(dir, "bewaard.db"))
            Assert.True(host.WaitFor(Function() IO.File.Exists(IO.Path.Combine(dir, "bewaard.db"))))
            LicenceStop(Sub() host.Call("bntBackupDelete_Click", Nothing, EventArgs.Empty))
            Assert.Equal(1, vault().Count)

            ' Restore asks first, then reads the licence key to reopen the database: it stops there, the database stays.
            DatabaseController.CreateGroup(New Group With {.Name = "Na de backup"})
            host.Run(Sub(f)
                         f.UpdateBackupUi()
                         f.lstBackups.SelectedIndex = 0
                     End Sub)
            HandlerLater(host, "btnRestoreBackup_Click")
            Assert.StartsWith("Uw huidige database wordt overschreven", Answer(host, DialogResult.Yes))
            Assert.Null(host.WaitForDialog(1000))
            Assert.Single(DatabaseController.GetGroups())
        End Using
    End Sub

    ' A vault change ends by refreshing the window with RefreshUiAfterDatabaseOpen, which stops at the licence read.
    Private Shared Sub LicenceStop(click As Action)
        Dim stopped = Assert.ThrowsAny(Of Exception)(click)
        Assert.IsType(Of NullReferenceException)(stopped.GetBaseException())
    End Sub

    ' Job 24: export the selected group as .lorvimexGroup (JSON) and as .csv, import each ("Nee": all as new; the
    ' group of that name is replaced), then a corrupt file.
    <Fact>
    Public Sub GroupsExportAndImport()
        Using host = OpenHost()
            Dim page = host.Form.Groups1
            Dim group As New Group With {.Name = "Fietsen"}
            DatabaseController.CreateGroup(group)
            NewContents(group.Id)
            DatabaseController.CreateGroup(New Group With {.Name = "Leeg"})
            host.Run(Sub(f) f.SetVisiblePage(page))
            SelectRows(host, page.gridViewGroups, 0)
            Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "lvx-groups-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(dir)
            Dim json = IO.Path.Combine(dir, "groepen.lorvimexGroup"), csv = IO.Path.Combine(dir, "groepen.csv")
            For Each file In {json, csv}
                ClickLater(host, host.Form.groupExport)
                Answer(host, path:=file)
                Assert.True(host.WaitFor(Function() IO.File.Exists(file) AndAlso IO.Directory.Exists(file & "-images")))
            Next
            Assert.Contains("""Version"": ""1.0""", IO.File.ReadAllText(json))
            Assert.StartsWith("Id,Name,Description,Content", IO.File.ReadAllText(csv))

            For Each item In {Tuple.Create(json, DialogResult.No, 4), Tuple.Create(csv, DialogResult.No, 6)}
                ClickLater(host, host.Form.groupImport)
                Answer(host, path:=item.Item1)
                Assert.StartsWith("Groepen, advertenties en accounts", Answer(host, item.Item2))
                Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Where(Function(x) x.Name = "Fietsen").Count() = 1 AndAlso Contents("Fietsen").Count = 2))
                ' (The served SQLite applies no ON DELETE CASCADE and reuses the highest group id: another group keeps
                ' the recreated group from getting the deleted one's id and with it its left-over ads.)
                DatabaseController.CreateGroup(New Group With {.Name = "Later"})
                Assert.True(Eventually(host, "SELECT COUNT(*) FROM TEMPLATES", item.Item3.ToString()))
            Next

            IO.File.WriteAllText(json, "geen groepen")
            ClickLater(host, host.Form.groupImport)
            Answer(host, path:=json)
            Answer(host, DialogResult.No)
            Assert.StartsWith("Corrupt file", Answer(host))
            Assert.Equal(4, DatabaseController.GetGroups().Count)
        End Using
    End Sub

    ' The database as the test thread sees it can lag the form thread's writes for a moment.
    Private Shared Function Eventually(host As MainformHost, sql As String, expected As String) As Boolean
        Return host.WaitFor(Function() DatabaseController.ExecuteResult(sql).ToString() = expected)
    End Function

    ' Job 8: maintenance. Clean removes unused images and place logs older than 30 days; compress (VACUUM) gives the
    ' freed pages back; "fix last placed" re-saves each ad's hash and removes an ad whose hash can't be made.
    <Fact>
    Public Sub CleanCompressAndFixLastPlaced()
        Using host = OpenHost()
            Dim group As New Group With {.Name = "Fietsen"}
            DatabaseController.CreateGroup(group)
            NewContents(group.Id)
            DatabaseController.Execute("INSERT INTO IMAGES (MD5, IMAGE) VALUES ('ongebruikt', zeroblob(1000000));" &
                                       "INSERT INTO PLACELOG (PLACED) VALUES (DATETIME('now', '-40 day')); INSERT INTO PLACELOG (PLACED) VALUES (DATETIME('now'));")
            Dim size = New IO.FileInfo(host.DatabaseFile).Length
            host.Click(host.Form.btnCleanDatabase)
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM IMAGES", "0"))
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM PLACELOG", "1"))
            host.Click(host.Form.btnCompressDatabase)
            Assert.True(host.WaitFor(Function() New IO.FileInfo(host.DatabaseFile).Length < size - 500000))
            ' An ad whose template is gone has no hash: "fix last placed" takes it out of its group.
            DatabaseController.Execute("DELETE FROM TEMPLATES WHERE TITLE = 'Stoel'")
            host.Click(host.Form.btnFixLastPlaced)
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM GROUPITEMS", "1"))
        End Using
    End Sub

    ' A group "Fietsen" with its two ads marked to place, shown selected on the Groups page.
    Private Shared Function GroupToPlace(host As MainformHost) As Pages.Groups
        Dim group As New Group With {.Name = "Fietsen"}
        DatabaseController.CreateGroup(group)
        For Each content In NewContents(group.Id)
            content.Place = True
            DatabaseController.UpdatePlace(content)
        Next
        Dim page = host.Form.Groups1
        host.Run(Sub(f) f.SetVisiblePage(page))
        SelectRows(host, page.gridViewGroups, 0)
        Return page
    End Function

    ' Job 25: place the selected group online (iPlaceGroup) through the Marktplaats plug-in on the CefSharp stand-in:
    ' the login ends in its timeout, then the credits check stops each ad ("Out of credits" stays in force).
    <Fact>
    Public Sub PlaceGroupStopsAtTheCreditsCheck()
        Using host = OpenHost()
            Dim page = GroupToPlace(host)
            host.Click(host.Form.iPlaceGroup)
            Assert.True(host.Run(Function(f) f.iStop.Enabled))
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.iStop.Enabled), 240000))
            Dim log = host.Run(Function(f) DirectCast(page.gridLog.DataSource, IEnumerable(Of AdLog)).ToList())
            Assert.Contains(log, Function(x) x.Template = "Login")
            For Each title In {"Fiets", "Stoel"}
                Assert.Contains(log, Function(x) x.Template = title AndAlso Not x.Status AndAlso x.Message.StartsWith("Out of credits"))
            Next
            Console.WriteLine(DatabaseController.ExecuteResult("SELECT GROUP_CONCAT(TEMPLATE || ':' || STATUS || ':' || MESSAGE, ' | ') FROM ADLOG"))
            Assert.True(host.WaitFor(Function() CInt(DatabaseController.ExecuteResult("SELECT COUNT(*) FROM ADLOG WHERE MESSAGE LIKE '%Out of credits%'")) > 0))
        End Using
    End Sub

    ' Job 26: delete the selected group's ads online (iDeleteAdsFromSite): after the login (its timeout on the stand-in)
    ' the plug-in looks each ad up by title on the empty page; not found counts as deleted.
    <Fact>
    Public Sub DeleteGroupAdsFromSite()
        Using host = OpenHost()
            Dim page = GroupToPlace(host)
            Dim log = host.Run(Function(f) DirectCast(page.gridLog.DataSource, IEnumerable(Of AdLog)))
            host.Click(host.Form.iDeleteAdsFromSite)
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.iStop.Enabled), 150000))
            Assert.True(host.Run(Function(f) log.Where(Function(x) x.Status AndAlso x.Template <> "Login").Select(Function(x) x.Template).OrderBy(Function(x) x).SequenceEqual({"Fiets", "Stoel"})))
            Assert.Equal(2, Contents("Fietsen").Count)
        End Using
    End Sub

    ' Job 21: the player wizard (cmdPlayerWizard): after "Ja" it empties the accounts and templates, then drives the
    ' built-in browser to Marktplaats' login page; on the stand-in's empty pages it ends there by itself, without an
    ' account (the step that adds the account reads one that is never made) and so with nothing imported.
    <Fact>
    Public Sub PlayerWizardEndsOnTheEmptyPages()
        Using host = OpenHost()
            DatabaseController.CreateGroup(New Group With {.Name = "Fietsen"})
            NewContents(DatabaseController.GetGroups()(0).Id)
            ClickLater(host, host.Form.cmdPlayerWizard)
            Assert.StartsWith("Al uw advertenties, accounts en groepen worden verwijderd", Answer(host, DialogResult.Yes))
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.iStop.Enabled)))
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.iStop.Enabled), 60000))
            Assert.Equal("http://www.marktplaats.nl/account/login.html", host.Run(Function(f) f.Browser2.CurrentUrl))
            Assert.Empty(DatabaseController.GetAccounts(0))
            Assert.Empty(DatabaseController.GetTemplates())
            ' Its splash ("Database opschonen...", "Marktplaats laden...") is left open.
            Assert.True(host.Run(Function(f) f.CloseSplash()))
        End Using
    End Sub

    ' Runs code on the Groups page (on the form's thread) with the given rows of a grid view selected.
    Private Shared Sub SelectRows(host As MainformHost, view As DevExpress.XtraGrid.Views.Grid.GridView, ParamArray rows As Integer())
        host.Run(Sub(f)
                     view.ClearSelection()
                     view.FocusedRowHandle = rows(0)
                     For Each r In rows
                         view.SelectRow(r)
                     Next
                 End Sub)
    End Sub

    ' Job 23: the Groups page. iAdd twice (the second name is taken: "Copy of New group"), rename in the grid,
    ' the place flags from the Place popup (all, then clear the selected row), copy an ad to the group picked
    ' in the ribbon, edit the place flags in GroupContentEdit, delete: No keeps a group with ads, Yes deletes it.
    <Fact>
    Public Sub GroupsCreateRenamePlaceCopyEditDelete()
        Using host = OpenHost()
            Dim page = host.Form.Groups1
            host.Run(Sub(f) f.SetVisiblePage(page))
            host.Click(host.Form.iAdd)
            host.Click(host.Form.iAdd)
            Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Count = 2))
            Assert.Equal({"New group", "Copy of New group"}, DatabaseController.GetGroups().Select(Function(x) x.Name))

            SelectRows(host, page.gridViewGroups, 0)
            host.Run(Sub(f) page.gridViewGroups.SetRowCellValue(0, "Name", "Fietsen"))
            Assert.Equal({"Fietsen", "Copy of New group"}, DatabaseController.GetGroups().Select(Function(x) x.Name))

            NewContents(DatabaseController.GetGroups()(0).Id)
            SelectRows(host, page.gridViewGroups, 0)
            Assert.Equal(2, host.Run(Function(f) page.gridViewContents.DataRowCount))
            host.Click(page.butSelectAllItems)
            Assert.True(host.WaitFor(Function() Contents("Fietsen").All(Function(c) c.Place)))
            SelectRows(host, page.gridViewContents, 1)
            host.Click(page.butClearSelection)
            Assert.True(host.WaitFor(Function() Contents("Fietsen").Where(Function(c) c.Place).Count() = 1))

            host.Run(Sub(f) f.BarEditItem1.EditValue = DirectCast(page.gridGroups.DataSource, List(Of Group))(1))
            SelectRows(host, page.gridViewContents, 0)
            host.Click(host.Form.cmdCopyGroupContent)
            Assert.True(host.WaitFor(Function() Contents("Copy of New group").Select(Function(c) c.Template.Title).SequenceEqual({"Fiets"})))

            SelectRows(host, page.gridViewGroups, 0)
            SelectRows(host, page.gridViewContents, 0, 1)
            ClickLater(host, host.Form.cmdGroupContentEdit)
            Dim edit = DirectCast(host.WaitForDialog(), GroupContentEdit)
            host.Run(Sub(f)
                         edit.gridViewContents.SetRowCellValue(0, "Place", True)
                         edit.gridViewContents.SetRowCellValue(1, "Place", True)
                         edit.btnOk.PerformClick()
                     End Sub)
            Assert.True(host.WaitFor(Function() Contents("Fietsen").All(Function(c) c.Place)))

            ClickLater(host, host.Form.iDelete)
            Assert.StartsWith("De groep bevat advertenties", Answer(host, DialogResult.No))
            Assert.Equal(2, DatabaseController.GetGroups().Count)
            ClickLater(host, host.Form.iDelete)
            Answer(host, DialogResult.Yes)
            Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Select(Function(x) x.Name).SequenceEqual({"Copy of New group"})))
        End Using
    End Sub
End Class
