' Checks which queued group ads need paying, then places the group across several Chromium views.
' PlaceGroup first awaits CheckPaid, which asks each plugin's provider for category prices, marks
' paid templates and lets the user confirm the total in PaidAdsForm; an empty list back means
' nothing to place. PlaceGroup then opens extra browser tabs beside Mainform.Browser2, hands all
' views to Runner.PlaceContent, and afterwards removes every tab and rebuilds one main tab around
' the first view.
#Region "Imports"

Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports Lorvimex.Common
Imports CefSharp
Imports DevExpress.XtraGrid.Columns
Imports Engine
Imports Engine.Chromium
Imports HtmlAgilityPack
Imports NLog
Imports PluginFrameWork
Imports PluginFrameWork.Ads
Imports PluginFrameWork.Xml
Imports Squirrel

#End Region

Namespace Pages

    Partial Public Class Groups
        Inherits UserControl

#Region "Place groups"

        ''' <summary>
        ''' Returns the list it was given, unchanged or emptied when the user cancels the payment
        ''' dialog. Any exception in the check is swallowed, so the caller gets the list back as it
        ''' stood. Templates with a price above zero get Paid set to True in place.
        ''' </summary>
        Friend Shared Async Function CheckPaid(content As List(Of GroupContents)) As Task(Of List(Of GroupContents))
            Try

                ' Only plugins registered with the engine are checked; items of other plugins pass
                ' through with no price check.
                Dim plugins As List(Of String) = content _
                    .Select(Function(x) x.Category.Plugin) _
                    .Where(Function(x) Engine.Plugins.GetPluginNames.Contains(x)) _
                    .Distinct _
                    .ToList
                Dim secure As New List(Of NamedStorage)
                Dim forever As Boolean = False

                Dim app = ChromiumEngine.GetView("default")

                Dim paidAds As New List(Of PaidAd)

                For Each p In plugins

                    ' Each provider is built on the shared "default" view, and the Finally below
                    ' destroys the instance for that view after each plugin, even when a price
                    ' lookup throws.
                    Dim prov As IPluginAsync = Engine.Plugins.CreateInstance(p, app)

                    Try

                        Dim items = content.Where(Function(x) x.Category.Plugin = p).ToList

                        For Each x In items
                            'check for paid ad
                            If x.Place Then
                                Dim url As String = x.Category.Url
                                ' Prices are looked up only when the plugin's "paywithoneclick"
                                ' setting is exactly "True"; otherwise the ad is never shown in
                                ' the dialog.
                                Dim free As Boolean = Engine.Database.DatabaseController.GetPluginSetting("paywithoneclick", p, "False").Equals("True")
                                'check site setting for paid ad

                                If free Then
                                    Dim frees As Integer = prov.GetFreeAdsForCategory(url)
                                    Dim price As Double = prov.GetPriceForCategory(url)
                                    ' A zero or negative price leaves the template unpaid and out
                                    ' of the dialog.
                                    If price > 0 Then
                                        paidAds.Add(New PaidAd With {.Title = x.Template.Title, .FreeAds = frees, .Price = CStr(price), .Plugin = x.Category.Plugin, .Category = String.Format("{0}/{1}/{2}", x.Category.Group, x.Category.Header, x.Category.Name)})
                                        x.Template.Paid = True
                                    End If
                                End If

                            End If
                        Next
                    Catch ex As Exception

                    Finally
                        Engine.Plugins.TryDestroyInstance(app)

                    End Try
                Next

                Dim total As Double = 0.0

                Dim body As New List(Of String)
                ' Sorting by title before grouping keeps titles in order inside each group. Groups
                ' are keyed on category path, plugin and free-ad count together, so one category
                ' reported with two different free counts gives two groups. Groups are then
                ' ordered by category path.
                For Each adGroup In paidAds.OrderBy(Function(ad) ad.Title) _
                                  .GroupBy(
                                        Function(ad) New With {Key .category = ad.Category, Key .plugin = ad.Plugin, Key .free = ad.FreeAds},
                                        Function(a, e) New With {Key .category = a.category, Key .plugin = a.plugin, Key .free = a.free, Key .categories = e, Key .Count = e.Count
                                            }).OrderBy(Function(a) a.category)

                    ' One header line per group with plugin, category path and ad count, followed
                    ' by a blank line. The Dutch text says the first N ads in this category are
                    ' free.
                    body.Add($"{adGroup.plugin}:{adGroup.category} [{adGroup.Count}] De eerste {adGroup.free} advertenties zijn gratis in deze rubriek.")
                    body.Add("")
                    For Each af In adGroup.categories

                        Dim dprice As Double
                        ' The price was stored with CStr, which may write a comma as decimal
                        ' separator. Swapping it for a dot and parsing under the "en" culture
                        ' turns "2,5" into 2.5. A failed parse leaves dprice at 0, so that ad adds
                        ' nothing to the total.
                        Double.TryParse(af.Price.Replace(",", "."), Globalization.NumberStyles.Currency, New CultureInfo("en"), dprice)

                        body.Add($"{vbTab}{af.Title} ({String.Format("€{0:N2}", dprice)})")
                        total += dprice
                    Next
                    body.Add("")
                Next

                ' The dialog appears only when something costs money; with a total of 0 the list
                ' is returned untouched.
                If total > 0.00 Then
                    PaidAdsForm.PayText = $"De *kosten voor het plaatsen van deze groep bedragen: {String.Format("€{0:N2}", total)}"
                    PaidAdsForm.Items = body
                    ' Any result other than OK empties the list, which PlaceGroup reads as nothing
                    ' to place.
                    If PaidAdsForm.ShowDialog <> DialogResult.OK Then
                        content.Clear()
                    End If
                End If
            Catch ex As Exception

            End Try

            Return content
        End Function

        Friend Shared Async Function PlaceGroup(content As List(Of GroupContents), contentResult As Progress(Of ContentResult)) As Task(Of Boolean)
            content = Await CheckPaid(content)

            ' Reached when payment was declined or the input was empty; this counts as success.
            If content.Count < 1 Then Return True

            Dim timer As New Stopwatch
            Dim browserCount As Integer = 0
            Dim burentarief As Integer = 0

            Dim browserCount2 As String = Engine.Database.DatabaseController.GetGlobalSetting("browsers", "1")

            browserCount2 = 1

            Dim logger As Logger = NLog.LogManager.GetCurrentClassLogger

            Dim contents As IEnumerable(Of GroupContents) = content.Where(Function(x) x.Place)

            logger.Info("Calculating browsers")

            ' The number of views comes from the count of items flagged Place together with the
            ' configured count.
            browserCount2 = Engine.Runner.CalculateBrowsers(contents.Count, browserCount2)

            Dim current As String = ChromiumEngine.GetView("default").CurrentUrl
            Dim placed As Boolean = True

            Using status As New StatusBar

                Dim progress As New Progress(Of ContentProgress)(
                Sub(r)

                End Sub)

                Dim browsers As New List(Of IWebView)({Mainform.Browser2})

                Dim progressBrowser As New Progress(Of IWebView)(AddressOf ReplaceBrowser)

                ' Mainform.Browser2 is already the first view, so only browserCount2 - 1 extra
                ' views are made; with 3 browsers the loop creates "default1" and "default2".
                Dim count As Integer = browserCount2 - 1

                For browserCount = 1 To count

                    Dim newTabPage As New DevExpress.XtraTab.XtraTabPage
                    newTabPage.Text = "Browser " & browserCount

                    'Do not insert AddHandler()

                    logger.Info("Creating default browser " & browserCount)
                    Dim app = Await ChromiumEngine.CreateView("default" & browserCount)

                    browsers.Add(app)

                    PrepareBrowser(app, newTabPage.Controls)

                    Mainform.BrowserTabStrip.TabPages.Add(newTabPage)

                    Mainform.BrowserTabStrip.SelectedTabPage = newTabPage

                    Await Task.Delay(500)

                Next

                Mainform.BrowserTabStrip.SelectedTabPage = Mainform.MainBrowserTabPage
                Mainform.JustShow = False

                Try

                    ' All views, the main one included, go to the runner. Views reported through
                    ' progressBrowser are passed to ReplaceBrowser, and the main form's cancel
                    ' token can stop placement.
                    Await Runner.PlaceContent(content, browsers, contentResult, progress, progressBrowser, Nothing, Mainform.CancelToken.Token)

                Catch ex As Exception
                    ' The failure is logged and reported as False rather than rethrown.
                    logger.Error(ex, "Placing content failed")
                    placed = False

                Finally

                    logger.Info("Cleanup browsers")

                    browserCount = 1

                    ' The tab list is copied first so pages can be removed while looping. Every
                    ' tab, the main browser tab included, is removed and disposed. Errors on one
                    ' tab are ignored so the others are still cleaned up.
                    Dim tabPages As List(Of DevExpress.XtraTab.XtraTabPage) = Mainform.BrowserTabStrip.TabPages.ToList

                    For Each tb In tabPages

                        Try

                            logger.Info($"Removing {tb.Name}")
                            Mainform.BrowserTabStrip.TabPages.Remove(tb)

                            browserCount += 1

                            Try

                                tb.Dispose()
                                logger.Info("Browser " & browserCount & " deleted")
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try

                    Next
                End Try

                ' The old main tab was removed too, so a fresh tab page is built. The first view
                ' is attached to it and stored back as Mainform.Browser2 and MainBrowserTabPage.
                Dim tabPage As New DevExpress.XtraTab.XtraTabPage
                Mainform.Browser2 = browsers(0)

                Mainform.MainBrowserTabPage = tabPage
                tabPage.Text = "Browser"

                PrepareBrowser(browsers(0), tabPage.Controls)

                Mainform.BrowserTabStrip.TabPages.Add(tabPage)
                Mainform.BrowserTabStrip.SelectedTabPage = tabPage

            End Using

            ' True unless Runner.PlaceContent threw.
            Return placed
        End Function

#End Region

    End Class

End Namespace
