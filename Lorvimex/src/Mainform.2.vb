' Main ribbon window of Lorvimex, covering startup, ribbon commands, page switching, plugin
' modules and shutdown. The constructor handles Squirrel install, uninstall and update events,
' sets the Dutch culture, builds the designer controls and creates the shared Common core. Pages
' report state through ButtonState and EditorActive, which enable ribbon items or show contextual
' page categories. VisiblePageChanged makes sure only one registered page is loaded at a time.
' Plugin types run against the shared Browser2 and the templates selected in Template1, which is
' then reloaded. Restart and close paths shut the Chromium engine down first and ignore errors
' during teardown.
Imports System.Collections.Specialized
Imports System.Deployment.Application
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Web
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraSplashScreen
Imports Lorvimex.Pages
Imports Lorvimex.Controls
Imports Squirrel
Imports PluginFrameWork
Imports Engine.Chromium
Imports Engine.Database

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon
    Implements IMainRibbonListener

    Private WithEvents ribbonControl As RibbonControl
    Private WithEvents alignButtonGroup As BarButtonGroup
    Private WithEvents iBoldFontStyle As BarButtonItem
    Private WithEvents iItalicFontStyle As BarButtonItem
    Private WithEvents iUnderlinedFontStyle As BarButtonItem
    Private WithEvents fontStyleButtonGroup As BarButtonGroup
    Private WithEvents iLeftTextAlign As BarButtonItem
    Private WithEvents iCenterTextAlign As BarButtonItem
    Private WithEvents iRightTextAlign As BarButtonItem
    Friend WithEvents iStop As BarButtonItem
    Friend WithEvents Accounts1 As Pages.Accounts
    Friend WithEvents iAdd As BarButtonItem
    Friend WithEvents iDelete As BarButtonItem
    Friend WithEvents iPlaceAd As BarButtonItem
    Friend WithEvents iContentAdd As BarButtonItem
    Friend WithEvents iContentRemoveTemplate As BarButtonItem
    Friend WithEvents iContentDelete As BarButtonItem
    Friend WithEvents iPlaceGroup As BarButtonItem

    ''' <summary>
    ''' Single Chromium browser shared with every plugin module created by CreateAndShowPage and
    ''' CreateAndShowForm.
    ''' </summary>
    Public Browser2 As CefBrowser
    Public _core As Common
    Private _log As NLog.Logger = NLog.LogManager.GetCurrentClassLogger()

    Private startScreen As SplashScreenManager = New SplashScreenManager
    ''' <summary>
    ''' Set in the constructor when the raw command line contains "startwizard" anywhere, as a plain
    ''' substring test.
    ''' </summary>
    Dim _startWizardCommandLine As Boolean = False
    ''' <summary>
    ''' Pages that receive VisiblePageChanged notifications; VisiblePageChanged walks this list to
    ''' unload every child.
    ''' </summary>
    Private _ribbonChildren As List(Of IMainRibbonListener) = New List(Of IMainRibbonListener)()
    ''' <summary>
    ''' Page last passed to VisiblePageChanged; IsVisible compares against it.
    ''' </summary>
    Private _visiblePage As IMainRibbonListener

    Sub New()
        ' Update.exe one folder above the entry assembly's folder marks a Squirrel install;
        ' otherwise the Squirrel event handling is skipped.
        If IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "..", "Update.exe")) Then
            Using manager As New UpdateManager(UpdatePath) 'path meegeven als folder op url, klant toevoegen/aanpassen in Squirrel als query parameter
                SquirrelAwareApp.HandleEvents(OnInitialInstall:=
                    Sub(versionStamp)
                        manager.CreateUninstallerRegistryEntry()
                    End Sub,
                                              OnAppUninstall:=
                    Sub(versionStamp)
                        manager.RemoveUninstallerRegistryEntry()
                    End Sub,
                                              OnAppUpdate:=
                   Sub(v)
                       ' After an update, writes the embedded stub executable into a "batch"
                       ' folder next to the parent of the current working directory.
                       WriteConsoleStubs(Path.Combine(Directory.GetParent(Environment.CurrentDirectory).FullName, "batch"))
                   End Sub)
            End Using
        End If
        ' The culture is set before InitializeComponent so that localized form resources loaded
        ' there resolve against Dutch.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("nl")
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("nl")

        Update63.FindAndMoveLocalAppdataFiles()
        ' The InitializeComponent() call is required for Windows Forms designer support.
        InitializeComponent()
        UninstallOldLorvimex()
        _core = New Common()
        If Environment.CommandLine.Contains("startwizard") Then _startWizardCommandLine = True
    End Sub

    ''' <summary>
    ''' Maps each Commands value to the ribbon items it controls; several commands share items, so
    ''' the last call wins for a shared item such as iTemplateEdit or iSynchronizeGroupItems.
    ''' </summary>
    Public Sub ButtonState(button As Commands, enabled As Boolean) Implements IMainRibbon.ButtonState
        Select Case button
            Case Commands.HelpPage
                Me.Help.Enabled = enabled
            Case Commands.ImportTemplate
                Me.iImportTemplate.Enabled = enabled
            Case Commands.ExportTemplate
                Me.iExportTemplate.Enabled = enabled
            Case Commands.Layout
                Me.alignButtonGroup.Enabled = enabled
                Me.fontStyleButtonGroup.Enabled = enabled
                Me.iBoldFontStyle.Enabled = enabled
                Me.iItalicFontStyle.Enabled = enabled
                Me.iUnderlinedFontStyle.Enabled = enabled
                Me.iCenterTextAlign.Enabled = enabled
                Me.iLeftTextAlign.Enabled = enabled
                Me.iRightTextAlign.Enabled = enabled
                Me.iCopyText.Enabled = enabled
                Me.iCutText.Enabled = enabled
            Case Commands.PasteText
                ' Paste stays disabled while the clipboard holds no text, even when the caller
                ' passes True.
                Me.iPasteText.Enabled = enabled And Clipboard.ContainsText
            Case Commands.Contents
                Me.iContentAdd.Enabled = enabled
                Me.iContentDelete.Enabled = enabled
                Me.iContentRemoveTemplate.Enabled = enabled
                Me.iContentRemoveAccount.Enabled = enabled
            Case Commands.ContentAdd
                Me.iContentAdd.Enabled = enabled
            Case Commands.ContentDelete
                Me.iContentDelete.Enabled = enabled
            Case Commands.ContentRemoveAccount
                Me.iContentRemoveAccount.Enabled = enabled
            Case Commands.Add
                Me.iAdd.Enabled = enabled
            Case Commands.Delete
                Me.iDelete.Enabled = enabled
            Case Commands.Copy
                Me.iCopy.Enabled = enabled
            Case Commands.PlaceAd
                Me.iPlaceAd.Enabled = enabled
                Me.iEditAd.Enabled = enabled
            Case Commands.DeleteAd
                Me.iDeleteAd.Enabled = enabled
            Case Commands.PlaceGroup
                Me.iPlaceGroup.Enabled = enabled
            Case Commands.DeleteGroup
                iDeleteAdsFromSite.Enabled = enabled
            Case Commands.CreateAd
                Me.iCreateAd.Enabled = enabled
            Case Commands.NavigateToAccount
                Me.iNavAccount.Enabled = enabled
            Case Commands.Stop
                Me.iStop.Enabled = enabled
                ' While a run is active (enabled True), creating ads, the nav bar and account
                ' navigation are disabled; when it stops they come back. Place ad and edit ad are
                ' switched off in both cases and must be re-enabled by a later PlaceAd call.
                Me.iCreateAd.Enabled = Not enabled
                Me.iPlaceAd.Enabled = False
                Me.iEditAd.Enabled = False
                Me.navBarControl.Enabled = Not enabled
                ' Place group and delete-from-site are only forced off when a run starts; stopping
                ' leaves them in whatever state they had.
                If enabled Then
                    Me.iPlaceGroup.Enabled = False
                    iDeleteAdsFromSite.Enabled = False
                End If
                Me.iNavAccount.Enabled = Not enabled
            Case Commands.ShowGroupGenerate
                pageCatGroupTools.Visible = enabled
            Case Commands.EditAd
                Me.iTemplateEdit.Enabled = enabled
            Case Commands.Edit
                Me.iTemplateEdit.Enabled = enabled
            Case Commands.ShowAdsToolsMenu
                Me.pageCatAdsTools.Visible = enabled
            Case Commands.ShowGroupContentEdit
                ' Visibility is only changed when the ribbon itself is not the focused control, so
                ' clicking in the ribbon does not hide the group content tools.
                If IsNothing(Me.ActiveControl) OrElse Me.ribbonControl IsNot Me.ActiveControl Then
                    Static firstShow As Boolean = True
                    Me.pageCatGroupContent.Visible = enabled
                    If firstShow Then
                        firstShow = False
                    End If
                End If
            Case Commands.GenerateTask
                Me.iGenerateTask.Enabled = enabled
                Me.iGenerateTaskDelete.Enabled = enabled
            Case Commands.SynchronizeGroupItemsDifferential
                Me.iSynchronizeGroupItems.Enabled = enabled
            Case Commands.SynchronizeGroupItemsMirror
                Me.iSynchronizeGroupItems.Enabled = enabled
            Case Commands.EditDialog
                ' Showing the edit category also selects its first page; hiding it returns the
                ' ribbon to the home page.
                Me.pageCatEdit.Visible = enabled
                If enabled Then
                    Me.ribbonControl.SelectedPage = Me.pageCatEdit.Pages(0)
                Else
                    Me.ribbonControl.SelectedPage = Me.homeRibbonPage
                End If
            Case Commands.FeatureSyncAdd
                Me.btnSyncFeatures.Enabled = enabled
        End Select
    End Sub

    Sub EditorActive(editor As Editors, inFocus As Boolean) Implements IMainRibbon.EditorActive
        Select Case editor
            Case Editors.TextAd
                ' groep laten zien
                pageCatGroupContent.Visible = inFocus
                ' The first page of the group content category is selected even when inFocus is
                ' False and the category is being hidden.
                ribbonControl.SelectedPage = pageCatGroupContent.Pages(0)
            Case Editors.Accounts
                LoadAccountLinks()
        End Select
    End Sub

    ''' <summary>
    ''' Slechts een pagina kan actief zijn. Alle children, die van IMainRibbonListener moeten inherent, worden op de hoogte
    ''' gebracht als een page veranderd.
    ''' </summary>
    Sub VisiblePageChanged(page As IMainRibbonListener) Implements IMainRibbonListener.VisiblePageChanged
        ' Iterates over a copy so a child may change _ribbonChildren inside its callback without
        ' breaking the loop; every child, including the incoming page, is notified and unloaded
        ' before the new page is loaded.
        For Each child In _ribbonChildren.ToList
            child.VisiblePageChanged(page)
            child.Unload()
        Next
        If page IsNot Nothing Then
            page.Load()
        End If
        _visiblePage = page
    End Sub

    ReadOnly Property IsVisible(ByVal page As IMainRibbonListener) As Boolean Implements IMainRibbon.IsVisible
        Get
            ' page must not be Nothing, because Equals is called on it; a Nothing _visiblePage
            ' simply yields False.
            Return page.Equals(_visiblePage)
        End Get
    End Property

    Private Sub iExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iExit.ItemClick
        LorvimexClose()
    End Sub

    Sub GenerateDbIdKey()
        ' Builds a plaintext made of the current local time in 24-hour "yyyy-MM-dd HH:mm:ss" form
        ' and two fixed strings, joined by the "||--||" separator, and encrypts it with
        ' Engine.SimpleAes. The time text is parsed back into d with the same format.
        Dim dbId = Guid.NewGuid.ToString
        Dim dt = Now().ToString("yyyy-MM-dd HH:mm:ss")
        Dim d As Date
        Date.TryParseExact(dt, "yyyy-MM-dd HH:mm:ss", Nothing, DateTimeStyles.None, d)
        Dim sa = New Engine.SimpleAes()
        Dim encrypted = sa.Encrypt(dt & "||--||" & "{APP-ID-PLACEHOLDER-1}||--||" & "{APP-ID-PLACEHOLDER-2}")
    End Sub

    Private _JustShow As Boolean
    Public Property JustShow As Boolean
        Get
            Return _JustShow
        End Get
        Set(value As Boolean)
            _JustShow = value
        End Set
    End Property

    Private _DebugMode As Boolean
    Public Property DebugMode As Boolean
        Get
            Return _DebugMode
        End Get
        Set(value As Boolean)
            _DebugMode = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the embedded resource Lorvimex.SquirrelStub.exe to BelvaVel.exe in path, overwriting
    ''' any existing file. The resource must exist under that exact name, and the target folder must
    ''' already exist.
    ''' </summary>
    Private Sub WriteConsoleStubs(path As String)
        Dim resourceName = "Lorvimex.SquirrelStub.exe"
        Using s = Me.GetType().Assembly.GetManifestResourceStream(resourceName)
            ' The buffer is sized to the full stream length; Length - 1 is the upper bound because
            ' VB array bounds are inclusive.
            Dim b = New Byte(CInt(s.Length) - 1) {}
            s.Read(b, 0, CInt(s.Length))
            File.WriteAllBytes(IO.Path.Combine(path, "BelvaVel.exe"), b)
        End Using
    End Sub

    ''' <summary>
    ''' Returns Nothing instead of throwing when the assembly's types cannot be loaded, so callers
    ''' must check for Nothing.
    ''' </summary>
    Function GetTypesFromAssembly(ByVal assembly As Assembly) As Type()
        Try
            Return assembly.GetTypes
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' page must derive from DynamicModuleUserControl and have a parameterless constructor. The
    ''' module gets the shared browser, helpers and navigation built with CancellationToken.None, so
    ''' they cannot be cancelled, and it receives the rows currently selected in the template grid.
    ''' It is shown modeless.
    ''' </summary>
    Sub CreateAndShowPage(page As Type)
        Dim instance As DynamicModuleUserControl = Activator.CreateInstance(page)
        instance.Webview = Browser2
        instance.Helper = New Core.NavigationAsync.Helpers(instance.Webview, System.Threading.CancellationToken.None)
        instance.Navigation = New Core.NavigationAsync.Navigation(instance.Webview, System.Threading.CancellationToken.None)
        instance.Templates = Template1.gridTemplatesView.SelectedRows(Of Ads.Template)()
        instance.Show()
    End Sub

    ''' <summary>
    ''' Shows the module modally; after it closes it is disposed, and Template1 is unloaded and
    ''' loaded again so changes the module made are shown. Unload must come before Load.
    ''' </summary>
    Sub CreateAndShowForm(page As Type)
        Dim instance As DynamicModuleForm = Activator.CreateInstance(page)
        instance.Webview = Browser2
        instance.Helper = New Core.NavigationAsync.Helpers(instance.Webview, System.Threading.CancellationToken.None)
        instance.Navigation = New Core.NavigationAsync.Navigation(instance.Webview, System.Threading.CancellationToken.None)
        instance.StartPosition = FormStartPosition.CenterParent
        instance.ShowDialog()
        instance.Close()
        instance.Dispose()
        CType(Template1, IMainRibbonListener).Unload()
        CType(Template1, IMainRibbonListener).Load()
    End Sub

    ''' <summary>
    ''' Runs the module synchronously on the calling thread. Any exception is shown in a critical
    ''' message box instead of propagating. The template reload still happens after a failure when
    ''' refresh is True.
    ''' </summary>
    Sub CreateAndRunRunner(page As Type, refresh As Boolean)
        Dim instance As DynamicModuleRunner = Activator.CreateInstance(page)
        instance.Templates = Template1.gridTemplatesView.SelectedRows(Of Ads.Template)()
        Try
            instance.Run()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        If refresh Then
            CType(Template1, IMainRibbonListener).Unload()
            CType(Template1, IMainRibbonListener).Load()
        End If
    End Sub

    Function GetColumnRect(ByVal view As GridView, ByVal column As GridColumn) As Rectangle
        ' Reads the on-screen bounds of the column header from the grid's current view info.
        Return CType(view.GetViewInfo(), DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo).ColumnsInfo(column).Bounds
    End Function

    ''' <summary>
    ''' Returns the status bar to its idle state: product name, empty info text and a hidden cancel
    ''' item.
    ''' </summary>
    Sub RestoreStatusBar()
        Me.siStatus.Caption = "Lorvimex"
        Me.siInfo.Caption = ""
        Me.siCancel.Visibility = BarItemVisibility.Never
    End Sub

    Private Sub Exit_ItemClick(sender As Object, e As BackstageViewItemEventArgs) Handles cmdExit.ItemClick
        Me.Close()

    End Sub

    Private Sub chkTestMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkTestMode.CheckedChanged
        ' Test mode is stored as the string "1" or "0".
        DatabaseController.SaveSetting("testmode", IIf(chkTestMode.Checked, "1", "0"), False)
    End Sub

    Private Sub chkCustomizableControls_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomizableControls.CheckedChanged
        ' The reset button is only usable while customizable controls are enabled.
        cmdResetControls.Enabled = chkCustomizableControls.Checked
        DatabaseController.SaveSetting("customizablecontrols", IIf(chkCustomizableControls.Checked, "1", "0"), False)
    End Sub

    Private Sub cmdSQL_ItemClick(sender As Object, e As ItemClickEventArgs) Handles cmdSQL.ItemClick
        SetVisiblePage(SqlControl, False)
    End Sub

    Private Sub cmdResetControls_Click(sender As Object, e As EventArgs) Handles cmdResetControls.Click
        ' Each saved grid layout is deleted and its grid restored in pairs, with keys named
        ' page.gridName; a new grid needs both a key and a RestoreGrid call here.
        DatabaseController.DeleteSetting("groups.gridViewAds")
        LayoutManager.RestoreGrid(Groups1.gridViewAds)
        DatabaseController.DeleteSetting("groups.gridViewContents")
        LayoutManager.RestoreGrid(Groups1.gridViewContents)
        DatabaseController.DeleteSetting("groups.gridViewGroups")
        LayoutManager.RestoreGrid(Groups1.gridViewGroups)
        DatabaseController.DeleteSetting("templates.gridTemplatesView")
        LayoutManager.RestoreGrid(Template1.gridTemplatesView)
        DatabaseController.DeleteSetting("accounts.gridViewAccounts")
        LayoutManager.RestoreGrid(Accounts1.GridViewAccounts)
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Throw New Exception("zomaar iets")
    End Sub

    Private Sub cmbLanguage_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLanguage.EditValueChanged
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguage.SelectedIndexChanged
        ' The new culture is saved before any restart so that it is still in effect after the
        ' application comes back.
        Dim lang As Language = CType(cmbLanguage.SelectedItem, Language)
        DatabaseController.SaveSetting("culture", lang.Code, False)
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(lang.Code)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang.Code)
        ' The first selection change, when the combo box is first filled, only applies the
        ' culture. Every later change restarts the application. For example, the first change to
        ' "en" sets the culture without restarting; a second change to "de" saves "de" and then
        ' restarts.
        Static _startup As Boolean = True
        If Not _startup Then RestartLorvimex()
        _startup = False
    End Sub

    Private Sub navBarControl_Click(sender As Object, e As EventArgs) Handles navBarControl.Click
    End Sub

    Private Sub BackupDatabase_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iBackupDatabase.ItemClick
        BackupDatabase()
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirmed a file and the backup finished without an
    ''' exception. Cancelling returns False; an error is shown to the user and then returns False.
    ''' The StatusBar receives progress and is disposed when the backup ends.
    ''' </summary>
    Public Function BackupDatabase() As Boolean
        Dim fd = New SaveFileDialog()
        fd.Filter = "Database Files|*.db;*.db3"
        If fd.ShowDialog() = DialogResult.OK Then
            Try
                Using statusbar = New StatusBar
                    DatabaseController.BackupDatabase(fd.FileName, AddressOf statusbar.OnProgressChanged)
                End Using
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)

            End Try
        End If
        Return False
    End Function

    Private Sub iRestart_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iRestart.ItemClick
        'handeling of replacing database
        Dim fd = New OpenFileDialog()
        fd.Filter = "Database Files|*.db;*.db3"
        If fd.ShowDialog() = DialogResult.OK Then
            Try
                ' Overwrites the live database file with the chosen one.
                File.Copy(fd.FileName, DatabaseController.DatabaseFile(), True)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        ' The restart happens even when the dialog was cancelled or the copy failed.
        RestartLorvimex()
    End Sub

    Public Sub RestartLorvimex()
        Try
            ' Chromium is shut down first, and failures are swallowed so the restart still goes
            ' ahead.
            ChromiumEngine.Shutdown()
        Catch
        End Try
        Try
            My.MyApplication.Instance.Close()
            My.MyApplication.Instance.Dispose()
        Catch ex As Exception
        End Try

        ' Under a debugger the process ends with End instead of starting a new instance through
        ' Application.Restart.
        If Debugger.IsAttached Then
            End
        Else
            Application.Restart()
        End If
    End Sub

    Private _lorvimexClosing As Boolean

    ''' <summary>
    ''' With suicide set, all other processes named Lorvimex are killed and then the current one.
    ''' Killing the current process ends it, so the shutdown steps below do not run in that case.
    ''' </summary>
    Sub LorvimexClose(Optional suicide As Boolean = False)
        If suicide Then
            Try
                For Each p In Process.GetProcessesByName("Lorvimex")
                    If Process.GetCurrentProcess.Id <> p.Id Then
                        p.Kill()
                    End If
                Next
            Catch
            End Try
            Try
                Process.GetCurrentProcess.Kill()
            Catch
            End Try
        End If
        Try
            ChromiumEngine.Shutdown()
        Catch
        End Try
        ' Records that shutdown is in progress before the application exit starts.
        _lorvimexClosing = True
        Try
            Application.Exit()
        Catch
        End Try
        Application.Exit()
        Try
            ' Environment.Exit ends the process even if a form cancels closing during
            ' Application.Exit.
            Environment.Exit(0)
        Catch
        End Try
    End Sub

    Private Sub iReportTicket_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iReportTicket.ItemClick
        ' ErrorReport.exe is resolved against the working directory and is started before every
        ' Lorvimex process is killed.
        Process.Start("ErrorReport.exe")
        LorvimexClose(True)
    End Sub

    Private Sub BarButtonItem5_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem5.ItemClick

    End Sub

    ''' <summary>
    ''' Opens the renewal web page in the default browser. If starting the browser fails, it offers
    ''' to put the same address on the clipboard.
    ''' </summary>
    Private Sub iHelp_ItemClick(sender As Object, e As ItemClickEventArgs)
        Try
            Dim printTextPath As String = "https://vendor.example/verlengen/"
            Process.Start(printTextPath)
        Catch ex As Exception
            If MsgBox($"Start uw browser en ga naar {"https://vendor.example/verlengen/"} om te verlengen.{Environment.NewLine}Wilt u dat Lorvimex de url op uw klembord zet (knippen/plakken)?", vbQuestion Or vbYesNo, "Probleem met openen browser") = vbYes Then
                Clipboard.SetText("https://vendor.example/verlengen/")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Outside a ClickOnce network deployment, returns the trimmed arguments unchanged. When
    ''' deployed, they are URL-encoded into a query string; for example, " placegroup " becomes
    ''' "commandline=placegroup", and spaces inside the arguments are encoded.
    ''' </summary>
    Private Function GetCommandLineArguments(args As String) As String
        Dim result As String
        If ApplicationDeployment.IsNetworkDeployed = False Then
            result = args.Trim()
        Else
            Dim parameters As NameValueCollection = HttpUtility.ParseQueryString(String.Empty)
            parameters("commandline") = args.Trim
            result = parameters.ToString()
        End If
        Return result
    End Function

    Private Sub iGenerateTask_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iGenerateTask.ItemClick
        ' Passes the "placegroup" mode keyword to CreateScheduledTask.
        CreateScheduledTask("placegroup")
    End Sub

    Private Sub iGenerateTaskDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iGenerateTaskDelete.ItemClick
        ' Passes the "deletegroup" mode keyword to the same task builder.
        CreateScheduledTask("deletegroup")
    End Sub

End Class
