' Mainform's startup sequence and two ribbon button handlers, both of which send a Commands value
' through ButtonClicked. The Load handler clears a stale log database and sets the RSA public key.
' It starts the embedded Chromium engine, which must succeed before anything else runs, and
' restores window placement. It then turns every type marked with DynamicModuleAttribute in the
' loaded assemblies into a ribbon or nav bar entry. It finally opens the last database, handles
' licence failures by message text, picks a language, and finishes with settings, telemetry, the
' optional wizard, an app update and licence details in the title.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraSplashScreen
Imports Engine
Imports Engine.Database
Imports Microsoft.Win32.TaskScheduler
Imports System.IO
Imports System.Security.Principal

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon
    Implements IMainRibbonListener


    ''' <summary>
    ''' Because this is an Async Sub, the Try/Catch is the only place a failure of the edit command
    ''' is caught, and the message is shown to the user.
    ''' </summary>
    Private Async Sub iEditAd_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iEditAd.ItemClick
        Try
            Await ButtonClicked(Commands.EditAd).Log()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Both Help and btnHelp route here, and unlike iEditAd_ItemClick no Try/Catch wraps the await,
    ''' so an exception from the command propagates out of the Async Sub.
    ''' </summary>
    Private Async Sub HelpPage_ItemClick(sender As Object, e As ItemClickEventArgs) Handles Help.ItemClick, btnHelp.ItemClick
        Await ButtonClicked(Commands.HelpPage)
    End Sub

    Private Async Sub Mainform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If OpenDatabase returns Nothing, the log database file is deleted. Otherwise a leftover
        ' lock is cleared, and the connection is closed and disposed before the rest of startup.
        Dim logConnection = Database.DatabaseController.OpenDatabase(Database.DatabaseController.LorvimexLogDb)
        If logConnection Is Nothing Then
            File.Delete(DatabaseController.LorvimexLogDb)
        Else
            If DatabaseController.IsLocked(logConnection) Then
                DatabaseController.UnlockDatabase(logConnection)
            End If
            logConnection.Close()
            logConnection.Dispose()
        End If
        ' The mutex is requested as initially owned; createdMutex receives whether this call
        ' created it, and the mutex is stored in My.Application.Instance.
        My.Application.Instance = New System.Threading.Mutex(True, "Local\{FCF74A11-B1BA-48A4-AF48-AA667C2EF7C8}", createdMutex)
        RibbonManager = ribbonControl.Manager


        ' The key is read only when it is not already set, and a missing file does not stop
        ' startup.
        If String.IsNullOrEmpty(RSAMessage.PublicKey) Then
            Try
                RSAMessage.PublicKey = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "public_key.xml"))
            Catch ex As FileNotFoundException
                ' Without public_key.xml the key stays empty: the licence check below refuses the database.
            End Try
        End If

        Dim defaultView As Engine.Chromium.CefBrowser
        ' If the engine cannot start, the inner exception's message (or the outer one when there
        ' is none) becomes the message box title. The app is then closed and Load returns before
        ' any view or UI setup.
        Try
            Engine.Chromium.ChromiumEngine.Init()
        Catch ex As InvalidOperationException
            Dim msg As String
            If ex.InnerException IsNot Nothing Then
                msg = ex.InnerException.Message
            Else
                msg = ex.Message
            End If
            MsgBox("Lorvimex kan de browser niet starten omdat deze geblokkeerd wordt." & vbCrLf _
              & "Dit komt waarschijnlijk door een virusscanner." & vbCrLf _
            & "Probeer uw virusscanner te sluiten of Lorvimex te whitelisten." & vbCrLf _
            & "Raadpleeg hiervoor de documentatie van uw scanner.", MsgBoxStyle.Critical, msg)
            LorvimexClose(False)
            Exit Sub
        End Try
        ' The view named default is created asynchronously and handed to RecreateView, which is
        ' later also hooked to Runner.BeforeResetView.
        defaultView = Await Engine.Chromium.ChromiumEngine.CreateView("default")
        RecreateView(defaultView, False)


        Text = Text & " versie : " & GetApplicationVersion(False)
        InitSkinGallery()
        UserLookAndFeel.Default.SetSkinStyle("Office 2016 Colorful")
        ' Only these two languages are offered; their codes are later matched against a two-letter
        ' culture name to preselect one.
        Dim languages = New List(Of Language) From {
            New Language("English", "en"),
            New Language("Nederlands", "nl")
        }
        For Each lanugage As Language In languages
            cmbLanguage.Properties.Items.Add(lanugage)
        Next

        Standby.AllowStandbyMode(False)
        ' If closing has already begun, none of the remaining setup runs.
        If _lorvimexClosing Then Exit Sub
        Try
            WindowState = FormWindowState.Normal
            ' A stored width of zero means no geometry was saved, so the form opens maximized.
            ' Saved values are clamped: a size of 150x80 becomes 200x200, and a position of
            ' (-8,-8) becomes (0,0). The Maximized setting overrides both cases, and any settings
            ' exception is swallowed.
            If My.Settings.Width <> 0 Then
                Width = My.Settings.Width
                Height = My.Settings.Height
                Left = My.Settings.Left
                Top = My.Settings.Top
                If Width < 200 Then Width = 200
                If Height < 200 Then Height = 200
                If Left < 0 Then Left = 0
                If Top < 0 Then Top = 0
            Else
                WindowState = FormWindowState.Maximized
            End If
            If My.Settings.Maximized Then
                WindowState = FormWindowState.Maximized
            End If
        Catch
        End Try
        RestoreStatusBar()
        SplashScreenManager.CloseForm(False)
        ' From here on, each view reset raised by Runner goes through RecreateView.
        AddHandler Runner.BeforeResetView, AddressOf RecreateView

        ' Assemblies for which GetTypesFromAssembly gives Nothing are skipped. A type may carry
        ' several attributes, and each enabled one yields its own entry, so one type can appear in
        ' more than one place.
        For Each assembly As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim types As Type() = GetTypesFromAssembly(assembly)
            If types IsNot Nothing Then
                For Each t As Type In types
                    Dim attrs = t.GetCustomAttributes(GetType(DynamicModuleAttribute), False)

                    If attrs.Length > 0 Then
                        For Each attr As DynamicModuleAttribute In attrs
                            If attr.Disabled Then Continue For
                            ' LargeImage and SmallImage are looked up as static parameterless
                            ' methods; when a type lacks one, the null-conditional call leaves
                            ' that image Nothing.
                            Dim large As Object = t.GetMethod("LargeImage")?.Invoke(Nothing, Nothing)
                            Dim small As Object = t.GetMethod("SmallImage")?.Invoke(Nothing, Nothing)
                            If attr.ControlPlacement = DynamicModuleType.Import Or attr.ControlPlacement = DynamicModuleType.Export Then

                                ' Tag holds the module type so the shared click handlers can tell
                                ' which module to open. ControlType selects the handler, and any
                                ' other value leaves the button without a click handler.
                                Dim btn As New BarButtonItem With {.Caption = attr.Name}

                                btn.Tag = t
                                btn.ImageOptions.Image = large
                                btn.LargeGlyph = large
                                btn.Glyph = small
                                Select Case attr.ControlType
                                    Case DynamicModuleControlType.Form
                                        AddHandler btn.ItemClick, AddressOf Me.MenuItemFormClick
                                    Case DynamicModuleControlType.UserControl
                                        AddHandler btn.ItemClick, AddressOf MenuItemPageClick
                                    Case DynamicModuleControlType.Runner
                                        AddHandler btn.ItemClick, AddressOf StartDefaultUserControl
                                End Select
                                If attr.ControlPlacement = 0 Then
                                    ImportMenu.AddItem(btn)
                                Else
                                    ExportMenu.AddItem(btn)
                                End If

                            ElseIf attr.ControlPlacement = DynamicModuleType.Navbar Then
                                ' Nav bar entries always go into the first group, and First throws
                                ' if the control has no groups. Each item is added inside its own
                                ' BeginUpdate/EndUpdate pair.
                                navBarControl.BeginUpdate()
                                Dim firstGroup = navBarControl.Groups.First
                                Dim NavBar = New NavBarItem(attr.Name)
                                navBarControl.Items.Add(NavBar)
                                firstGroup.ItemLinks.Add(NavBar)
                                NavBar.Visible = True
                                NavBar.LargeImage = large
                                NavBar.SmallImage = small
                                NavBar.Tag = t
                                Select Case attr.ControlType
                                    Case DynamicModuleControlType.Form
                                        AddHandler NavBar.LinkClicked, AddressOf Me.NavLinkFormClick
                                    Case DynamicModuleControlType.UserControl
                                        AddHandler NavBar.LinkClicked, AddressOf NavLinkPageClick
                                    Case DynamicModuleControlType.Runner
                                        AddHandler NavBar.LinkClicked, AddressOf StartDefaultUserControlFromNavBar
                                End Select
                                navBarControl.EndUpdate()
                            End If
                        Next
                    End If
                Next
            End If
        Next
        ShowSplash(Nothing)
        Dim LastDatabaseGuid = ""

        Dim LastDatabaseName = Engine.Database.Common.GetLastDatabase(LastDatabaseGuid)
        Dim parsedGuid As New Guid
        If Not Guid.TryParse(LastDatabaseGuid, parsedGuid) Then
            Dim gg = Clipboard.GetText()
            Dim temps As New Guid
            If Guid.TryParse(gg, temps) Then
                parsedGuid = Guid.Parse(Clipboard.GetText())
                LastDatabaseGuid = parsedGuid.ToString
            End If
        End If

        Try
            ' A False result ends Load right after the splash is closed.
            If Not SelectDatabase.OpenDatabase(LastDatabaseName, LastDatabaseGuid) Then
                CloseSplash()
                Exit Sub
            End If
            CloseSplash()
            RefreshUiAfterDatabaseOpen()
        Catch ex As Exception
            ' Failures are told apart by message text. The exact text "There is no license" shows
            ' the database dialog and then verifies the stored licence, and failure at either step
            ' disables the UI. A message containing "geldig" shows the expiry dialog, reopens the
            ' database dialog with the free key enabled, and retries the open with the entered
            ' key. Any other message is shown and disables the UI.
            If ex.Message = "There is no license" Then
                Try
                    SelectDatabase.ShowDialog(Me)
                Catch ex2 As Exception
                    MsgBox(ex.Message)
                    ToggleUI(False)
                    Exit Sub
                End Try
                Try
                    Dim licens = Database.DatabaseController.GetLicenseFromDatabase
                    licens.Verify()
                Catch ex2 As Exception 'verification failed
                    ToggleUI(False)
                    Exit Sub
                End Try
                RefreshUiAfterDatabaseOpen()
            Else
                CloseSplash()
                If ex.Message.Contains("geldig") Then
                    LorvimexExpired.Text = ex.Message
                    LorvimexExpired.ShowDialog()
                    SelectDatabase.EnableFreeKey = True
                    SelectDatabase.ShowDialog(Me)
                    Try
                        If SelectDatabase.OpenDatabase(LastDatabaseName, SelectDatabase.Key) Then
                            ToggleUI(True)
                        Else
                            ToggleUI(False)
                            Exit Sub
                        End If
                    Catch ex2 As Exception
                        ToggleUI(False)
                        Exit Sub
                    End Try
                Else
                    MsgBox(ex.Message)
                    ToggleUI(False)
                    Exit Sub
                End If

            End If
        End Try

        cmbLanguage.SelectedItem = languages.Where(Function(x) x.Code = Clipboard.GetText()).SingleOrDefault()

        If cmbLanguage.SelectedItem Is Nothing Then
            ' The fallback takes the first two letters of the current culture: nl-BE gives nl and
            ' en-US gives en, while any other culture leaves nothing selected.
            cmbLanguage.SelectedItem = languages.Where(Function(x) x.Code = Threading.Thread.CurrentThread.CurrentCulture.Name.Substring(0, 2)).SingleOrDefault()
        End If

        Dim debugMode = False
        ' Any non-empty value of LorvimexDebugMode shows the debugger button.
        If Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("LorvimexDebugMode")) Then
            debugMode = True
        End If

        ' The debugger button shows either under an attached debugger or when the environment
        ' variable is set.
        If Debugger.IsAttached Or debugMode Then
            btDebugger.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If


        ' The timeout comes from the DOMTimeout setting, with "15" passed in as the fallback, and
        ' is converted with CInt.
        Core.NavigationAsync.ExtensionMethods.DomTimeout = CInt(DatabaseController.GetSetting("DOMTimeout", "15", True))
        gridPluginsSettings.DataSource = Plugins.GetPluginNames()
        Core.Lorvimex.SendRapport()
        Core.Lorvimex.SendTelemetry("Scheduled Tasks", "Number", ScheduledTasks.ReportTelemetry(), True)
        ' For a wizard start from the command line, the form becomes a borderless, maximized
        ' window with a minimized ribbon before the wizard handler runs with no sender or event
        ' args.
        If _startWizardCommandLine Then
            WindowState = FormWindowState.Maximized
            FormBorderStyle = FormBorderStyle.None
            ControlBox = False
            ribbonControl.Minimized = True
            cmdPlayerWizard_ItemClick(Nothing, Nothing)
        End If
        ' An update failure is shown to the user but does not stop the rest of Load.
        Try
            Await UpdateApp()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            ' The licence holder and end date are appended to the title only when verification
            ' succeeds. An InvalidOperationException while reading the licence is ignored, which
            ' leaves only the version in the title.
            Dim RegisteredLicense = Database.DatabaseController.GetLicenseFromDatabase
            If RegisteredLicense.Verify() Then
                Dim str_license = String.Format(", Licentie verleend aan : {0} , verloopt op : {1}", RegisteredLicense.Terms.Name, RegisteredLicense.Terms.EndDate)
                Text = Text & str_license
            End If
        Catch ex As InvalidOperationException
        End Try
    End Sub


End Class
