Imports System.Data.SQLite
Imports System.IO
Imports System.Threading
Imports Core
Imports Engine.Chromium
Imports Engine.Database
Imports PluginFrameWork.Ads
Imports Xunit

' Core's jobs behind the licence check: each test makes a SQLite database from the shipped schema
' (lorvimex.sql) and connects it with DatabaseController.SetConnectionString.
Public Class CoreTests

    ''' <summary>
    ''' Each call makes a new database file with a random name in the temp folder. It runs the whole
    ''' schema script as one command and points DatabaseController at the file, so no two tests
    ''' share data. It returns the path for tests that copy the file or check it.
    ''' </summary>
    Private Shared Function NewDatabase() As String
        Dim file = Path.Combine(Path.GetTempPath(), "lvx-" & Guid.NewGuid().ToString("N") & ".db")
        Using c As New SQLiteConnection("data source=" & file)
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The Using blocks have already closed the schema connection before DatabaseController is
        ' pointed at the same file.
        DatabaseController.SetConnectionString("data source=" & file, Factory.DatabaseType.Sqlite)
        DatabaseController.InsertLicenseIdentity(Guid.NewGuid().ToString(), Guid.NewGuid().ToString())
        Return file
    End Function

    ''' <summary>
    ''' The template is read back by the Id it has after AddTemplate, so the returned copy holds
    ''' what the database stored, its category included.
    ''' </summary>
    Private Shared Function NewTemplate(title As String) As Template
        Dim template As New Template With {.Title = title, .Description = "<p>x</p>", .Price = "10"}
        ' Group, Header and Name with the plug-in in brackets make the group name checked below:
        ' "Fietsen > Sport > Racefietsen (Marktplaats)".
        template.PluginCategories.Add(New PluginCategory With {.Group = "Fietsen", .Header = "Sport", .Name = "Racefietsen", .Plugin = "Marktplaats"})
        DatabaseController.AddTemplate(template)
        Return DatabaseController.GetTemplate(template.Id)
    End Function

    <Fact>
    Public Sub SynchronizeGroupItemsDifferentialAndMirror()
        NewDatabase()
        DatabaseController.AddAccount(New Account With {.Name = "seller", .Password = "pw", .Plugin = "Marktplaats"})
        Dim bike = NewTemplate("Bike")
        Dim progress As New List(Of String)

        ' False is the mirror mode. The callback gets one line per ad, numbered by group and ad,
        ' so one group with one ad gives "Groep 1 van de 1 / Ad 1 van de 1".
        Dim groups = Synchronize.SynchronizeGroupItems({bike}.ToList(), False, Sub(x) progress.Add(x))
        Assert.Equal("Fietsen > Sport > Racefietsen (Marktplaats)", groups.Single().Name)
        Assert.Equal("Groep 1 van de 1 / Ad 1 van de 1", progress.Single())

        ' Differential: the group keeps Bike and gains Cart.
        Dim cart = NewTemplate("Cart")
        ' Nothing is accepted as the progress callback.
        Synchronize.SynchronizeGroupItems({cart}.ToList(), True, Nothing)
        Dim group = DatabaseController.GetGroups().Single()
        Assert.Equal({"Bike", "Cart"}, DatabaseController.GetGroupContent(group).Select(Function(x) x.Template.Title).OrderBy(Function(x) x))

        ' Mirror: the group holds exactly the templates given.
        Synchronize.SynchronizeGroupItems({cart}.ToList(), False, Nothing)
        Assert.Equal("Cart", DatabaseController.GetGroupContent(group).Single().Template.Title)
    End Sub

    <Fact>
    Public Sub DailyPlaceLimitCountsTheDaysPlacements()
        NewDatabase()
        ' The limit is 2 placements a day for this plug-in. After one Increase the count is 1,
        ' below 2, so it has not expired; after the second the count reaches 2 and it has.
        Dim limit As New Core.Lorvimex.DailyPlaceLimit("Tweedehands.net", 2)
        limit.Increase()
        Assert.False(limit.Expired())
        limit.Increase()
        Assert.True(limit.Expired())
        ' Another plug-in has its own count; a count from yesterday no longer holds.
        Assert.False(New Core.Lorvimex.DailyPlaceLimit("Marktplaza.nl", 2).Expired())
        ' The count is stored under "<plugin>_dailyplacecount" as the date in yyyyMMdd form, a
        ' colon, then the count. Only today's date counts, so yesterday's ":2" leaves Expired
        ' false.
        DatabaseController.SaveSetting("Tweedehands.net_dailyplacecount", Date.Today.AddDays(-1).ToString("yyyyMMdd") & ":2", True)
        Assert.False(limit.Expired())
    End Sub

    <Fact>
    Public Async Function AutoBackupMakesFindsProtectsAndPrunes() As Task
        ' db is the live database file: below it is copied as older backups and must not pass as a
        ' backup file itself.
        Dim db = NewDatabase()
        Dim folder = Path.Combine(Path.GetTempPath(), "lvx-backups-" & Guid.NewGuid().ToString("N"))
        DatabaseController.SaveGlobalSetting("backuppath", folder)
        ' Backups are grouped by the Guid in the "databaseid" global setting, which FindBackups
        ' keys on.
        Dim id = Guid.Parse(DatabaseController.GetGlobalSetting("databaseid", ""))
        Dim done As Boolean
        ' The callback gets a percentage and a finished flag. done keeps the last flag, so True
        ' means the last report said finished.
        Await AutoBackup.AutoBackup(True, Sub(percentage, finished) done = finished)
        Assert.True(done)

        ' The two Single calls demand exactly one group for this id and exactly one file in it.
        Dim made = AutoBackup.FindBackups(AutoBackup.GetBackupPath()).Single(Function(g) g.Key = id).Single()
        Assert.True(AutoBackup.IsLorvimexBackupFile(made.Filename))
        Assert.False(AutoBackup.IsLorvimexBackupFile(db))
        Using copy = New SQLiteConnection("data source=" & made.Filename).OpenAndReturn()
            Assert.True(copy.GetSchema("Tables").Rows.Count > 5)
        End Using

        ' Protect it (the vault renames it so), add an older plain backup; not forced and a fresh
        ' backup there, nothing is made, and of the plain ones only the newest is kept.
        File.Move(made.Filename, Path.Combine(folder, "adscanbackup-protected-" & Path.GetFileName(made.Filename).Replace("adscanbackup-", "")))
        ' Backup names are "adscanbackup-<id>-yyyyMMddHHmmss.db". The stamp is read back as
        ' BackupDate: 20200102120000 is 2 January 2020, 12:00:00.
        File.Copy(db, Path.Combine(folder, $"adscanbackup-{id}-20200101120000.db"))
        File.Copy(db, Path.Combine(folder, $"adscanbackup-{id}-20200102120000.db"))
        Await AutoBackup.AutoBackup(False, Nothing)
        ' The protected file is listed first. Of the two older plain files only the 20200102 one
        ' is left, which gives two files in all.
        Dim left = AutoBackup.FindBackups(folder).Single().ToList()
        Assert.Equal(2, left.Count)
        Assert.True(left(0).Protected)
        Assert.Equal(New Date(2020, 1, 2, 12, 0, 0), left(1).BackupDate)
    End Function

    <Fact>
    Public Sub FixHtmlCleansATemplate()
        ' The input holds each thing FixHtml removes: the page wrappers, style blocks, class and
        ' style attributes, event handlers, scripts, comments, font tags (their text is kept) and
        ' the target attribute. The b, br and a href parts survive.
        Dim template As New Template With {.Description = "<html><head><style>.x{}</style></head><body><div class='x' style='color:red'><p onclick='a()'>Fiets <b>rood</b></p><script>alert(1)</script><!-- c --><font face='Arial'>oud</font><br><a href='http://127.0.0.1/' target='_blank'>link</a></div></body></html>"}
        MarktplaatsImporter.FixHtml(template)
        Assert.Equal("<div><p>Fiets <b>rood</b></p>oud<br><a href=""http://127.0.0.1/"">link</a></div>", template.Description)
    End Sub

    <Fact>
    Public Async Function ScrapeRunEndsOnTheStandInsEmptyPages() As Task
        NewDatabase()
        ' Cef can be set up only once per process, so this check lets the test run after another
        ' test has set it up.
        If Not CefSharp.Cef.IsInitialized Then ChromiumEngine.Init()
        ' This thread pumps no messages: the view must not make it a Windows Forms context.
        Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        Dim view = Await ChromiumEngine.CreateView("core-test")
        Try
            ' The token cancels after 60000 ms, so a page that never answers cannot block the test
            ' for good.
            Using importer As New MarktplaatsImporter(view, New CancellationTokenSource(60000).Token)
                Dim reports As New List(Of String)
                Dim progress As New List(Of Integer)
                ' Only Error reports are collected; each ad that is not scraped adds one.
                AddHandler importer.Report, Sub(type, time, routine, message, ex, info) If type = MarktplaatsImporter.EReportType.Error Then reports.Add(message)
                ' Each change records p.Count, so two ads give 1, then 2.
                AddHandler importer.ProgressChanged, Sub(p) progress.Add(p.Count)

                Assert.True(Await importer.GotoHome("123", "seller"))
                ' A page with no ad list gives 0 as its last page and Nothing as its ids and
                ' titles.
                Assert.Equal(0, Await importer.GetLastPage())
                Assert.Null(Await importer.GetAdIdTitlesFromPage())
                ' The stand-in runs no script, so every ad page gives nothing: no template is made.
                Assert.Empty(Await importer.ScrapeListRetriesFromUi({"111", "222"}.ToList()))
                Assert.Equal({"Advertentie 111 niet gescraped", "Advertentie 222 niet gescraped"}, reports)
                Assert.Equal({1, 2}, progress)
                Assert.Empty(DatabaseController.GetTemplates())
            End Using
        Finally
            ' The view is deleted in Finally, so a failed assert does not leave "core-test" in
            ' place.
            ChromiumEngine.DeleteView("core-test")
        End Try
    End Function

    <Fact>
    Public Sub CommandLineKeepsDoubledOperatorsInsideValues()
        ' As a scheduled task's arguments: only a leading doubled operator is an escape.
        Dim parser As New CommandLineParser With {.CommandLine = "placegroup -groupname a--b --c -database ""C:\db--1\lorvimex.db"""}
        parser.Parse()
        Assert.Equal({"a--b", "-c"}, parser.GetArgument("groupname").Values)
        Assert.Equal("C:\db--1\lorvimex.db", parser.GetSingleArgumentValue("database"))
    End Sub
End Class
