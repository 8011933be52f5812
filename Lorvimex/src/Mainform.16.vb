Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports DevExpress.XtraBars
Imports DevExpress.XtraNavBar
Imports Engine.Database
Imports PluginFrameWork.Ads

Partial Public Class Mainform
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IMainRibbon, IMainRibbonListener

    ''' <summary>
    ''' Cancels the running browser work (wizard, import, placing); iStop cancels it.
    ''' </summary>
    Public Shared CancelToken As New CancellationTokenSource()

    ''' <summary>
    ''' The account last logged in to from the accounts page or the account links.
    ''' </summary>
    Public Property ActiveAccount As Account

    ''' <summary>
    ''' True while an update is applied; closing is refused meanwhile.
    ''' </summary>
    Private IsUpdating As Boolean

    ''' <summary>
    ''' The most profiles the profile grid shows.
    ''' </summary>
    Private Const MaxProfiles As Integer = 10

    Private ReadOnly _bwAd As New BackgroundWorker()
    Private _cancelBackup As CancellationTokenSource
    Private _browserTabsAdded As Boolean
    Private _noWizard As Boolean
    Private createdMutex As Boolean

    Private Declare Auto Function SendMessage Lib "user32.dll" (hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As StringBuilder) As IntPtr

    Private Sub IMainRibbonListener_Load() Implements IMainRibbonListener.Load
        ' Mainform is the ribbon itself: it has no page content of its own to load.
    End Sub

    Private Sub IMainRibbonListener_Unload() Implements IMainRibbonListener.Unload
    End Sub

    Private Sub BackupProgress(percentage As Integer)
        siStatus.Caption = $"Backup: {percentage}%"
    End Sub

    ''' <summary>
    ''' Ends the backup's busy state once the automatic backup has finished.
    ''' </summary>
    Private Sub HideLockScreen()
        BackupCompleted()
        Invoke(New AsyncDelegate(Sub() RestoreStatusBar()))
    End Sub

    ' Squirrel's progress callbacks while the releases are downloaded and applied.
    Private Sub DownloadReleasesProgress(progress As Integer)
        UpdateCheckProgress(progress)
    End Sub

    Private Sub ApplyReleasesProgress(progress As Integer)
        UpdateDownloadProgress(progress)
    End Sub

    ''' <summary>
    ''' Called with Nothing, Nothing in command-line wizard mode.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        StartWizard()
    End Sub

    Private Sub StartDefaultUserControl(sender As Object, e As ItemClickEventArgs)
        CreateAndRunRunner(DirectCast(e.Item.Tag, Type), True)
    End Sub

    Private Sub StartDefaultUserControlFromNavBar(sender As Object, e As NavBarLinkEventArgs)
        CreateAndRunRunner(DirectCast(e.Link.Item.Tag, Type), True)
    End Sub

    ''' <summary>
    ''' The tour's wait while the user adds the account: ends once an account is stored.
    ''' </summary>
    Private Async Function SelectCategoryInAuction() As Task(Of Boolean)
        Do Until DatabaseController.GetAccounts(0).Any
            Await Task.Delay(500, CancelToken.Token)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' After the wizard's login: fetches the ads sent from the Lorvimex app in the background.
    ''' </summary>
    Private Sub StartConsume(sender As Object, e As DoWorkEventArgs)
        Core.Lorvimex.GetAd(Nothing)
    End Sub

    ''' <summary>
    ''' Imports templates from a CSV file (CsvExport's columns). byTitle: a template whose title is stored
    ''' already gets the columns the file names set on it instead of being added; its other values stay.
    ''' </summary>
    Private Async Function ExternalImport(byTitle As Boolean) As Task
        Dim file = AskCsvFile()
        If file Is Nothing Then Return
        Dim csv As New CsvImport(Of Template)()
        Dim templates = Await Task.Run(Function() csv.Import(IO.File.ReadAllText(file)))
        For Each template In templates
            Dim existing = If(byTitle, DatabaseController.GetTemplateByTitle(template.Title), Nothing)
            If existing Is Nothing Then
                DatabaseController.AddTemplate(template)
            Else
                template.Id = existing.Id
                csv.Columns.Where(Function(c) c IsNot Nothing).ToList.ForEach(Sub(c) c.SetValue(existing, c.GetValue(template)))
                DatabaseController.UpdateTemplate(existing)
            End If
        Next
        RefreshTemplates()
    End Function

    ''' <summary>
    ''' Imports the products of a Magento product export (CSV with the columns sku, name, description and
    ''' price) as templates.
    ''' </summary>
    Private Async Function MagentoImport() As Task
        Dim file = AskCsvFile()
        If file Is Nothing Then Return
        Dim rows = Await Task.Run(Function() CsvFormat.Parse(IO.File.ReadAllText(file)))
        If rows.Count = 0 Then Return
        Dim header = rows(0).Select(Function(x) x.Trim.ToLower).ToList
        Dim value = Function(row As List(Of String), name As String) If(header.IndexOf(name) >= 0 AndAlso header.IndexOf(name) < row.Count, row(header.IndexOf(name)), Nothing)
        For Each row In rows.Skip(1)
            DatabaseController.AddTemplate(New Template With {.SKU = value(row, "sku"), .Title = value(row, "name"), .Description = value(row, "description"), .Price = value(row, "price")})
        Next
        RefreshTemplates()
    End Function

    Private Function AskCsvFile() As String
        Using dlg As New OpenFileDialog With {.Filter = "Comma seperated file|*.csv"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
            Return dlg.FileName
        End Using
    End Function

    Private Sub RefreshTemplates()
        CType(Template1, IMainRibbonListener).Unload()
        CType(Template1, IMainRibbonListener).Load()
    End Sub
End Class
