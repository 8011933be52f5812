Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit

' The group and database jobs, run from Mainform's own handlers (MainformHost, Xvfb).
Public Class JobsGroupsTests

    ' Mainform on a new database; with no account it starts the first-run tour, which a user ends with Stop.
    Private Shared Function OpenHost() As MainformHost
        Dim host = MainformHost.Open()
        host.Click(host.Form.iStop)
        Return host
    End Function

    ' Clicks without waiting (the handler may open a modal dialog): a bar item, or a backstage button's handler
    ' by name (the backstage is not shown, so Button.PerformClick does nothing).
    Private Shared Sub ClickLater(host As MainformHost, item As Object)
        Dim handler = TryCast(item, String)
        host.Form.BeginInvoke(New Action(Sub()
                                             If handler Is Nothing Then DirectCast(item, DevExpress.XtraBars.BarItem).PerformClick() Else _
                                                 GetType(Mainform).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(host.Form, {Nothing, EventArgs.Empty})
                                         End Sub))
    End Sub

    ' Answers the next dialog as a user would: a file dialog gets path typed and confirmed, a folder dialog path,
    ' a MsgBox the button result. Returns the MsgBox text.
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

    ' The test thread can see the form thread's writes a moment late.
    Private Shared Function Eventually(host As MainformHost, sql As String, expected As String) As Boolean
        Return host.WaitFor(Function() DatabaseController.ExecuteResult(sql).ToString() = expected)
    End Function

    Private Shared Sub SelectRows(host As MainformHost, view As DevExpress.XtraGrid.Views.Grid.GridView, ParamArray rows As Integer())
        host.Run(Sub(f)
                     view.ClearSelection()
                     view.FocusedRowHandle = rows(0)
                     For Each r In rows
                         view.SelectRow(r)
                     Next
                 End Sub)
    End Sub

    ' A group with an account's two ads (templates in a shipped Marktplaats category), stored as the program does.
    Private Shared Sub NewGroup(name As String, Optional place As Boolean = False, Optional picture As String = Nothing)
        Dim group As New Group With {.Name = name}
        DatabaseController.CreateGroup(group)
        AddAds(group.Id, place, picture)
    End Sub

    Private Shared Sub AddAds(groupId As Long, place As Boolean, Optional picture As String = Nothing)
        Dim account As New Account With {.Name = "verkoper@example.org", .Password = "geheim", .Plugin = "Marktplaats"}
        DatabaseController.AddAccount(account)
        Dim category = New Engine.LiteDb.PluginPersistentStorage("Marktplaats").GetPluginObjects(Of PluginCategory)(True).First()
        For Each title In {"Fiets", "Stoel"}
            Dim template As New Template With {.Title = title, .Description = title, .Price = "12,50", .PluginCategories = New List(Of PluginCategory) From {category}}
            If picture IsNot Nothing Then template.Images.Add(picture)
            DatabaseController.AddTemplate(template)
            DatabaseController.AddContentToGroup(New GroupContents With {.GroupId = groupId, .Template = template, .Category = template.PluginCategories(0), .Account = account, .Place = place})
        Next
    End Sub

    Private Shared Function Contents(name As String) As List(Of GroupContents)
        Return DatabaseController.GetGroupContent(DatabaseController.GetGroups().Single(Function(g) g.Name = name), False)
    End Function

    Private Shared Function GroupsPage(host As MainformHost) As Pages.Groups
        host.Run(Sub(f) f.SetVisiblePage(f.Groups1))
        SelectRows(host, host.Form.Groups1.gridViewGroups, 0)
        Return host.Form.Groups1
    End Function

    ' iAdd twice (the name is taken: "Copy of New group"), rename in the grid, place flags from the Place
    ' popup, copy an ad to the group picked in the ribbon, GroupContentEdit, delete: "Nee" keeps a group with ads.
    <Fact>
    Public Sub GroupsCreateRenamePlaceCopyEditDelete()
        Using host = OpenHost()
            Dim page = GroupsPage(host)
            host.Click(host.Form.iAdd)
            host.Click(host.Form.iAdd)
            Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Count = 2))
            SelectRows(host, page.gridViewGroups, 0)
            host.Run(Sub(f) page.gridViewGroups.SetRowCellValue(0, "Name", "Fietsen"))
            Assert.Equal({"Fietsen", "Copy of New group"}, DatabaseController.GetGroups().Select(Function(x) x.Name))

            AddAds(DatabaseController.GetGroups()(0).Id, False)
            SelectRows(host, page.gridViewGroups, 0)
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
                         edit.gridViewContents.SetRowCellValue(0, "Place", False)
                         edit.gridViewContents.SetRowCellValue(1, "Place", False)
                         edit.btnOk.PerformClick()
                     End Sub)
            Assert.True(host.WaitFor(Function() Contents("Fietsen").All(Function(c) Not c.Place)))

            ClickLater(host, host.Form.iDelete)
            Assert.StartsWith("De groep bevat advertenties", Answer(host, DialogResult.No))
            Assert.Equal(2, DatabaseController.GetGroups().Count)
            ClickLater(host, host.Form.iDelete)
            Answer(host, DialogResult.Yes)
            Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Select(Function(x) x.Name).SequenceEqual({"Copy of New group"})))
        End Using
    End Sub

    ' cmdCopyGroupContent stores a copy in the group picked in the ribbon: deleting the source ad afterwards
    ' (iContentDelete) leaves the copy. A SQLite error other than a constraint (a trigger reading a missing table)
    ' is shown.
    <Fact>
    Public Sub CopiedAdStaysWhenTheSourceIsDeleted()
        Using host = OpenHost()
            NewGroup("Fietsen")
            DatabaseController.CreateGroup(New Group With {.Name = "Huis"})
            Dim page = GroupsPage(host)
            host.Run(Sub(f) f.BarEditItem1.EditValue = DirectCast(page.gridGroups.DataSource, List(Of Group))(1))
            SelectRows(host, page.gridViewContents, 0)
            host.Click(host.Form.cmdCopyGroupContent)
            Assert.True(host.WaitFor(Function() Contents("Huis").Count = 1))
            DatabaseController.Execute("CREATE TRIGGER Fails BEFORE DELETE ON GroupItems BEGIN DELETE FROM Missing; END")
            ClickLater(host, host.Form.iContentDelete)
            Assert.Contains("no such table", Answer(host, DialogResult.OK))
            DatabaseController.Execute("DROP TRIGGER Fails")
            host.Click(host.Form.iContentDelete)
            Assert.True(host.WaitFor(Function() Contents("Fietsen").Count = 1))
            Assert.Equal({"Fiets"}, Contents("Huis").Select(Function(c) c.Template.Title))
        End Using
    End Sub

    ' A double-click on an ad opens the templates page with its template focused, also with that grid sorted by
    ' title, descending (its header clicked twice).
    <Fact>
    Public Sub DoubleClickedAdFocusesItsTemplate()
        Using host = OpenHost()
            NewGroup("Fietsen")
            Dim view = host.Form.Template1.gridTemplatesView
            Dim title = host.Run(Function(f)
                                     f.SetVisiblePage(f.Template1)
                                     Return f.Template1.gridTemplates.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is f.Template1.colTitle).Index
                                 End Function)
            For i = 1 To 2
                host.ClickCell(host.Form.Template1.gridTemplates, title, -1)
            Next
            Assert.Equal("Stoel", host.Run(Function(f) DirectCast(view.GetRow(0), Template).Title))
            Dim page = GroupsPage(host)
            SelectRows(host, page.gridViewContents, 0)
            host.ClickCell(page.gridContent, 0, 0, 2)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Template1.Visible)))
            Assert.Equal("Fiets", host.Run(Function(f) DirectCast(view.GetRow(view.FocusedRowHandle), Template).Title))
        End Using
    End Sub

    ' Export the selected group as .lorvimexGroup (JSON) and .csv, import each ("Nee": all as new, the group
    ' of that name replaced), then a corrupt file.
    <Fact>
    Public Sub GroupsExportAndImport()
        Using host = OpenHost()
            NewGroup("Fietsen")
            DatabaseController.CreateGroup(New Group With {.Name = "Leeg"})
            GroupsPage(host)
            Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-groups-" & Guid.NewGuid().ToString("N"))).FullName
            Dim json = Path.Combine(dir, "groepen.lorvimexGroup"), csv = Path.Combine(dir, "groepen.csv")
            For Each file In {json, csv}
                ClickLater(host, host.Form.groupExport)
                Answer(host, path:=file)
                Assert.True(host.WaitFor(Function() IO.File.Exists(file) AndAlso Directory.Exists(file & "-images")))
            Next
            Assert.Contains("""Version"": ""1.0""", IO.File.ReadAllText(json))
            Assert.StartsWith("Id,Name,Description,Content", IO.File.ReadAllText(csv))

            For Each item In {Tuple.Create(json, "4"), Tuple.Create(csv, "6")}
                ClickLater(host, host.Form.groupImport)
                Answer(host, path:=item.Item1)
                Assert.StartsWith("Groepen, advertenties en accounts", Answer(host, DialogResult.No))
                Assert.True(Eventually(host, "SELECT COUNT(*) FROM TEMPLATES", item.Item2))
                Assert.True(host.WaitFor(Function() DatabaseController.GetGroups().Where(Function(x) x.Name = "Fietsen").Count() = 1 AndAlso Contents("Fietsen").Count = 2))
            Next

            IO.File.WriteAllText(json, "geen groepen")
            ClickLater(host, host.Form.groupImport)
            Answer(host, path:=json)
            Answer(host, DialogResult.No)
            Assert.StartsWith("Corrupt file", Answer(host))
            Assert.Equal(2, DatabaseController.GetGroups().Count)
        End Using
    End Sub

    ' Two groups, each with its own account's two ads with a picture, exported and imported into a
    ' second database holding a template and an account of another site: each ad points at the template, its picture,
    ' its category and the account that the import put over the record of that id ("Ja") or added ("Nee").
    <Theory, InlineData(DialogResult.Yes), InlineData(DialogResult.No)>
    Public Sub GroupImportKeepsTheContents(reply As DialogResult)
        Using host = OpenHost()
            Dim picture = DatabaseController.SaveImage({1, 2, 3})
            NewGroup("Fietsen", picture:=picture)
            Dim stoelen As New Group With {.Name = "Stoelen"}, koper As New Account With {.Name = "koper@example.org", .Plugin = "Marktplaats"}
            DatabaseController.CreateGroup(stoelen)
            DatabaseController.AddAccount(koper)
            For Each content In Contents("Fietsen")
                content.GroupId = stoelen.Id
                content.Account = koper
                DatabaseController.AddContentToGroup(content)
            Next
            SelectRows(host, GroupsPage(host).gridViewGroups, 0, 1)
            Dim file = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-groups-" & Guid.NewGuid().ToString("N"))).FullName, "groepen.lorvimexGroup")
            ClickLater(host, host.Form.groupExport)
            Answer(host, path:=file)
            Assert.True(host.WaitFor(Function() IO.File.Exists(Path.Combine(file & "-images", picture))))
            host.NewDatabase()
            DatabaseController.AddAccount(New Account With {.Name = "koper@example.be", .Plugin = "Tweedehands.be"})
            DatabaseController.AddTemplate(New Template With {.Title = "Kast", .Description = "Kast", .Price = "5"})
            ClickLater(host, host.Form.groupImport)
            Answer(host, path:=file)
            Answer(host, reply)

            ' Read once the import has run on the form's thread.
            Dim kept = If(reply = DialogResult.Yes, 0, 1)
            Dim templates = host.Run(Function(f) DatabaseController.GetTemplates()).OrderBy(Function(t) t.Id).ToList()
            Dim accounts = DatabaseController.GetAccounts(0).Select(Function(a) a.Id).OrderBy(Function(x) x).ToList()
            Assert.Equal({2 + kept, 2 + kept}, {templates.Count, accounts.Count})
            Assert.Equal({"Fiets", "Stoel"}, templates.Skip(kept).Select(Function(t) t.Title))
            Assert.All(templates.Skip(kept), Sub(t) Assert.Equal({picture}, DatabaseController.GetTemplate(t.Id).Images))
            Assert.Equal({1, 2, 3}, DatabaseController.GetImage(picture))
            Assert.Equal({"Fietsen", "Stoelen"}, DatabaseController.GetGroups().Select(Function(g) g.Name).OrderBy(Function(x) x))
            For Each group In {Tuple.Create("Fietsen", "verkoper@example.org", accounts(kept)), Tuple.Create("Stoelen", "koper@example.org", accounts(kept + 1))}
                Dim ads = Contents(group.Item1)
                ' The template's id comes from the content's category (TemplateItem).
                Assert.Equal(templates.Skip(kept).Select(Function(t) t.Id), ads.Select(Function(c) c.Template.Id).OrderBy(Function(x) x))
                Assert.All(ads, Sub(c) Assert.Equal(New Object() {group.Item2, "Marktplaats", group.Item3}, {c.Account.Name, c.Category.Plugin, c.Account.Id}))
            Next
        End Using
    End Sub

    ' Selects the first group, clicks a group action once the selection enables it and waits until its run ends.
    Private Shared Sub RunOnFirstGroup(host As MainformHost, page As Pages.Groups, action As DevExpress.XtraBars.BarItem, timeoutMs As Integer)
        Assert.True(host.WaitFor(Function()
                                     SelectRows(host, page.gridViewGroups, 0)
                                     Return host.Run(Function(f) action.Enabled)
                                 End Function))
        host.Click(action)
        Assert.True(host.Run(Function(f) f.iStop.Enabled))
        Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.iStop.Enabled), timeoutMs))
    End Sub

    ' iPlaceGroup through the Marktplaats plug-in on the CefSharp stand-in: the login ends in its timeout,
    ' then the credits check stops each ad ("Out of credits" stays in force).
    Friend Shared Sub PlaceGroupStopsAtTheCreditsCheck()
        Using host = OpenHost()
            NewGroup("Fietsen", True)
            Dim page = GroupsPage(host)
            RunOnFirstGroup(host, page, host.Form.iPlaceGroup, 240000)
            Dim log = host.Run(Function(f) DirectCast(page.gridLog.DataSource, IEnumerable(Of AdLog)).ToList())
            Assert.Contains(log, Function(x) x.Template = "Login")
            For Each title In {"Fiets", "Stoel"}
                Assert.Contains(log, Function(x) x.Template = title AndAlso Not x.Status AndAlso x.Message.StartsWith("Out of credits"))
            Next
        End Using
    End Sub

    ' iDeleteAdsFromSite: after the login (its timeout on the stand-in) the plug-in looks each ad up by title
    ' on the empty page; not found counts as deleted.
    Friend Shared Sub DeleteGroupAdsFromSite()
        Using host = OpenHost()
            NewGroup("Fietsen", True)
            Dim page = GroupsPage(host)
            Dim log = host.Run(Function(f) DirectCast(page.gridLog.DataSource, IEnumerable(Of AdLog)))
            RunOnFirstGroup(host, page, host.Form.iDeleteAdsFromSite, 150000)
            Assert.Equal({"Fiets", "Stoel"}, host.Run(Function(f) log.Where(Function(x) x.Status AndAlso x.Template <> "Login").Select(Function(x) x.Template).OrderBy(Function(x) x).ToList()))
            Assert.Equal(2, Contents("Fietsen").Count)
        End Using
    End Sub

    ' iBackupDatabase; the backstage vault: auto backup off/on (chkAutoBackup, AutoBackupTimer_Tick), its folder
    ' (btnBackup), "Nu een backup maken", protect, save as, delete, restore. Each vault change ends in
    ' RefreshUiAfterDatabaseOpen, which stops at the licence read: the list is refreshed by its licence-free part.
    <Fact>
    Public Sub BackupAndTheBackupVault()
        Using host = OpenHost()
            Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-vault-" & Guid.NewGuid().ToString("N"))).FullName
            Dim vault = Function() Directory.GetFiles(dir, "adscanbackup-*").Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToList()
            Dim licenceStop = Sub(handler As String)
                                  Dim stopped = Assert.ThrowsAny(Of Exception)(Sub() host.Call(handler, Nothing, EventArgs.Empty))
                                  Assert.IsType(Of NullReferenceException)(stopped.GetBaseException())
                                  host.Run(Sub(f) f.UpdateBackupUi())
                              End Sub
            ClickLater(host, host.Form.iBackupDatabase)
            Answer(host, path:=Path.Combine(dir, "kopie.db"))
            Assert.True(host.WaitFor(Function() IO.File.Exists(Path.Combine(dir, "kopie.db"))))

            host.Run(Sub(f) f.chkAutoBackup.Checked = True)
            host.Run(Sub(f) f.chkAutoBackup.Checked = False)
            Assert.Equal("0", DatabaseController.GetGlobalSetting("autobackup", ""))
            ClickLater(host, "btnBackup_Click")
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

            host.Run(Sub(f)
                         f.UpdateBackupUi()
                         f.lstBackups.SelectedIndex = 0
                     End Sub)
            licenceStop("btnBackupProtect_Click")
            Assert.StartsWith("adscanbackup-protected-", vault()(1))
            Assert.EndsWith("(beveiligd)", host.Run(Function(f) f.lstBackups.Items(0).ToString()))
            host.Run(Sub(f) f.lstBackups.SelectedIndex = 1)
            ClickLater(host, "btnBackupSaveAs_Click")
            Answer(host, path:=Path.Combine(dir, "bewaard.db"))
            Assert.True(host.WaitFor(Function() IO.File.Exists(Path.Combine(dir, "bewaard.db"))))
            licenceStop("bntBackupDelete_Click")
            Assert.Equal(1, vault().Count)

            ' Restore asks, then reads the licence key to reopen the database: it stops there, the database stays.
            DatabaseController.CreateGroup(New Group With {.Name = "Na de backup"})
            host.Run(Sub(f) f.lstBackups.SelectedIndex = 0)
            ClickLater(host, "btnRestoreBackup_Click")
            Assert.StartsWith("Uw huidige database wordt overschreven", Answer(host, DialogResult.Yes))
            Assert.Null(host.WaitForDialog(1000))
            Assert.Single(DatabaseController.GetGroups())
        End Using
    End Sub

    ' Clean (unused images, place logs older than 30 days), compress (VACUUM gives the pages back), fix last
    ' placed (re-saves each ad; its work table datefix is dropped again).
    <Fact>
    Public Sub CleanCompressAndFixLastPlaced()
        Using host = OpenHost()
            NewGroup("Fietsen")
            DatabaseController.Execute("INSERT INTO IMAGES (MD5, IMAGE) VALUES ('ongebruikt', zeroblob(1000000));" &
                                       "INSERT INTO PLACELOG (PLACED) VALUES (DATETIME('now', '-40 day')); INSERT INTO PLACELOG (PLACED) VALUES (DATETIME('now'));")
            Dim size = New FileInfo(host.DatabaseFile).Length
            host.Click(host.Form.btnCleanDatabase)
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM IMAGES", "0"))
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM PLACELOG", "1"))
            host.Click(host.Form.btnCompressDatabase)
            Assert.True(host.WaitFor(Function() New FileInfo(host.DatabaseFile).Length < size - 500000))
            host.Click(host.Form.btnFixLastPlaced)
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM GROUPITEMS", "2"))
            Assert.True(Eventually(host, "SELECT COUNT(*) FROM SQLITE_MASTER WHERE NAME = 'datefix'", "0"))
        End Using
    End Sub

    ' btnReportAd on a group's ad: closing the comment dialog (AdReport) reports nothing; Versturen packs and
    ' uploads, which ends in a message (here the upload's error: the test domain has no endpoint for its client).
    <Fact>
    Public Sub ReportAdOnlyWhenSent()
        Using host = OpenHost()
            NewGroup("Fietsen")
            SelectRows(host, GroupsPage(host).gridViewContents, 0)
            For Each reply In {DialogResult.Cancel, DialogResult.OK}
                ClickLater(host, host.Form.btnReportAd)
                Assert.IsType(Of AdReport)(host.WaitForDialog())
                Answer(host, reply)
                Dim message = host.WaitForDialog(3000)
                Assert.Equal(reply = DialogResult.OK, message IsNot Nothing)
                If message IsNot Nothing Then Answer(host, DialogResult.OK)
            Next
        End Using
    End Sub

    ' cmdPlayerWizard: after "Ja" it empties accounts, templates and groups and drives the built-in browser to
    ' the login page; on the stand-in's empty pages it ends there by itself, with no account and nothing imported.
    <Fact>
    Public Sub PlayerWizardEndsOnTheEmptyPages()
        Using host = OpenHost()
            NewGroup("Fietsen")
            ClickLater(host, host.Form.cmdPlayerWizard)
            Assert.StartsWith("Al uw advertenties, accounts en groepen worden verwijderd", Answer(host, DialogResult.Yes))
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.iStop.Enabled)))
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.iStop.Enabled), 60000))
            Assert.Equal("http://www.marktplaats.nl/account/login.html", host.Run(Function(f) f.Browser2.CurrentUrl))
            Assert.Empty(DatabaseController.GetAccounts(0))
            Assert.Empty(DatabaseController.GetTemplates())
            Assert.Empty(DatabaseController.GetGroups())
            Assert.True(host.Run(Function(f) f.CloseSplash())) ' its splash is left open
        End Using
    End Sub
End Class

' Placing and deleting online start plug-in work that can outlive its host and stall the next one: each job is a
' class of its own, which .ci/run runs in a process of its own.
Public Class JobsPlaceGroupTests
    <Fact>
    Public Sub PlaceGroupStopsAtTheCreditsCheck()
        JobsGroupsTests.PlaceGroupStopsAtTheCreditsCheck()
    End Sub
End Class

Public Class JobsDeleteGroupTests
    <Fact>
    Public Sub DeleteGroupAdsFromSite()
        JobsGroupsTests.DeleteGroupAdsFromSite()
    End Sub
End Class
