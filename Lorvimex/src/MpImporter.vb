' Hosts an embedded browser that a MarktplaatsImporter drives to collect ad ids from a seller's
' listing pages, scrape the chosen ads and show the duplicates that are found. On load it creates
' the importer with a fresh cancellation token, restores any saved ad list and reads the seller
' identity. Home then opens the seller's pages and sets up page navigation; Add page and Add range
' collect IdTitle rows into _adList, skipping ids already present. Scraping runs on a worker
' thread, and each AdScraped event removes that id from the grid. Results go through the
' importer's duplicate search into the duplicates grid, and SetUi enables the controls for each
' stage.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Core
Imports DevExpress.XtraEditors
Imports Engine
Imports Engine.LiteDb
Imports Newtonsoft.Json
Imports PluginFrameWork

<DynamicModuleAttribute("Marktplaats import (Uitgebreid)", ControlType:=DynamicModuleControlType.UserControl, ControlPlacement:=DynamicModuleType.Import, Disabled:=True)> Public Class MpImporter
    Inherits DynamicModuleUserControl
    ''' <summary>
    ''' Declared WithEvents so the AdScraped, ProgressChanged and Report handlers below are wired
    ''' once the instance is created in MP_Load.
    ''' </summary>
    Private WithEvents _importer As MarktplaatsImporter
    ''' <summary>
    ''' Pending ads, keyed by Id. This field is replaced outright when a list is loaded from file or
    ''' from the previous session, and each replacement is followed by a rebind of GridControl1.
    ''' </summary>
    Private _adList As New BindingList(Of MarktplaatsImporter.IdTitle)
    ''' <summary>
    ''' Duplicate templates shown in the second grid, kept unique by MarktplaatsId through
    ''' TestGridItemExists.
    ''' </summary>
    ReadOnly _duplicateList As New BindingList(Of MarktplaatsImporter.ScrapedTemplate)
    Private _cancelToken As CancellationToken
    ''' <summary>
    ''' Seller id and name come from plugin storage, or from MarktplaatsImporter's shared Id and
    ''' Name when both are set; an empty id keeps GroupTools disabled.
    ''' </summary>
    Private _sellerId As String = ""
    Private _sellerName As String = ""

    ''' <summary>
    ''' True only when the Lorvimex username is exactly "Free key". The comparison is
    ''' case-sensitive, and a Nothing username gives False.
    ''' </summary>
    Private ReadOnly Property FreeKey As Boolean
        Get
            Dim username as string = Core.Lorvimex.GetLorvimexUsername()
            return username IsNot Nothing AndAlso  username.Equals("Free key")
        End Get
    End Property


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.GridControl1.DataSource = New BindingList(Of MarktplaatsImporter.IdTitle)(_adList)
        Me.GridControlDuplicates.DataSource = New BindingList(Of MarktplaatsImporter.ScrapedTemplate)(_duplicateList)

    End Sub

    Public Overrides Function ButtonClicked(button As Commands) As Task(Of Boolean)
        Select Case button
            Case Commands.HelpPage
                LorvimexHelp.LaunchHelpPage(LorvimexHelp.HelpTopic.ScraperMarktplaats)
        End Select

        Return MyBase.ButtonClicked(button)
    End Function


    ''' <summary>
    ''' The order matters here: the importer needs the Webview and the token before LoadList and
    ''' GetSellerId run, and SetUi("LOAD") reads _sellerId, so it must come after GetSellerId.
    ''' </summary>
    Private Sub MP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        XtraTabPageBrowser.Controls.Add(Webview)
        Webview.Visible = True
        ' A new token source is stored on Mainform, so the shared Stop command cancels this
        ' importer.
        Mainform.CancelToken = New CancellationTokenSource()
        _cancelToken = Mainform.CancelToken.Token
        _importer = New MarktplaatsImporter(Webview, _cancelToken)
        OnBeforeResource = AddressOf OnBeforeResourceHandler

        LoadList()
        GetSellerId()
        SetUi("LOAD")
        XtraTabControl1.SelectedTabPage = XtraTabPageAdList
        Mainform.ButtonState(Commands.HelpPage,True)

        If FreeKey Then
            SetUi("LOAD")
            MsgBox("Scrapen aleen mogelijk met een volledige licentie")
        End If

    End Sub

    ''' <summary>
    ''' Stored plugin settings give the defaults. MarktplaatsImporter's shared Id and Name override
    ''' them, but only when Id is nonzero and Name is non-empty. The numeric Id is converted
    ''' implicitly to String.
    ''' </summary>
    Private Sub GetSellerId()
        Dim plugin As PluginPersistentStorage = New PluginPersistentStorage("Marktplaats")
        _sellerId = plugin.GetPluginSettingObject("sellerid", "")
        _sellerName = plugin.GetPluginSettingObject("sellername", "")

        If MarktplaatsImporter.Id <> 0 And Not String.IsNullOrEmpty(MarktplaatsImporter.Name) Then
            _sellerId = MarktplaatsImporter.Id
            _sellerName = MarktplaatsImporter.Name
        End If

    End Sub
 

    Public Function OnBeforeResourceHandler(url As String)
        Return url.ToLower.Contains("marktplaats") Or url.ToLower.Contains("ebay") Or url.ToLower.Contains("lorvimex") Or url.ToLower.Contains("advertentie")
    End Function


    Private Sub RefreshAdData()
        GridControl1.DataSource = _adList
        GridControl1.RefreshDataSource()
        GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Makes a linear search over a snapshot of _adList, matching by Id. AddPageUrls uses it to
    ''' keep ids unique.
    ''' </summary>
    Public Function AdGridItemExists(adId As String) As Boolean
        Dim inlist As List(Of MarktplaatsImporter.IdTitle) = _adList.ToList
        Dim find As MarktplaatsImporter.IdTitle = inlist.Find(Function(x) x.Id.Equals(adId))
        AdGridItemExists = find IsNot Nothing
    End Function

    ''' <summary>
    ''' Called from the AdScraped handler. The removal is run through the grid's Invoke, so the
    ''' bound list changes on the thread that owns the grid.
    ''' </summary>
    Public Sub DeleteIdFromGrid(adId As String)
        Dim inlist As List(Of MarktplaatsImporter.IdTitle) = _adList.ToList
        Dim find As MarktplaatsImporter.IdTitle = inlist.Find(Function(x) x.Id.Equals(adId))
        If find IsNot Nothing Then
            GridControl1.Invoke(Sub() _adList.Remove(find))
        End If
    End Sub

    ''' <summary>
    ''' Any rebind re-evaluates the grid-dependent buttons, because the ADGRID state reads
    ''' GridView1.RowCount.
    ''' </summary>
    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged
        SetUi("ADGRID")

    End Sub


    Private Sub BtnScrapeListSave_Click(sender As Object, e As EventArgs) Handles BtnScrapeListSave.Click
        SaveFileDialog1.Title = "Sla advertentielijst op"
        SaveFileDialog1.Filter = "Advertentielijst|*.alst"

        Try
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            ' Writes the whole pending list as JSON. BtnScrapeListLoad_Click reads the same .alst
            ' format back.
            Dim json As String = JsonConvert.SerializeObject(_adList)
            If String.IsNullOrEmpty(SaveFileDialog1.FileName) Then Exit Sub
            File.WriteAllText(SaveFileDialog1.FileName, json)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub BtnScrapeListLoad_Click(sender As Object, e As EventArgs) Handles BtnScrapeListLoad.Click
        OpenFileDialog1.Title = "Haal advertentielijst op"
        OpenFileDialog1.Filter = "Advertentielijst|*.alst"

        Try
            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            If String.IsNullOrEmpty(OpenFileDialog1.FileName) Then Exit Sub
            Dim json As String = File.ReadAllText(OpenFileDialog1.FileName)
            ' The deserialized list replaces _adList rather than being merged into it.
            ' RefreshAdData then binds the grid to the new instance.
            Dim list As BindingList(Of MarktplaatsImporter.IdTitle) = JsonConvert.DeserializeObject(Of BindingList(Of MarktplaatsImporter.IdTitle))(json)
            _adList = list
            RefreshAdData()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub BtnScrapeListClr_Click(sender As Object, e As EventArgs) Handles BtnScrapeListClr.Click
        _adList.Clear()
        me.GridControl1.DataSource = _adList
        Me.GridControl1.RefreshDataSource()
        me.GridControl1.Refresh()
        SetUi("ADGRID")
    End Sub

    ''' <summary>
    ''' The scrape runs inside Task.Run, so this event can arrive off the UI thread. Me.Invoke
    ''' marshals both the removal and the button refresh, so a finished ad leaves the pending grid
    ''' one by one.
    ''' </summary>
    Private Sub _importer_AdScraped(adId As String) Handles _importer.AdScraped
        Me.Invoke(Sub()
                      DeleteIdFromGrid(adId)
                      SetUi("ADGRID")
                  End Sub)
    End Sub

    Public Function TestGridItemExists(adId As String) As Boolean
        Dim inlist As List(Of MarktplaatsImporter.ScrapedTemplate) = _duplicateList.ToList
        Dim find As MarktplaatsImporter.ScrapedTemplate = inlist.Find(Function(x) x.MarktplaatsId.Equals(adId))
        TestGridItemExists = find IsNot Nothing
    End Function

    Private Sub RefreshDuplicatesData()
        Me.GridControlDuplicates.DataSource = _duplicateList
        Me.GridControlDuplicates.RefreshDataSource()
        Me.GridControlDuplicates.Refresh()
    End Sub

    ''' <summary>
    ''' Returns False for a Nothing or empty list, and True otherwise, even when every entry was
    ''' already shown. For example, three templates with one already listed add two rows and return
    ''' True. The return type is undeclared (Object).
    ''' </summary>
    Private Function UpdateDuplicateGrid(list As List(Of MarktplaatsImporter.ScrapedTemplate))
        If list Is Nothing Then Return False
        If list.Count <= 0 Then Return False
        For Each val As MarktplaatsImporter.ScrapedTemplate In list
            If TestGridItemExists(val.MarktplaatsId) Then Continue For
            _duplicateList.Add(val)
        Next
        RefreshDuplicatesData()
        XtraTabControl1.SelectedTabPage = XtraTabPageDuplicateList
        Return True
    End Function

    Private Sub BtnResultsClr_Click_1(sender As Object, e As EventArgs) Handles BtnResultsClr.Click
        _duplicateList.Clear()
        RefreshDuplicatesData()
    End Sub

    ''' <summary>
    ''' The incoming templates go through the importer's FindDuplicates, and only what it returns is
    ''' added to the grid. The Boolean result tells BtnDupFind_Click whether anything was found.
    ''' </summary>
    Public Function ShowDuplicates(templateList As List(Of MarktplaatsImporter.ScrapedTemplate)) As Boolean
        Dim results As New List(Of MarktplaatsImporter.ScrapedTemplate)()
        Dim addList As List(Of MarktplaatsImporter.ScrapedTemplate) = _importer.FindDuplicates(templateList)
        For Each obj As MarktplaatsImporter.ScrapedTemplate In addList
            results.Add(obj)
        Next
        Return UpdateDuplicateGrid(results)
    End Function

    
    ''' <summary>
    ''' Both spins get a regex mask for digits with an optional decimal part, and both are bounded
    ''' 1..lastPage. Start is set to 1 and End to lastPage. With lastPage = 7, the range starts as
    ''' 1..7.
    ''' </summary>
    Private Sub SetRange(lastPage As Integer)
        SpinEditStart.Properties.Mask.EditMask = "\d+(\.\d+)?"
        SpinEditStart.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        SpinEditStart.Properties.Mask.UseMaskAsDisplayFormat = True
        SpinEditStart.Enabled = True
        SpinEditStart.Value = 1
        SpinEditStart.Properties.MinValue = 1
        SpinEditStart.Properties.MaxValue = lastPage

        SpinEditEnd.Properties.Mask.EditMask = "\d+(\.\d+)?"
        SpinEditEnd.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        SpinEditEnd.Properties.Mask.UseMaskAsDisplayFormat = True
        SpinEditEnd.Enabled = True

        SpinEditEnd.Properties.MinValue = 1
        SpinEditEnd.Properties.MaxValue = lastPage
        SpinEditEnd.Value = lastPage
    End Sub

    ''' <summary>
    ''' Whenever Start changes, its own maximum is reset to End's current value.
    ''' </summary>
    Private Sub SpinEditStart_EditValueChanged(sender As Object, e As EventArgs) Handles SpinEditStart.EditValueChanged
        SpinEditStart.Properties.MaxValue = SpinEditEnd.Value
    End Sub

    ''' <summary>
    ''' Whenever End changes, its own minimum is reset to Start's current value.
    ''' </summary>
    Private Sub SpinEditEnd_EditValueChanged(sender As Object, e As EventArgs) Handles SpinEditEnd.EditValueChanged
        SpinEditEnd.Properties.MinValue = SpinEditStart.Value
    End Sub

    ''' <summary>
    ''' Works as a small state switch keyed by string; an unrecognised state changes nothing. LOAD
    ''' keeps the page and range groups off until MyADs reaches the seller's pages. ADGRID only
    ''' touches the controls that depend on GridView1.RowCount. LOCK disables every input and shows
    ''' the progress panel, and UNLOCK restores the HOME and ADGRID settings together.
    ''' </summary>
    Private Sub SetUi(state As String)
        Select Case state
            Case "LOAD"
                GroupMain.Enabled = True
                GroupPage.Enabled = False
                GroupRange.Enabled = False
                Me.GroupTools.Enabled = Not String.IsNullOrEmpty(_sellerId)
            Case "HOME"
                GroupMain.Enabled = True
                GroupPage.Enabled = True
                GroupRange.Enabled = True
                Me.GroupTools.Enabled = Not String.IsNullOrEmpty(_sellerId)
            Case "ADGRID"
                Me.BtnRemoveSelectedAds.Enabled = GridView1.RowCount > 0
                Me.BtnScrapeListClr.Enabled = GridView1.RowCount > 0
                GroupScrape.Enabled = GridView1.RowCount > 0
            Case "LOCK"
                GroupMain.Enabled = False
                GroupPage.Enabled = False
                GroupRange.Enabled = False
                GroupTools.Enabled = False
                GroupScrape.Enabled = False
                Me.BtnRemoveSelectedAds.Enabled = False
                Me.BtnScrapeListClr.Enabled = False
                Me.BtnDupFind.Enabled = False
                ProgressPanel1.Visible = True
            Case "UNLOCK"
                GroupMain.Enabled = True
                GroupPage.Enabled = True
                GroupRange.Enabled = True
                Me.GroupTools.Enabled = Not String.IsNullOrEmpty(_sellerId)
                GroupScrape.Enabled = GridView1.RowCount > 0
                Me.BtnRemoveSelectedAds.Enabled = GridView1.RowCount > 0
                Me.BtnScrapeListClr.Enabled = GridView1.RowCount > 0
                Me.BtnDupFind.Enabled = True
                ProgressPanel1.Visible = False
        End Select
    End Sub

    Private Sub SetStatus(value As String)
    End Sub

    ''' <summary>
    ''' Takes Object so it can be handed to FindDupes as a logging callback; the value is converted
    ''' to String when it is passed to SetStatus.
    ''' </summary>
    Public Sub SetLog(value As Object)
        SetStatus(value)
    End Sub

    ''' <summary>
    ''' Formats the progress as "Count from Total" plus the remaining time on a new line, so Count 3
    ''' and Total 20 give "3 from 20". The update is marshalled through the panel's Invoke.
    ''' </summary>
    Private Sub SetProgress(progress As MarktplaatsImporter.ProgressState)
        ProgressPanel1.Invoke(Sub()
                                  ProgressPanel1.Caption = progress.Caption
                                  ProgressPanel1.Description = $"{progress.Count.ToString} from {progress.Total.ToString}{Environment.NewLine}Time left: {progress.TimeToGo}"
                              End Sub)
    End Sub

    ''' <summary>
    ''' The scrape button is enabled only while the tab whose Name is "XtraTabPageAdList" is
    ''' selected, so the check relies on that designer name.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) _
        Handles XtraTabControl1.SelectedPageChanged
        BtnScrape.Enabled = False
        Select Case XtraTabControl1.SelectedTabPage.Name
            Case "XtraTabPageAdList"
                BtnScrape.Enabled = True
        End Select
    End Sub

    Private Sub _importer_ProgressChanged(progress As MarktplaatsImporter.ProgressState) Handles _importer.ProgressChanged
        Me.Invoke(Sub()
                      SetProgress(progress)
                  End Sub)
    End Sub

    ''' <summary>
    ''' Saves the pending list under the plugin setting "scrapeList"/"marktplaatsImporter" for the
    ''' next session. Any exception is ignored.
    ''' </summary>
    Private Sub SaveList()
        Try
            Database.DatabaseController.SavePluginSetting("scrapeList", "marktplaatsImporter", JsonConvert.SerializeObject(_adList))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks the user only when a saved, non-empty list exists. Answering No leaves _adList empty,
    ''' and the Disposed handler later overwrites the saved value with the current list.
    ''' </summary>
    Private Sub LoadList()
        Try
            Dim json As String = Database.DatabaseController.GetPluginSetting("scrapeList", "marktplaatsImporter", "")
            If Not String.IsNullOrEmpty(json) Then
                Dim list As BindingList(Of MarktplaatsImporter.IdTitle) = JsonConvert.DeserializeObject(Of BindingList(Of MarktplaatsImporter.IdTitle))(json)
                If list.Count > 0 Then
                    If MessageBox.Show(Me, "Er zijn nog ongescrapte advertenties uit een vorige sessie, wil je deze behouden?", "Opgelet", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        _adList = list
                        RefreshAdData()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Persisting on dispose lets unscraped ads survive to the next session, where LoadList offers
    ''' them again.
    ''' </summary>
    Private Sub MpImporterDisposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        SaveList()
    End Sub

    ''' <summary>
    ''' Each item from the selected rows is removed from _adList, and the grid is then rebound and
    ''' redrawn.
    ''' </summary>
    Private Sub BtnRemoveSelectedAds_Click(sender As Object, e As EventArgs) Handles BtnRemoveSelectedAds.Click
        Dim results As List(Of MarktplaatsImporter.IdTitle) = GridView1.SelectedRows(Of MarktplaatsImporter.IdTitle)()
        For Each val As MarktplaatsImporter.IdTitle In results
            _adList.Remove(val)
        Next
        Me.GridControl1.DataSource = _adList
        Me.GridControl1.RefreshDataSource()
        Me.GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the unbound row-number column with a 1-based index from the list source, so source row
    ''' 0 shows 1.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If (e.IsGetData) Then
            e.Value = e.ListSourceRowIndex + 1
        End If
    End Sub

    Private Sub _importer_Report(type As MarktplaatsImporter.EReportType, time As String, routine As String, message As String, exception As String, info As String) Handles _importer.Report
        Dim text As String = $"{routine} : {message} : {exception} : {info}"
    End Sub

    ''' <summary>
    ''' Both the seller id and the name are needed to build the seller's page navigation. Otherwise
    ''' the user is told to fetch the id once from the account page.
    ''' </summary>
    Private Async Sub Home_Click(sender As Object, e As EventArgs) Handles BtnHome.Click

        If Not String.IsNullOrEmpty(_sellerId) And Not String.IsNullOrEmpty(_sellerName) Then
            Await MyADs()

        Else
            MessageBox.Show(Me, "Geen userid bekend, gebruik navigeer naar account om eenmalig je userid op te halen.")
        End If

    End Sub

    ''' <summary>
    ''' Navigates to the seller's first page and reads the page count. With lastPage = 3, the combo
    ''' gets "1", "2" and "3" and the spins span 1..3. A count below 1 returns early, so the combo
    ''' stays empty and the UI stays in its previous state. Always returns True.
    ''' </summary>
    Private Async Function MyADs() As Task(Of Boolean)

        XtraTabControl1.SelectedTabPage = XtraTabPageBrowser
        Dim state As Boolean = Await _importer.GotoHome(_sellerId, _sellerName)

        If state Then
            ComboBoxGoto.Properties.Items.Clear()
            Dim lastPage As Integer = Await _importer.GetLastPage()
            If lastPage < 1 Then Return True
            For i As Integer = 1 To lastPage
                ComboBoxGoto.Properties.Items.Add(i.ToString)
            Next
            ComboBoxGoto.Enabled = True
            SetRange(lastPage)
            SetUi("HOME")
        Else
            SetStatus($"Mijn advertentie pagina niet gevonden")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Choosing a page navigates the browser to it straight away. BtnAddPage is enabled only while
    ''' an item is selected.
    ''' </summary>
    Private Async Sub ComboBoxGoto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxGoto.SelectedIndexChanged
        If ComboBoxGoto.SelectedItem IsNot Nothing Then
            Dim pagenr As String = ComboBoxGoto.SelectedItem

            If Not String.IsNullOrEmpty(pagenr) Then
                BtnAddPage.Enabled = True
                Await _importer.GotoPage(_sellerId, _sellerName, pagenr)
            End If

        Else
            BtnAddPage.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A cancelled token stays cancelled, so each run creates a new source and gives the importer
    ''' its token; a previous Stop therefore does not end this run.
    ''' </summary>
    Private Async Sub BtnScrape_Click(sender As Object, e As EventArgs) Handles BtnScrape.Click
        Mainform.CancelToken = New CancellationTokenSource()
        _importer.CancelToken = Mainform.CancelToken.Token

        Await _importer.Logout()
        Mainform.ButtonState(Commands.Stop, True)
        Try
            Me.ProgressPanel1.Caption = "Scraping"
            SetUi("LOCK")
            ' Only rows whose Scrape flag is set are sent, by Id.
            Dim scrapeList As New List(Of String)
            For Each obj As MarktplaatsImporter.IdTitle In _adList
                If obj.Scrape Then
                    scrapeList.Add(obj.Id)
                End If
            Next
            ' Runs on the thread pool so the form stays responsive. Progress and per-ad removal
            ' come back through the importer's events.
            Dim result As List(Of MarktplaatsImporter.ScrapedTemplate) = Await Task.Run(Function() _importer.ScrapeListRetriesFromUi(scrapeList))
            ShowDuplicates(result)

        Catch ex As Exception
        Finally
            MessageBox.Show(Me, "Scrapen afgerond")
            Mainform.ButtonState(Commands.Stop, False)
            SetUi("UNLOCK")
        End Try

    End Sub

    ''' <summary>
    ''' Navigates to the selected page again before collecting, so the harvest reads that page even
    ''' if the browser has moved since it was chosen.
    ''' </summary>
    Private Async Sub AddPage_Click(sender As Object, e As EventArgs) Handles BtnAddPage.Click
        If ComboBoxGoto.SelectedItem IsNot Nothing Then
            Dim pagenr As String = ComboBoxGoto.SelectedItem
            Await _importer.GotoPage(_sellerId, _sellerName, pagenr)
            Await AddPageUrls()
            SetUi("ADGRID")
        End If
    End Sub

    ''' <summary>
    ''' Pages are visited one after another, inclusive of both ends: Start 2 and End 4 visit pages
    ''' 2, 3 and 4. Each page is harvested before the next navigation.
    ''' </summary>
    Private Async Sub AddRange_Click(sender As Object, e As EventArgs) Handles BtnAddRange.Click
        ProgressPanel1.Caption = "Advertentie ID's ophalen"
        SetUi("LOCK")
        Dim counter As Integer = Convert.ToInt32(SpinEditStart.Value)
        Dim max As Integer = Convert.ToInt32(SpinEditEnd.Value)
        For i As Integer = counter To max
            ProgressPanel1.Description = $"Pagina {i} van {max}"
            SetStatus($"Surf naar pagina {i}")
            Await _importer.GotoPage(_sellerId, _sellerName, i)
            Await AddPageUrls()
        Next
        SetUi("UNLOCK")
    End Sub

    ''' <summary>
    ''' Appends only ids that are not already listed and switches to the ad list tab. It returns
    ''' False only when the importer returns Nothing.
    ''' </summary>
    Private Async Function AddPageUrls() As Task(Of Boolean)
        Dim results As List(Of MarktplaatsImporter.IdTitle) = Await _importer.GetAdIdTitlesFromPage()

        Dim state As Boolean = False
        If results IsNot Nothing Then


            For Each val As MarktplaatsImporter.IdTitle In results
                If AdGridItemExists(val.Id) Then Continue For
                _adList.Add(val)
            Next
            RefreshAdData()
            state = True
            XtraTabControl1.SelectedTabPage = XtraTabPageAdList
        End If

        Return state
    End Function

    ''' <summary>
    ''' Opens the first selected ad's Id in the browser and switches to the browser tab when the
    ''' load succeeds.
    ''' </summary>
    Private Async Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        If GridView1.SelectedRowsCount = 0 Then Return
        Dim selectedRow As Integer = GridView1.GetSelectedRows().First
        Dim value = GridView1.GetRowCellValue(selectedRow, "Id")
        SetStatus($"Navigeren naar advertentie {value}")
        Dim result As Boolean = Await _importer.GotoAd(value)
        If result Then
            SetStatus($"Advertentie {value} geladen.")
            XtraTabControl1.SelectedTabPage = XtraTabPageBrowser
        Else
            SetStatus($"Advertentie {value} kon niet geladen worden.")
        End If
    End Sub

    Private Async Sub GridControlDuplicates_DoubleClick(sender As Object, e As EventArgs) Handles GridControlDuplicates.DoubleClick
        If GridView3.SelectedRowsCount = 0 Then Return
        Dim selectedRow As Integer = GridView3.GetSelectedRows().First
        ' The cell value is formatted through interpolation, so a missing MarktplaatsId becomes an
        ' empty string instead of Nothing.
        Dim value As String = $"{GridView3.GetRowCellValue(selectedRow, "MarktplaatsId")}"
        SetStatus($"Navigeren naar advertentie {value}")
        Dim result As Boolean = Await _importer.GotoAd(value)
        If result Then
            SetStatus($"Advertentie {value} geladen.")
            XtraTabControl1.SelectedTabPage = XtraTabPageBrowser
        Else
            SetStatus($"Advertentie {value} kon niet geladen worden.")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same fresh-token pattern as scraping. FindDupes runs on the thread pool with SetLog
    ''' as its log callback, and a False from ShowDuplicates means nothing new was found. Exceptions
    ''' are swallowed, and the UI is unlocked afterwards either way.
    ''' </summary>
    Private  Async Sub BtnDupFind_Click(sender As Object, e As EventArgs) Handles BtnDupFind.Click
        Mainform.CancelToken = New CancellationTokenSource()
        _importer.CancelToken = Mainform.CancelToken.Token

        Mainform.ButtonState(Commands.Stop, True)
        Me.ProgressPanel1.Caption = "Find duplicates"
        SetUi("LOCK")

        Try

            Dim result As List(Of MarktplaatsImporter.ScrapedTemplate) = Await Task.Run(Function() _importer.FindDupes(_sellerId, _sellerName, Sub(value) SetLog(value), False))
            If Not ShowDuplicates(result) Then
                MessageBox.Show(Me, "Geen dubbele advertenties gevonden")
            End If

        Catch
        End Try


        SetUi("UNLOCK")
        Mainform.ButtonState(Commands.Stop, False)

    End Sub

End Class
