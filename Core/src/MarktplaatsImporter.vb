Imports System.Globalization
Imports System.Net
Imports System.Threading
Imports DevExpress.XtraRichEdit
Imports Engine.Database
Imports HtmlAgilityPack
Imports Newtonsoft.Json
Imports NLog
Imports PluginFrameWork
Imports PluginFrameWork.Ads

''' <summary>
''' Takes a seller's ads from Marktplaats into templates: it browses the seller's pages in an
''' IWebView through Core's Marktplaats helpers, scrapes each ad, stores it as a template (matched
''' on its Marktplaats id in ExternalId) and finds ads that stand more than once.
''' </summary>
Public Class MarktplaatsImporter
    Implements IDisposable

    Private Const BaseUrl As String = "https://www.marktplaats.nl"
    Private Const Retries As Integer = 3

    ''' <summary>The seller id and name set by hand (SQL page "marktplaatsid=").</summary>
    Public Shared Property Id As Integer
    Public Shared Property Name As String

    Public Property CancelToken As CancellationToken

    Private ReadOnly _webview As IWebView
    Private ReadOnly _log As Logger = LogManager.GetCurrentClassLogger()

    Public Event AdScraped(adId As String)
    Public Event ProgressChanged(progress As ProgressState)
    Public Event Report(type As EReportType, time As String, routine As String, message As String, exception As String, info As String)

    Public Enum EReportType
        Info
        Warning
        [Error]
    End Enum

    Public Class IdTitle
        Public Property Id As String
        Public Property Title As String
        Public Property Scrape As Boolean = True
    End Class

    Public Class ScrapedTemplate
        Inherits Template
        Public Property MarktplaatsId As String
        Public Property Rubriek As String
        Public Property Subrubriek As String
    End Class

    Public Class ProgressState
        Public Property Caption As String
        Public Property Count As Integer
        Public Property Total As Integer
        Public Property TimeToGo As String
    End Class

    ' What the scrape script reads from an ad page.
    Private Class AdPage
        Public Property Title As String
        Public Property Description As String
        Public Property Price As String
        Public Property Crumbs As List(Of String)
        Public Property Images As List(Of String)
    End Class

    Public Sub New(webview As IWebView, token As CancellationToken)
        _webview = webview
        CancelToken = token
    End Sub

    Private Function Helper() As NavigationAsync.Marktplaats.Helpers
        Return New NavigationAsync.Marktplaats.Helpers(_webview, CancelToken)
    End Function

    Private Async Function NavigateAsync(url As String) As Task(Of Boolean)
        Dim result = Await New NavigationAsync.Navigation(_webview, CancelToken).NavigateAsync(url, CancelToken).Log()
        Await Helper().RemoveBlikvanger(CancelToken).Log()
        Return result
    End Function

    Private Sub OnReport(type As EReportType, routine As String, message As String, Optional ex As Exception = Nothing, Optional info As String = "")
        _log.Log(If(type = EReportType.Error, LogLevel.Error, LogLevel.Info), "{0}: {1} {2}", routine, message, ex?.Message)
        RaiseEvent Report(type, Date.Now.ToString("HH:mm:ss"), routine, message, If(ex?.Message, ""), info)
    End Sub

    Public Async Function Logout() As Task(Of Boolean)
        Await NavigateAsync(BaseUrl).Log()
        Await Helper().ExecuteJavascriptWithResult("var a = document.querySelector(""a[data-role='mymp-logout']""); if(a) a.click();", False, CancelToken).Log()
        Return True
    End Function

    Public Function GotoHome(sellerId As String, sellerName As String) As Task(Of Boolean)
        Return NavigateAsync($"{BaseUrl}/u/{Uri.EscapeDataString(sellerName)}/{sellerId}/")
    End Function

    Public Function GotoPage(sellerId As String, sellerName As String, page As Integer) As Task(Of Boolean)
        Return NavigateAsync($"{BaseUrl}/u/{Uri.EscapeDataString(sellerName)}/{sellerId}/p/{page}/")
    End Function

    Public Function GotoAd(adId As String) As Task(Of Boolean)
        Return NavigateAsync($"{BaseUrl}/m{adId}")
    End Function

    ''' <summary>
    ''' The highest page number the seller page's pagination links to: 1 for a page of ads without
    ''' pagination, 0 when the page shows no ads.
    ''' </summary>
    Public Async Function GetLastPage() As Task(Of Integer)
        Dim result = Await Helper().ExecuteJavascriptWithResult("
(function(){ var n = 0;
  document.querySelectorAll(""a[href*='/p/']"").forEach(function(a){ var m = a.href.match(/\/p\/(\d+)/); if(m && +m[1] > n) n = +m[1]; });
  if(n == 0 && document.querySelector(""a[href*='/m']"")) n = 1;
  return '' + n; })();", False, CancelToken).Log()
        Dim page As Integer
        Integer.TryParse(result, page)
        Return page
    End Function

    ''' <summary>
    ''' The ads the current page links to (id without the "m"), each once; Nothing when the page
    ''' gives no answer.
    ''' </summary>
    Public Async Function GetAdIdTitlesFromPage() As Task(Of List(Of IdTitle))
        Dim json = Await Helper().ExecuteJavascriptWithResult("
(function(){ var r = [], seen = {};
  document.querySelectorAll(""a[href*='/m']"").forEach(function(a){
    var m = a.href.match(/\/m(\d+)/); if(!m || seen[m[1]]) return; seen[m[1]] = 1;
    var t = a.querySelector(""h3, [class*='title']"");
    r.push({Id: m[1], Title: (t ? t.textContent : a.textContent).trim()}); });
  return JSON.stringify(r); })();", False, CancelToken).Log()
        If String.IsNullOrEmpty(json) Then Return Nothing
        Return JsonConvert.DeserializeObject(Of List(Of IdTitle))(json)
    End Function

    ''' <summary>
    ''' Scrapes each ad (up to three tries), stores it as a template and raises AdScraped for it.
    ''' Returns the templates stored; an ad whose page gives no title is reported and left out.
    ''' </summary>
    Public Async Function ScrapeListRetriesFromUi(adIds As List(Of String)) As Task(Of List(Of ScrapedTemplate))
        Dim result As New List(Of ScrapedTemplate)
        Dim started = Date.Now
        For i = 0 To adIds.Count - 1
            CancelToken.ThrowIfCancellationRequested()
            Dim left = TimeSpan.FromTicks(CLng((Date.Now - started).Ticks / Math.Max(i, 1) * (adIds.Count - i)))
            RaiseEvent ProgressChanged(New ProgressState With {.Caption = "Scraping", .Count = i + 1, .Total = adIds.Count, .TimeToGo = left.ToString("hh\:mm\:ss")})

            Dim template As ScrapedTemplate = Nothing
            For attempt = 1 To Retries
                Try
                    template = Await ScrapeAd(adIds(i)).Log()
                    If template IsNot Nothing Then Exit For
                Catch ex As Exception When Not TypeOf ex Is OperationCanceledException
                    OnReport(EReportType.Warning, "ScrapeListRetriesFromUi", $"Poging {attempt} voor advertentie {adIds(i)} mislukt", ex)
                End Try
            Next
            If template Is Nothing Then
                OnReport(EReportType.Error, "ScrapeListRetriesFromUi", $"Advertentie {adIds(i)} niet gescraped")
                Continue For
            End If

            SaveTemplate(template)
            result.Add(template)
            RaiseEvent AdScraped(adIds(i))
        Next
        Return result
    End Function

    Private Async Function ScrapeAd(adId As String) As Task(Of ScrapedTemplate)
        Await GotoAd(adId).Log()
        Dim json = Await Helper().ExecuteJavascriptWithResult("
(function(){ function q(s){ return document.querySelector(s); }
  var t = q('h1'), d = q(""[class*='Description-description'], #vip-ad-description""), p = q(""[class*='Listing-price'], [class*='Price']"");
  var crumbs = [].map.call(document.querySelectorAll(""[class*='breadcrumb'] a, [class*='Breadcrumb'] a""), function(a){ return a.textContent.trim(); });
  var imgs = [].map.call(document.querySelectorAll(""[class*='Carousel'] img, [class*='Gallery'] img""), function(i){ return i.src; });
  return JSON.stringify({Title: t ? t.textContent.trim() : '', Description: d ? d.innerHTML : '', Price: p ? p.textContent.trim() : '', Crumbs: crumbs, Images: imgs}); })();", False, CancelToken).Log()
        If String.IsNullOrEmpty(json) Then Return Nothing
        Dim page = JsonConvert.DeserializeObject(Of AdPage)(json)
        If page Is Nothing OrElse String.IsNullOrEmpty(page.Title) Then Return Nothing

        Dim template As New ScrapedTemplate With {
            .MarktplaatsId = adId,
            .ExternalId = adId,
            .ExternalName = "Marktplaats",
            .Title = page.Title,
            .Description = page.Description,
            .Price = PluginFrameWork.ExtensionMethods.TryParseCurrency(0, If(page.Price, "")),
            .PriceOption = If(String.IsNullOrEmpty(page.Price) OrElse Not Char.IsDigit(page.Price.LastOrDefault()), PriceOption.Bid, PriceOption.Fixed),
            .Url = $"{BaseUrl}/m{adId}",
            .Rubriek = page.Crumbs?.ElementAtOrDefault(1),
            .Subrubriek = page.Crumbs?.ElementAtOrDefault(2)}
        FixHtml(template)
        For Each src In If(page.Images, New List(Of String))
            Try
                Using client As New WebClient()
                    template.Images.Add(DatabaseController.SaveImage(client.DownloadData(src)))
                End Using
            Catch ex As WebException
                OnReport(EReportType.Warning, "ScrapeAd", $"Foto {src} niet opgehaald", ex)
            End Try
        Next
        Return template
    End Function

    ' A template that holds the same Marktplaats id is updated, else the template is added.
    Private Shared Sub SaveTemplate(template As ScrapedTemplate)
        Dim existing = DatabaseController.GetTemplates().FirstOrDefault(Function(x) x.ExternalId = template.MarktplaatsId)
        If existing Is Nothing Then
            DatabaseController.AddTemplate(template)
        Else
            template.Id = existing.Id
            DatabaseController.UpdateTemplate(template)
        End If
    End Sub

    ''' <summary>
    ''' The templates among list whose title (trimmed, any case) another template in the database
    ''' also has.
    ''' </summary>
    Public Function FindDuplicates(list As List(Of ScrapedTemplate)) As List(Of ScrapedTemplate)
        If list Is Nothing Then Return New List(Of ScrapedTemplate)
        Dim titles = DatabaseController.GetTemplates().ToLookup(Function(x) If(x.Title, "").Trim().ToLower())
        Return list.Where(Function(s) titles(If(s.Title, "").Trim().ToLower()).Any(Function(x) x.Id <> s.Id)).ToList()
    End Function

    ''' <summary>
    ''' Goes through all of the seller's pages and returns every ad whose title an earlier-listed ad
    ''' of the seller also has (the later copies, which are the ones to delete). With scrape the
    ''' duplicates are scraped in full, else they hold id and title only.
    ''' </summary>
    Public Async Function FindDupes(sellerId As String, sellerName As String, log As Action(Of String), scrape As Boolean) As Task(Of List(Of ScrapedTemplate))
        Dim ads As New List(Of IdTitle)
        If Await GotoHome(sellerId, sellerName).Log() Then
            Dim lastPage = Await GetLastPage().Log()
            For page = 1 To lastPage
                log?.Invoke($"Pagina {page} van {lastPage}")
                If page > 1 Then Await GotoPage(sellerId, sellerName, page).Log()
                Dim found = Await GetAdIdTitlesFromPage().Log()
                If found IsNot Nothing Then ads.AddRange(found.Where(Function(x) Not ads.Any(Function(a) a.Id = x.Id)))
            Next
        End If

        Dim result As New List(Of ScrapedTemplate)
        For Each dupe In ads.GroupBy(Function(x) x.Title.Trim().ToLower()).SelectMany(Function(g) g.Skip(1))
            Dim template = If(scrape, Await ScrapeAd(dupe.Id).Log(), Nothing)
            result.Add(If(template, New ScrapedTemplate With {.MarktplaatsId = dupe.Id, .ExternalId = dupe.Id, .Title = dupe.Title}))
        Next
        log?.Invoke($"{ads.Count} advertenties, {result.Count} dubbel")
        Return result
    End Function

    ''' <summary>
    ''' Cleans a template's description to the HTML the ad editors handle: no scripts, styles,
    ''' comments or attributes (links keep their href), elements other than text markup, lists and
    ''' line breaks unwrapped to their content.
    ''' </summary>
    Public Shared Sub FixHtml(template As Template)
        If template Is Nothing OrElse String.IsNullOrEmpty(template.Description) Then Return
        Dim keep = {"p", "br", "b", "strong", "i", "em", "u", "ul", "ol", "li", "a", "div", "span"}
        Dim document As New HtmlDocument()
        document.LoadHtml(template.Description)
        Dim root = If(document.DocumentNode.SelectSingleNode("//body"), document.DocumentNode)
        For Each node In root.Descendants().ToList()
            If node.NodeType = HtmlNodeType.Comment OrElse {"script", "style", "head", "iframe", "noscript"}.Contains(node.Name) Then
                node.Remove()
            ElseIf node.NodeType = HtmlNodeType.Element AndAlso Not keep.Contains(node.Name) Then
                node.ParentNode.RemoveChild(node, True)
            ElseIf node.NodeType = HtmlNodeType.Element Then
                Dim href = node.GetAttributeValue("href", CStr(Nothing))
                node.Attributes.RemoveAll()
                If node.Name = "a" AndAlso href IsNot Nothing Then node.SetAttributeValue("href", href)
            End If
        Next
        template.Description = root.InnerHtml.Trim()
    End Sub

    ''' <summary>
    ''' Cleans the description and passes it through the rich text editor, so the template holds the
    ''' HTML the editor writes for it.
    ''' </summary>
    Public Shared Sub FixHtml(editor As RichEditControl, template As Template)
        FixHtml(template)
        If template Is Nothing OrElse String.IsNullOrEmpty(template.Description) Then Return
        editor.HtmlText = template.Description
        template.Description = editor.HtmlText
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
