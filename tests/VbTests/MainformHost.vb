Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Engine
Imports Engine.Chromium
Imports Engine.Database
Imports Lorvimex

' Test fixture: opens Mainform behind the licence check, as the program stands once a database is open.
' A SQLite database made from the shipped schema is connected with DatabaseController.SetConnectionString
' (no licence is made: RefreshUiAfterDatabaseOpen's licence read still refuses), the form runs as My.Forms'
' default instance on its own STA thread with a message loop, so Async handlers continue as in the program.
' Open(): Mainform_Load is detached (it would open the last database and stop at the licence dialog); its steps
' before the database (ribbon manager, browser view "default") run here through the form's own members.
' Start(): the program's own start (Mainform_Load with the last database and its licence check).
Public NotInheritable Class MainformHost
    Implements IDisposable

    Public ReadOnly Property Form As Mainform
    Public ReadOnly Property DatabaseFile As String
    Public ReadOnly Property LicenseKey As String = Guid.NewGuid().ToString()
    Private ReadOnly _thread As Thread

    Private Sub New(start As Boolean)
        EnsureEntryAssembly()
        ' Mainform.New discovers the plug-ins in Plugins beside the program: the built ones (bin/Plugins).
        Dim plugins = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins")
        Directory.CreateDirectory(plugins)
        For Each file In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin", "Plugins"))
            If file.EndsWith(".dll") OrElse file.EndsWith(".db") Then IO.File.Copy(file, Path.Combine(plugins, Path.GetFileName(file)), True)
        Next
        If start Then
            DatabaseController.Key = Nothing
        Else
            NewDatabase()
        End If

        Dim ready As New ManualResetEventSlim()
        Dim failure As Exception = Nothing
        _thread = New Thread(
            Sub()
                Try
                    SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                    ' Mono posts every await continuation through one static control, made on the first host's thread.
                    Dim poster As New Control()
                    poster.CreateControl()
                    GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, poster)
                    Try
                        ChromiumEngine.DeleteView("default")
                    Catch ex As KeyNotFoundException
                    End Try
                    _Form = Global.Lorvimex.My.MyProject.Forms.Mainform
                    If start Then
                        ' A fresh process: Mainform_Load initialises the browser engine itself.
                        If CefSharp.Cef.IsInitialized Then ChromiumEngine.Shutdown()
                    Else
                        Dim load = GetType(Mainform).GetMethod("Mainform_Load", BindingFlags.Instance Or BindingFlags.NonPublic)
                        RemoveHandler _Form.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), _Form, load), EventHandler)
                        _Form.AutoBackupTimer.Enabled = False
                        GetType(Mainform).GetProperty("RibbonManager", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(_Form, GetType(Mainform).GetProperty("ribbonControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_Form).Manager)
                        If Not CefSharp.Cef.IsInitialized Then ChromiumEngine.Init()
                        _Form.RecreateView(ChromiumEngine.CreateView("default").Result, False)
                        _Form.Show()
                        OpenDatabaseUi()
                    End If
                Catch ex As Exception
                    failure = ex
                End Try
                ready.Set()
                Try
                    If failure Is Nothing Then Application.Run(_Form)
                Catch ex As ObjectDisposedException
                    ' Closed by Dispose while Mainform_Load still held a dialog open.
                End Try
            End Sub)
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.IsBackground = True
        _thread.Start()
        ready.Wait()
        If failure IsNot Nothing Then Throw New InvalidOperationException("Mainform did not open", failure)
        WaitFor(Function() Form.IsHandleCreated)
    End Sub

    ' Mainform.New reads Assembly.GetEntryAssembly().Location, which is Nothing in xunit's test domain: running an
    ' empty emitted exe in this domain gives it one (in a temp folder, so no ..\Update.exe is found beside it).
    Private Shared Sub EnsureEntryAssembly()
        If Assembly.GetEntryAssembly() IsNot Nothing Then Return
        Dim folder = Path.Combine(Path.GetTempPath(), "lvx-entry-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim builder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("lvxentry"), Emit.AssemblyBuilderAccess.Save, folder)
        Dim type = builder.DefineDynamicModule("lvxentry.exe", "lvxentry.exe").DefineType("Entry")
        Dim main = type.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, GetType(Void), Type.EmptyTypes)
        main.GetILGenerator().Emit(Emit.OpCodes.Ret)
        type.CreateType()
        builder.SetEntryPoint(main)
        builder.Save("lvxentry.exe")
        AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(folder, "lvxentry.exe"))
    End Sub

    ''' <summary>Makes a new database from the shipped schema and connects it, behind the licence check.</summary>
    Public Sub NewDatabase()
        _DatabaseFile = Path.Combine(Path.GetTempPath(), "lvx-host-" & Guid.NewGuid().ToString("N") & ".db")
        DatabaseController.SetConnectionString("data source=" & DatabaseFile & ";foreign keys=true", Factory.DatabaseType.Sqlite)
        DatabaseController.Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql")))
        DatabaseController.InsertLicenseIdentity(LicenseKey, "db")
        DatabaseController.SaveGlobalSetting("databaseid", Guid.NewGuid().ToString())
        ' SetupConnection sets the key of the licence it accepted; this database is connected behind that check.
        DatabaseController.Key = LicenseKey
    End Sub

    ''' <summary>Makes a new database and opens a new Mainform on it, behind the licence check.</summary>
    Public Shared Function Open() As MainformHost
        Return New MainformHost(False)
    End Function

    ''' <summary>Starts Mainform as the program does (Mainform_Load: the last database, the licence check).</summary>
    Public Shared Function Start() As MainformHost
        Return New MainformHost(True)
    End Function

    ' What the program runs after SelectDatabase.OpenDatabase succeeds: RefreshUiAfterDatabaseOpen. It reads the
    ' verified licence first and stops there (no licence: NullReferenceException); its licence-free part follows.
    Private Sub OpenDatabaseUi()
        Try
            _Form.RefreshUiAfterDatabaseOpen()
        Catch ex As NullReferenceException
        End Try
        _Form.gridProfiles.DataSource = DatabaseController.GetProfiles(Guid.Parse(LicenseKey))
        DatabaseController.Identify(LicenseKey)
        _Form.LoadAccountLinks()
        _Form.SetVisiblePage(_Form.BrowserTabStrip)
        _Form.gridPluginsSettings.DataSource = Plugins.GetPluginNames()
    End Sub

    ''' <summary>Runs code on the form's thread and returns when it has run (exceptions come back here).</summary>
    Public Sub Run(action As Action(Of Mainform))
        Form.Invoke(action, Form)
    End Sub

    Public Function Run(Of T)(func As Func(Of Mainform, T)) As T
        Return DirectCast(Form.Invoke(func, Form), T)
    End Function

    ''' <summary>Clicks a ribbon/bar item or a button: posted to the form's thread, returns at once (the handler may
    ''' open a modal dialog: WaitForDialog). A later Run(...) returns after a synchronous handler has run.</summary>
    Public Sub Click(target As Object)
        Form.BeginInvoke(New Action(Sub()
                                        If TypeOf target Is DevExpress.XtraBars.BarItem Then
                                            DirectCast(target, DevExpress.XtraBars.BarItem).PerformClick()
                                        Else
                                            ' Control.OnClick: Button.PerformClick does nothing while the button's page (e.g. backstage) is hidden.
                                            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
                                        End If
                                    End Sub))
    End Sub

    ''' <summary>A left click on a grid's cell (row -1: its column header) as the DataGridView raises it; clicks 2 is a
    ''' double-click.</summary>
    Public Sub ClickCell(grid As DataGridView, column As Integer, row As Integer, Optional clicks As Integer = 1)
        Run(Sub(f) GetType(DataGridView).GetMethod(If(row < 0, "OnColumnHeaderMouseClick", "OnCellMouseClick"), BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid,
            {New DataGridViewCellMouseEventArgs(column, row, 2, 2, New MouseEventArgs(MouseButtons.Left, clicks, 2, 2, 0))}))
    End Sub

    ''' <summary>Calls a Mainform method by name (private handlers too) on the form's thread; a returned Task is awaited.</summary>
    Public Function [Call](name As String, ParamArray args As Object()) As Object
        Dim method = GetType(Mainform).GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).
            First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Dim result = Run(Function(f)
                             Try
                                 Return method.Invoke(f, args)
                             Catch ex As TargetInvocationException
                                 Throw ex.InnerException
                             End Try
                         End Function)
        Dim task = TryCast(result, Task)
        If task IsNot Nothing Then
            task.Wait()
            Return task.GetType().GetProperty("Result")?.GetValue(task)
        End If
        Return result
    End Function

    ''' <summary>Waits until a window other than Mainform is open (a dialog or MsgBox) and returns it, or Nothing.</summary>
    Public Function WaitForDialog(Optional timeoutMs As Integer = 10000) As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    found = Run(Function(f) Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x IsNot f AndAlso x.Visible))
                    Return found IsNot Nothing
                End Function, timeoutMs)
        Return found
    End Function

    ''' <summary>The message of a MsgBox (Mono's MessageBoxForm), else the window's caption.</summary>
    Public Shared Function DialogText(dialog As Form) As String
        Dim field = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field IsNot Nothing, CStr(field.GetValue(dialog)), dialog.Text)
    End Function

    ''' <summary>Polls a condition (on the test thread) until it holds or the time is up.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional timeoutMs As Integer = 10000) As Boolean
        Dim until = DateTime.Now.AddMilliseconds(timeoutMs)
        Do
            If condition() Then Return True
            Thread.Sleep(50)
        Loop While DateTime.Now < until
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _thread.IsAlive Then Return ' closed already
        Try
            Run(Sub(f)
                    For Each other In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot f).ToList()
                        other.Close()
                    Next
                    f.Close()
                End Sub)
        Catch ex As ObjectDisposedException
        End Try
        _thread.Join(10000)
    End Sub
End Class
