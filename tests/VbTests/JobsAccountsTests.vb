Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports Engine.Database
Imports Lorvimex
Imports PluginFrameWork.Ads
Imports Xunit
Imports TS = Microsoft.Win32.TaskScheduler

' Jobs run from Mainform's buttons and grids (MainformHost, Xvfb): accounts, profiles, preferences,
' run SQL, the placing log, scheduled tasks, licence info, donate credits, help, send the log.
Public Class JobsAccountsTests

    ' Types a value into a grid cell as a user does (DataGridView edit: validating, then the value changed events).
    Private Shared Sub EditCell(grid As GridControl, row As Integer, field As String, value As String)
        Dim column = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) DirectCast(c.Tag, GridColumn).FieldName = field)
        grid.CurrentCell = grid.Rows(row).Cells(column.Index)
        grid.BeginEdit(True)
        grid.EditingControl.Text = value
        grid.EndEdit()
    End Sub

    ' Closes the next dialog (a MsgBox) and gives its text.
    Private Shared Function Dialog(host As MainformHost) As String
        Dim shown = host.WaitForDialog()
        host.Run(Sub(f) shown.Close())
        Return MainformHost.DialogText(shown)
    End Function

    ' A click on a backstage button (the backstage is not open here, so Button.PerformClick would do nothing).
    Private Shared Sub Press(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Shared Sub Leave(control As Control)
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Shared Function TaskAction(name As String) As TS.ExecAction
        Return DirectCast(New TS.TaskService().FindTask(name).Definition.Actions.Single(), TS.ExecAction)
    End Function

    ' Runs bin/BelvaVel.exe, the program the tasks start, with a task's arguments and gives what it prints.
    Private Shared Function BelvaVel(arguments As String) As String
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin", "BelvaVel.exe")
        Using p = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub AccountsAddEditDeleteOnePerSite()
        Using host = MainformHost.Open()
            host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
            For i = 1 To 5
                host.Click(host.Form.iAdd)
            Next
            Dim accounts = Function() DatabaseController.GetAccounts(0)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Accounts1.GridViewAccounts.DataRowCount) = 4))
            ' One account per site: the fifth click finds no free site and adds nothing.
            Assert.Equal(4, accounts().Select(Function(a) a.Plugin).Distinct().Count())
            Assert.Equal({"New account", "Copy of New account"}, accounts().Take(2).Select(Function(a) a.Name))

            host.Run(Sub(f) EditCell(f.Accounts1.GridAccounts, 0, "Name", "jan@example.nl"))
            Assert.Equal("jan@example.nl", accounts()(0).Name)
            ' A second account for a site is refused while editing (the page says so) and not stored.
            Dim site = accounts()(0).Plugin
            host.Form.BeginInvoke(New Action(Sub() EditCell(host.Form.Accounts1.GridAccounts, 1, "Plugin", site)))
            Assert.Contains("maar 1 account", Dialog(host))
            Assert.NotEqual(site, accounts()(1).Plugin)
            host.Run(Sub(f) f.Accounts1.GridAccounts.CancelEdit())

            host.Run(Sub(f) f.Accounts1.GridViewAccounts.FocusedRowHandle = 0)
            host.Click(host.Form.iDelete)
            Assert.True(host.WaitFor(Function() accounts().Count = 3))
            Assert.DoesNotContain(accounts(), Function(a) a.Name = "jan@example.nl")
        End Using
    End Sub

    ' Picking the same site again for an account is no change: the ads' categories of that site stay.
    <Fact>
    Public Sub AccountSameSiteAgainKeepsTheCategories()
        Using host = MainformHost.Open()
            host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
            host.Click(host.Form.iAdd)
            Assert.True(host.WaitFor(Function() DatabaseController.GetAccounts(0).Count = 1))
            Dim site = DatabaseController.GetAccounts(0)(0).Plugin
            Dim template As New Template With {.Title = "Fiets", .Price = "12", .Description = "", .Extra = "", .GroupName = "", .CPC = "", .DailyBudget = "", .TotalBudget = ""}
            template.PluginCategories.Add(New PluginCategory With {.Name = "Fietsen", .Header = "Sport", .Group = "Fietsen", .Plugin = site})
            DatabaseController.AddTemplate(template)
            host.Run(Sub(f) EditCell(f.Accounts1.GridAccounts, 0, "Plugin", site))
            Assert.Equal(site, DatabaseController.GetAccounts(0)(0).Plugin)
            Assert.Single(DatabaseController.GetPluginCategoriesFromTemplate(template))
        End Using
    End Sub

    <Fact>
    Public Sub ProfileRenameAndActivate()
        Using host = MainformHost.Open()
            host.Run(Sub(f) Press(f.btnAddProfile))
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.gridViewProfiles.DataRowCount) = 2))
            host.Run(Sub(f) EditCell(f.gridProfiles, 1, "Name", "Winkel"))
            Dim winkel = DatabaseController.GetProfiles(Guid.Parse(host.LicenseKey)).Single(Function(p) p.Name = "Winkel")

            ' Activating switches the profile, then the refresh of the window stops at the licence read (none verified).
            host.Run(Sub(f) f.gridViewProfiles.FocusedRowHandle = 1)
            Dim refused = Record.Exception(Sub() host.Run(Sub(f) Press(f.btnActivateProfile)))
            Assert.IsType(Of NullReferenceException)(refused.GetBaseException())
            Assert.Equal(winkel.Id, DatabaseController.GetProfileId())
            Assert.Equal("Winkel", DatabaseController.GetCurrentProfile().Name)
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesAndPluginSettingsAreSaved()
        Using host = MainformHost.Open()
            host.Run(Sub(f)
                         f.txtFirstName.Text = "Jan"
                         Leave(f.txtFirstName)
                         f.txtZip.Text = "1234 AB"
                         Leave(f.txtZip)
                         f.chkTestMode.Checked = True
                         f.cmbDelivery.SelectedIndex = 1
                         f.richFooter.HtmlText = "<b>Groet</b>"
                         Leave(f.richFooter)
                         f.txtRaportEmail.Text = "jan@example.nl"
                         Leave(f.txtRaportEmail)
                         ' Not an e-mail address: the last saved one comes back.
                         f.txtRaportEmail.Text = "geen adres"
                         Leave(f.txtRaportEmail)
                     End Sub)
            Assert.Equal("Jan", DatabaseController.GetSetting("FirstName"))
            Assert.Equal("1234 AB", DatabaseController.GetSetting("Zipcode"))
            Assert.Equal("1", DatabaseController.GetSetting("testmode"))
            Assert.Equal("1", DatabaseController.GetSetting("DefaultDelivery"))
            Assert.Contains("Groet", DatabaseController.GetSetting("footer"))
            Assert.Equal("jan@example.nl", DatabaseController.GetSetting("raportemail"))

            ' Per plug-in: pick the second site in the grid, type retries (kept within 0..5), tick manual placing.
            Dim site = host.Run(Function(f)
                                    f.gridPluginsSettingsView.FocusedRowHandle = 1
                                    f.txtRetries.Text = "9"
                                    Press(f.chkManualPlace)
                                    Return f.gridPluginsSettingsView.GetRowCellDisplayText(f.gridPluginsSettingsView.FocusedRowHandle, f.colPluginName)
                                End Function)
            Assert.Equal(Engine.Plugins.GetPluginNames()(1), site)
            Assert.Equal("5", DatabaseController.GetPluginSetting("retries", site))
            Assert.Equal("True", DatabaseController.GetPluginSetting("manualplace", site))
        End Using
    End Sub

    <Fact>
    Public Sub RunSqlFromTheSqlPage()
        Using host = MainformHost.Open()
            host.Click(host.Form.cmdSQL)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.SqlControl.Visible)))
            Dim execute = Sub(text As String)
                              host.Run(Sub(f) f.SqlControl.txtSQL.Text = text)
                              host.Click(host.Form.SqlControl.cmdExecute)
                          End Sub
            execute("INSERT INTO Groups (Name, ProfileId) VALUES ('Tuin', 1), ('Huis', 1)")
            Assert.Equal("Success", Dialog(host))
            Assert.Equal({"Tuin", "Huis"}, DatabaseController.GetGroups().Select(Function(g) g.Name))
            ' A slip in the SQL: the database's message is shown and nothing changes.
            execute("DELETE FORM Groups")
            Assert.Contains("syntax error", Dialog(host))
            Assert.Equal(2, DatabaseController.GetGroups().Count)
            ' A command word is not run as SQL: debug mode on, no message.
            execute("debug=true")
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.DebugMode)))
            Assert.Null(host.WaitForDialog(500))
        End Using
    End Sub

    <Fact>
    Public Sub PlacingLogListsThePlacedAdsNewestFirst()
        Using host = MainformHost.Open()
            Dim run As New PlaceLog()
            DatabaseController.AddPlaceLog(run)
            DatabaseController.AddAdLog(New AdLog With {.GroupName = "Tuin", .Name = "Fiets", .Plugin = "Marktplaats", .Status = True, .Placed = Date.Now.AddMinutes(-5)}, run)
            DatabaseController.AddAdLog(New AdLog With {.GroupName = "Tuin", .Name = "Stoel", .Plugin = "Marktplaats", .Status = False, .Message = "Out of credits", .Placed = Date.Now}, run)
            host.Click(host.Form.btnLog)
            Dim log = DirectCast(host.WaitForDialog(), frmLog)
            Assert.Equal({"Stoel", "Fiets"}, host.Run(Function(f) Enumerable.Range(0, log.GridView1.DataRowCount).Select(Function(r) log.GridView1.GetRowCellDisplayText(r, log.GridColumn3)).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledTasksCreateListDeleteRepair()
        Using host = MainformHost.Open()
            ' Two groups; only "Tuin" holds an ad to place (a template with a Marktplaats category, the account).
            For Each name In {"Tuin", "Huis"}
                DatabaseController.CreateGroup(New Group With {.Name = name})
            Next
            DatabaseController.AddAccount(New Account With {.Name = "jan@example.nl", .Plugin = "Marktplaats"})
            Dim template As New Template With {.Title = "Fiets", .Price = "12", .Description = "", .Extra = "", .GroupName = "", .CPC = "", .DailyBudget = "", .TotalBudget = ""}
            template.PluginCategories.Add(New PluginCategory With {.Name = "Fietsen", .Header = "Sport", .Group = "Fietsen", .Plugin = "Marktplaats"})
            DatabaseController.AddTemplate(template)
            template = DatabaseController.GetTemplate(template.Id)
            DatabaseController.AddContentToGroup(New GroupContents With {.GroupId = DatabaseController.GetGroups()(0).Id, .Template = template,
                .Category = template.PluginCategories(0), .Account = DatabaseController.GetAccounts()(0), .Place = True})
            host.Run(Sub(f) f.LoadAccountLinks())
            host.Run(Sub(f) f.navitemGroup.Links(0).PerformClick())
            ' Only "Huis" selected: nothing to place, so no task can be made.
            host.Run(Sub(f) f.Groups1.gridViewGroups.FocusedRowHandle = 1)
            Assert.False(host.Run(Function(f) f.iGenerateTask.Enabled))

            host.Run(Sub(f) f.Groups1.gridViewGroups.SelectAll())
            host.Click(host.Form.iGenerateTask)
            ' The task runs under the user's Windows account: the program asks for its password once and keeps it.
            Dim prompt = host.WaitForDialog()
            Assert.Equal("Vul uw Windows wachtwoord in", prompt.Text)
            host.Run(Sub(f)
                         prompt.Controls.OfType(Of TextBox)().Single().Text = "geheim"
                         prompt.Controls.OfType(Of Button)().Single().PerformClick()
                     End Sub)
            Assert.Contains("taak aangemaakt", Dialog(host))
            ' It is kept protected for this Windows user (ProtectedData), not as plain text.
            Assert.NotEqual("geheim", DatabaseController.GetSetting("windowsPassword"))
            Assert.Equal("geheim", Mainform.GetWindowsPassword("windowsPassword"))
            Assert.Contains("placegroup -groupname Tuin Huis -database """ & host.DatabaseFile & """", TaskAction("placegroup Tuin Huis").Arguments)
            ' BelvaVel takes the task's command line and runs up to the licence check, which refuses (no licence can be had).
            Assert.Contains("public_key.xml", BelvaVel(TaskAction("placegroup Tuin Huis").Arguments))

            host.Click(host.Form.iListTasks)
            Dim window = DirectCast(host.WaitForDialog(), ScheduledTasks)
            Assert.Contains("placegroup Tuin Huis", host.Run(Function(f) window.lstTasks.Items.Cast(Of String)().ToList()))
            ' The delete-duplicates task for the Marktplaats account, then delete the placing task.
            host.Run(Sub(f) window.Button3.PerformClick())
            host.Run(Sub(f)
                         window.lstTasks.ClearSelected()
                         window.lstTasks.SelectedItem = "placegroup Tuin Huis"
                         window.btnDelete.PerformClick()
                     End Sub)
            Assert.Equal({"Lorvimex-Dupes (Default)"}, host.Run(Function(f) window.lstTasks.Items.Cast(Of String)().ToArray()))
            Assert.Null(New TS.TaskService().FindTask("placegroup Tuin Huis"))
            ' Repair: a task left pointing at an old program folder and a moved database is pointed at these again.
            ' (A database path that starts with "/" is read as a switch by the parser: under Mono the moved one is relative.)
            Dim dupes = TaskAction("Lorvimex-Dupes (Default)")
            dupes.Path = "C:\Oud\BelvaVel.exe"
            dupes.Arguments = dupes.Arguments.Replace(host.DatabaseFile, "Oud/" & IO.Path.GetFileName(host.DatabaseFile))
            host.Form.BeginInvoke(New Action(Sub() window.Button1.PerformClick()))
            Assert.Equal("Gelukt", Dialog(host))
            dupes = TaskAction("Lorvimex-Dupes (Default)")
            Assert.Equal(ScheduledTasks.GetApplicationShortcut(), dupes.Path)
            Assert.Contains("-database """ & host.DatabaseFile & """", dupes.Arguments)
            host.Run(Sub(f) window.Close())
        End Using
    End Sub

    <Fact>
    Public Sub TourStopEndsTheAdvertisementStep()
        Using host = MainformHost.Open()
            ' With a Marktplaats (default) account the tour skips the account steps and waits at 'Advertenties'.
            DatabaseController.AddAccount(New Account With {.Name = "jan@example.nl", .Plugin = "Marktplaats"})
            host.Click(host.Form.cmdWizard)
            Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Wizard.Visible AndAlso f.Wizard.Properties.Text.StartsWith("We beginnen"))))
            ' Stop ends this step too: the hint goes away.
            host.Click(host.Form.iStop)
            Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.Wizard.Visible)))
            GetType(TaskScheduler).GetField("_unobservedTaskException", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        End Using
    End Sub

    ' The tour a new user gets (the program starts it with no account): in the new ad's editor it waits for a
    ' category to be picked, then for a title, before it asks to save.
    <Fact>
    Public Sub TourWaitsForTheCategoryAndTheTitle()
        Using host = MainformHost.Open()
            Dim hint = Function(text As String) host.WaitFor(Function() host.Run(Function(f) f.Wizard.Visible AndAlso f.Wizard.Properties.Text.StartsWith(text)))
            Dim stays = Function(text As String) Not host.WaitFor(Function() Not host.Run(Function(f) f.Wizard.Properties.Text.StartsWith(text)), 1000)
            Assert.True(hint("U moet eerst een account"))
            host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
            Assert.True(hint("Nieuw account toevoegen"))
            host.Click(host.Form.iAdd)
            Assert.True(hint("We beginnen"))
            host.Run(Sub(f) f.navItemTemplate.Links(0).PerformClick())
            Assert.True(hint("Nu gaan we"))
            host.Click(host.Form.iAdd)
            Assert.True(hint("We gaan de advertentie aan een rubriek koppelen"))
            Assert.True(stays("We gaan de advertentie"))
            host.Run(Sub(f) f.NewTemplate1.LayoutControl1.Controls.OfType(Of DevExpress.XtraEditors.SearchLookUpEdit)().Single().SelectedIndex = 0)
            Assert.True(hint("Vul een Titel in"))
            Assert.True(stays("Vul een Titel in"))
            host.Run(Sub(f) f.NewTemplate1.Title.Text = "Fiets")
            Assert.True(hint("Als u tevreden bent"))
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledTaskRepairDeletesATaskWhoseDatabaseIsGone()
        Using host = MainformHost.Open()
            DatabaseController.AddAccount(New Account With {.Name = "jan@example.nl", .Plugin = "Marktplaats"})
            Mainform.SaveWindowsPassword("windowsPassword", "geheim")
            host.Click(host.Form.iListTasks)
            Dim window = DirectCast(host.WaitForDialog(), ScheduledTasks)
            host.Run(Sub(f) window.Button3.PerformClick())
            ' The task's database is gone and no copy is found: the repair deletes the task (it lies in a subfolder).
            Dim dupes = TaskAction("Lorvimex-Dupes (Default)")
            dupes.Arguments = dupes.Arguments.Replace(host.DatabaseFile, "Weg/weg.db")
            host.Form.BeginInvoke(New Action(Sub() window.Button1.PerformClick()))
            Assert.Equal("Gelukt", Dialog(host))
            Assert.Null(New TS.TaskService().FindTask("Lorvimex-Dupes (Default)"))
            host.Run(Sub(f) window.Close())
        End Using
    End Sub

    <Fact>
    Public Sub DonateSendLogHelpTourAndLicenceInfo()
        Dim host = MainformHost.Open()
        ' Donate credits: no public key of the licence server, nothing is asked or sent.
        host.Click(host.Form.iDonateCredits)
        Assert.Null(host.WaitForDialog(500))
        ' Send the log: the upload needs the licence (none verified): the program says it failed.
        host.Click(host.Form.iSendLog)
        Assert.Equal("Mislukt", Dialog(host))

        ' Help on the Accounts page: the help page is on this machine's address, which serves nothing.
        Dim log As New NLog.Targets.MemoryTarget With {.Layout = "${message}"}
        NLog.LogManager.Configuration.AddRuleForOneLevel(NLog.LogLevel.Warn, log)
        NLog.LogManager.ReconfigExistingLoggers()
        host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
        host.Run(Sub(f) f.btnHelp.PerformClick())
        Assert.Contains("Help page Accounts could not be opened", log.Logs)

        ' The tour: each hint waits for its click; Stop ends it.
        host.Click(host.Form.cmdWizard)
        Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Wizard.Visible AndAlso f.Wizard.Properties.Text.StartsWith("U moet eerst een account"))))
        host.Run(Sub(f) f.navItemAccount.Links(0).PerformClick())
        Assert.True(host.WaitFor(Function() host.Run(Function(f) f.Wizard.Properties.Text.StartsWith("Nieuw account toevoegen"))))
        host.Click(host.Form.iStop)
        Assert.True(host.WaitFor(Function() Not host.Run(Function(f) f.Wizard.Visible)))
        ' Stop also joins a MsgBox to TaskScheduler.UnobservedTaskException (shown on the finalizer thread): not for later tests.
        GetType(TaskScheduler).GetField("_unobservedTaskException", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, Nothing)

        ' Licence info: its Load reads public_key.xml and the verified licence, neither is there. The failure goes to
        ' the program's crash report (My.Application's handler), and then the program ends (its main window closes).
        Dim app = Global.Lorvimex.My.MyProject.Application
        host.Click(host.Form.iLicense)
        Dim report = host.WaitForDialog()
        Assert.IsType(Of Global.Lorvimex.ErrorReport)(report)
        host.Run(Sub(f) report.Close())
        Assert.True(host.WaitFor(Function() host.Form.IsDisposed))
        Assert.True(String.IsNullOrEmpty(Engine.RSAMessage.PublicKey))
        ' The window is gone, so Dispose can't close it: wait for its thread to end before the next host.
        DirectCast(GetType(MainformHost).GetField("_thread", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(host), Threading.Thread).Join(10000)
    End Sub

End Class
